Namespace Tests

    ''' <summary>
    ''' The maker's MRCPIAPIV2 operations that the program calls, through its own client, against the
    ''' stand-in.
    ''' </summary>
    <Collection("WebStore")>
    Public Class MrcpTests

        Private ReadOnly standIns As WebStoreStandIns

        Public Sub New(ByVal standIns As WebStoreStandIns)
            Me.standIns = standIns
        End Sub

        <Fact>
        Public Sub LicenseIsNeverGranted()
            Dim client As New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient()

            Assert.False(client.License("any-key", "any-registration"))
        End Sub

        <Fact>
        Public Sub UploadedContactExportIsKept()
            Dim client As New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient()
            Dim bytes As Byte() = {80, 75, 3, 4, 9}
            Assert.Equal("Pong", client.Ping("key", "user"))

            Dim answer As String = client.CustContactExportFileUpload("key", "user", bytes, "user_ContactExport")

            Assert.Equal("5 bytes received", answer)
            Assert.Contains(Directory.GetFiles(Path.Combine(standIns.MrcpFolder, "uploads")), Function(f) File.ReadAllBytes(f).SequenceEqual(bytes))
        End Sub

        <Fact>
        Public Sub LoggedEntryIsKept()
            Dim client As New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient()
            Dim entry As New BelviLio.MRCPAPIV2.Log With {.Date = Now, .source = "MrcpTests", .message = "entry " & Guid.NewGuid().ToString()}

            client.Logging("key", "user", entry)

            Assert.Contains(entry.message, File.ReadAllText(Path.Combine(standIns.MrcpFolder, "logging.log")))
        End Sub

    End Class

End Namespace
