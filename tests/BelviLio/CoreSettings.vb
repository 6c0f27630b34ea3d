Imports BelviLio

''' <summary>The settings file and the rules the BelviLio jobs rest on that run without the back ends.</summary>
Public Class CoreSettings

    ' A settings file of its own for a test, in the temporary folder.
    Friend Shared Function TempFile() As String
        Return Path.Combine(Path.GetTempPath(), "belvilio-setup-" & Guid.NewGuid().ToString("N") & ".xml")
    End Function

    <Fact>
    Public Sub OrderIsBookedToTheStoreOfItsLocation()
        Dim file As String = TempFile()
        Dim written As New SetupDataSet()
        For Each store As String() In {New String() {"North", "S1", "D1", "L1"}, New String() {"South", "S2", "D2", "L2"}}
            Dim row As SetupDataSet.SetupRow = written.Setup.NewSetupRow()
            row(written.Setup.CommandObjectColumn) = store(0)
            row.keyname = store(0)
            row.cpstoreid = store(1)
            row.cpdrawerid = store(2)
            row.cpinvloc = store(3)
            written.Setup.Rows.Add(row)
        Next
        written.WriteXml(file)
        DataAccess2.Config = New AppConfig(file)
        Dim drawers As New CashDrawerSession()
        drawers.Load()

        Assert.Equal(1, drawers.CountDrawers("L2"))
        Assert.Equal("D2", drawers.GetDrawerId("L2"))
        ArchiveService.SelectLocation("L2")

        Assert.Equal("S2", DataAccess2.Config.StoreId)
        Assert.Equal("D2", DataAccess2.Config.DrawerId)
    End Sub

    <Fact>
    Public Sub LoyaltyProgramChangeIsSavedAndReadBack()
        DataAccess2.Config = New AppConfig(TempFile())
        Dim programs As New LoyaltyProgramDataSet()
        Dim row As LoyaltyProgramDataSet.AR_LOY_PGMRow = CType(programs.LoyaltyProgram.NewRow(), LoyaltyProgramDataSet.AR_LOY_PGMRow)
        row.LOY_PGM_COD = "GOLD"
        row.DESCR = "Gold"
        row.ENABLED = "N"
        row.LOY_PT_RDM_VAL = 1D
        row.ROW_TS = 1
        programs.LoyaltyProgram.AddAR_LOY_PGMRow(row)
        DataAccess2.Manager = programs
        Dim store As New LoyaltyStore()

        store.UpdateProgramRow("GOLD", "Gold members", "Y", 2.5D, 7)
        Dim reread As DataSet = store.LoadDataSet()

        Dim saved As LoyaltyProgramDataSet.AR_LOY_PGMRow = CType(reread, LoyaltyProgramDataSet).LoyaltyProgram.FindByLOY_PGM_COD("GOLD")
        Assert.Equal("Gold members", saved.DESCR)
        Assert.Equal("Y", saved.ENABLED)
        Assert.Equal(2.5D, saved.LOY_PT_RDM_VAL)
    End Sub
End Class
