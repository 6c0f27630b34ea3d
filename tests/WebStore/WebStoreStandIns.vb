Imports System.Diagnostics
Imports System.Xml.Linq

Namespace Tests

    ''' <summary>
    ''' Starts the web store and MRCPIAPIV2 stand-ins (stubs/WebStore) on the ports that tests/App.config
    ''' names (18091, 18092), with a temporary copy of stubs/WebStore/sample-store.xml as the store's
    ''' data file, for the tests of the WebStore collection; stops them afterwards.
    ''' </summary>
    Public Class WebStoreStandIns
        Implements IDisposable

        Public ReadOnly DataFile As String
        Public ReadOnly MrcpFolder As String
        Private ReadOnly work As String
        Private ReadOnly sample As String
        Private ReadOnly server As Process

        Public Sub New()
            sample = Path.Combine(StandIn.Root(), "stubs", "WebStore", "sample-store.xml")
            work = Path.Combine(Path.GetTempPath(), "webstore-tests-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(work)
            DataFile = Path.Combine(work, "store.xml")
            MrcpFolder = Path.Combine(work, "mrcp")
            Reset()
            server = StandIn.Start("WebStore", 18092, String.Format("18091 ""{0}"" 18092 ""{1}""", DataFile, MrcpFolder))
        End Sub

        ''' <summary>Puts the sample data back; the stand-in reads its data file for each request.</summary>
        Public Sub Reset()
            File.Copy(sample, DataFile, True)
        End Sub

        ''' <summary>The sample's credentials in the MiriLor service's settings file, where its setup puts them.</summary>
        Public Shared Sub UseStoreCredentialsInMiriLor(Optional ByVal password As String = "secret")
            JobsSettings.Load(Nothing, "1624737383", "store", "1624737364", password, "1624737337", "stand-in-key")
        End Sub

        Public Function Data() As XDocument
            Return XDocument.Load(DataFile)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            StandIn.Halt(server)
            Directory.Delete(work, True)
        End Sub

    End Class

    ' Run apart from the other collections: these tests set the MiriLor service's shared settings.
    <CollectionDefinition("WebStore", DisableParallelization:=True)>
    Public Class WebStoreCollection
        Implements ICollectionFixture(Of WebStoreStandIns)
    End Class

End Namespace
