''' <summary>
''' Fills five labels from DataAccess2 members when the form loads, so the text shows what those
''' members return at load time.
''' </summary>
Public NotInheritable Class InfoForm
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Private Sub InfoForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InfoLabel5.Text = DataAccess2.AssemblyTitle
        InfoLabel4.Text = DataAccess2.Description
        InfoLabel3.Text = DataAccess2.VersionText
        InfoLabel2.Text = DataAccess2.CompanyName
        InfoLabel1.Text = DataAccess2.Copyright
    End Sub


End Class
