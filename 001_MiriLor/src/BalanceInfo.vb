''' <summary>
''' The quote that OrderDataAccess.LoadRecord reads back from the pricing procedure's output
''' parameters, plus the connection type (order number) BuildRecord sets. NetPrice is front,
''' back, setup and page price together; RegularPrice the initial front and back price. The
''' loyalty fields (program, rates, code, description, year, status, rank) are not among the
''' procedure's outputs, so they keep their defaults unless set.
''' </summary>
Public Class BalanceInfo
    Private backColorsValue As Integer
    Public Sub SetBackColors(ByVal value As Integer)
        backColorsValue = value
    End Sub
    Private backPriceValue As Decimal
    Public Sub SetBackPrice(ByVal value As Decimal)
        backPriceValue = value
    End Sub
    Private cOEngineIDValue As Integer
    Public Sub SetCOEngineID(ByVal value As Integer)
        cOEngineIDValue = value
    End Sub
    Private cOEngineNameValue As String
    Public Sub SetCOEngineName(ByVal value As String)
        cOEngineNameValue = value
    End Sub
    Private connectionTypeValue As String
    Public Sub SetConnectionType(ByVal value As String)
        connectionTypeValue = value
    End Sub
    Private defaultSideNameValue As String
    Public Sub SetDefaultSideName(ByVal value As String)
        defaultSideNameValue = value
    End Sub
    Private frontColorsValue As Integer
    Public Sub SetFrontColors(ByVal value As Integer)
        frontColorsValue = value
    End Sub
    Private frontPriceValue As Decimal
    Public Sub SetFrontPrice(ByVal value As Decimal)
        frontPriceValue = value
    End Sub
    Private frontSkuValue As String
    Public Sub SetFrontSku(ByVal value As String)
        frontSkuValue = value
    End Sub
    Private heightValue As Decimal
    Public Sub SetHeight(ByVal value As Decimal)
        heightValue = value
    End Sub
    Private initialBackPriceValue As Decimal
    Public Sub SetInitialBackPrice(ByVal value As Decimal)
        initialBackPriceValue = value
    End Sub
    Private initialFrontPriceValue As Decimal
    Public Sub SetInitialFrontPrice(ByVal value As Decimal)
        initialFrontPriceValue = value
    End Sub
    Private isRangeCoverageValue As String
    Public Sub SetIsRangeCoverage(ByVal value As String)
        isRangeCoverageValue = value
    End Sub
    Private isRangeNonPressValue As String
    Public Sub SetIsRangeNonPress(ByVal value As String)
        isRangeNonPressValue = value
    End Sub
    Private isRangePriceValue As String
    Public Sub SetIsRangePrice(ByVal value As String)
        isRangePriceValue = value
    End Sub
    Private masterItemNameValue As String
    Public Sub SetMasterItemName(ByVal value As String)
        masterItemNameValue = value
    End Sub
    Private maxPagesValue As Decimal
    Public Sub SetMaxPages(ByVal value As Decimal)
        maxPagesValue = value
    End Sub
    Private minPagesValue As Decimal
    Public Sub SetMinPages(ByVal value As Decimal)
        minPagesValue = value
    End Sub
    Private nonPressIDValue As Integer
    Public Sub SetNonPressID(ByVal value As Integer)
        nonPressIDValue = value
    End Sub
    Private nonPressNameValue As String
    Public Sub SetNonPressName(ByVal value As String)
        nonPressNameValue = value
    End Sub
    Private pagePriceValue As Decimal
    Public Sub SetPagePrice(ByVal value As Decimal)
        pagePriceValue = value
    End Sub
    Private productCodeValue As String
    Public Sub SetProductCode(ByVal value As String)
        productCodeValue = value
    End Sub
    Private productTypeIDValue As Integer
    Public Sub SetProductTypeID(ByVal value As Integer)
        productTypeIDValue = value
    End Sub
    Private qtyBreakNumberValue As Integer
    Public Sub SetQtyBreakNumber(ByVal value As Integer)
        qtyBreakNumberValue = value
    End Sub
    Private setupPriceValue As Decimal
    Public Sub SetSetupPrice(ByVal value As Decimal)
        setupPriceValue = value
    End Sub
    Private widthValue As Decimal
    Public Sub SetWidth(ByVal value As Decimal)
        widthValue = value
    End Sub
    Private codeValue As String
    Public Sub SetCode(ByVal value As String)
        codeValue = value
    End Sub
    Public Function COEngineName() As String
        Return cOEngineNameValue
    End Function

    Private netPriceValue As Decimal
    Private regularPriceValue As Decimal
    Private programId As String
    Private creditRate As Decimal
    Private debitRate As Decimal
    Private description As String
    Private year As String
    Private status As String
    Private rank As String

    Public Sub Compute()
        netPriceValue = frontPriceValue + backPriceValue + setupPriceValue + pagePriceValue
        regularPriceValue = initialFrontPriceValue + initialBackPriceValue
    End Sub
    Public ReadOnly Property NetPrice As Decimal
        Get
            Compute()
            Return netPriceValue
        End Get
    End Property
    Public ReadOnly Property RegularPrice As Decimal
        Get
            Compute()
            Return regularPriceValue
        End Get
    End Property

    Public Function GetCode() As String
        Return codeValue
    End Function
    Public Function GetDescription() As String
        Return description
    End Function
    Public Function GetYear() As String
        Return year
    End Function
    Public Function GetStatus() As String
        Return status
    End Function
    Public Function GetRank() As String
        Return rank
    End Function
    Public Function GetCredit() As Decimal
        Return creditRate
    End Function
    Public Function GetDebit() As Decimal
        Return debitRate
    End Function
    Public Function GetProgramId() As String
        Return programId
    End Function
End Class
