Option Strict On
Option Explicit On

''' <summary>
''' The customer sync's texts (Resources.resx). Their wording is not known here, so each holds its
''' own name, except the fixed HTTP values.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
Friend Class Resources

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If resourceMan Is Nothing Then
                resourceMan = New Global.System.Resources.ResourceManager("MiriLor.Resources", GetType(Resources).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property M10() As String
        Get
            Return ResourceManager.GetString("M10", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M11() As String
        Get
            Return ResourceManager.GetString("M11", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M12() As String
        Get
            Return ResourceManager.GetString("M12", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M13() As String
        Get
            Return ResourceManager.GetString("M13", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M13A() As String
        Get
            Return ResourceManager.GetString("M13A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M15() As String
        Get
            Return ResourceManager.GetString("M15", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M21() As String
        Get
            Return ResourceManager.GetString("M21", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M27() As String
        Get
            Return ResourceManager.GetString("M27", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M28() As String
        Get
            Return ResourceManager.GetString("M28", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M33() As String
        Get
            Return ResourceManager.GetString("M33", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M34() As String
        Get
            Return ResourceManager.GetString("M34", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M35() As String
        Get
            Return ResourceManager.GetString("M35", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M4() As String
        Get
            Return ResourceManager.GetString("M4", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M8() As String
        Get
            Return ResourceManager.GetString("M8", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property M9() As String
        Get
            Return ResourceManager.GetString("M9", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MCIC0() As String
        Get
            Return ResourceManager.GetString("MCIC0", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MCIC10() As String
        Get
            Return ResourceManager.GetString("MCIC10", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MCIC11() As String
        Get
            Return ResourceManager.GetString("MCIC11", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MCIC4() As String
        Get
            Return ResourceManager.GetString("MCIC4", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sChangeTrackingError() As String
        Get
            Return ResourceManager.GetString("sChangeTrackingError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCommand3() As String
        Get
            Return ResourceManager.GetString("sCommand3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCreateBConnectTable() As String
        Get
            Return ResourceManager.GetString("sCreateBConnectTable", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCustNumParm() As String
        Get
            Return ResourceManager.GetString("sCustNumParm", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCustomer0() As String
        Get
            Return ResourceManager.GetString("sCustomer0", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCustomer1() As String
        Get
            Return ResourceManager.GetString("sCustomer1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCustomer2() As String
        Get
            Return ResourceManager.GetString("sCustomer2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCustomer3() As String
        Get
            Return ResourceManager.GetString("sCustomer3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCustomer5() As String
        Get
            Return ResourceManager.GetString("sCustomer5", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sCustomerCodeError() As String
        Get
            Return ResourceManager.GetString("sCustomerCodeError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sDatabaseName1() As String
        Get
            Return ResourceManager.GetString("sDatabaseName1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sdb1() As String
        Get
            Return ResourceManager.GetString("sdb1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sdb2() As String
        Get
            Return ResourceManager.GetString("sdb2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sGetChangeTracking() As String
        Get
            Return ResourceManager.GetString("sGetChangeTracking", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sGetCustomerError() As String
        Get
            Return ResourceManager.GetString("sGetCustomerError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sGetTicketError() As String
        Get
            Return ResourceManager.GetString("sGetTicketError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sJSONContentType() As String
        Get
            Return ResourceManager.GetString("sJSONContentType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sMasterBalanceError() As String
        Get
            Return ResourceManager.GetString("sMasterBalanceError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sMasterBalances() As String
        Get
            Return ResourceManager.GetString("sMasterBalances", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sPasswordHeader() As String
        Get
            Return ResourceManager.GetString("sPasswordHeader", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sPost() As String
        Get
            Return ResourceManager.GetString("sPost", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sPut() As String
        Get
            Return ResourceManager.GetString("sPut", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sSelectBConnectChangeTracking() As String
        Get
            Return ResourceManager.GetString("sSelectBConnectChangeTracking", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sTableCheck() As String
        Get
            Return ResourceManager.GetString("sTableCheck", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sTryWebRequest() As String
        Get
            Return ResourceManager.GetString("sTryWebRequest", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sUpdateChangeTracking() As String
        Get
            Return ResourceManager.GetString("sUpdateChangeTracking", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sUpdateCustError() As String
        Get
            Return ResourceManager.GetString("sUpdateCustError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sUpdateCustomerOrder() As String
        Get
            Return ResourceManager.GetString("sUpdateCustomerOrder", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property sUserHeader() As String
        Get
            Return ResourceManager.GetString("sUserHeader", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property UpdateChageTrackingTimeStamp() As String
        Get
            Return ResourceManager.GetString("UpdateChageTrackingTimeStamp", resourceCulture)
        End Get
    End Property

End Class
