''' <summary>
''' Collects a key name and key code, checks that both are filled and that
''' DataAccess2.Config.ValidateKey accepts the pair, then writes them into the matching Setup row,
''' saves that data set to the setup file and updates the config. When DataAccess2.IsActive is
''' already True on load, the form only shows the stored key, with the inputs and Save disabled and
''' the warning shown.
''' </summary>
Public NotInheritable Class KeyEditForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub KeyEditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DataAccess2.IsActive = True Then
            KeyNameBox.Text = DataAccess2.Config.GetKeyName()
            KeyCodeBox.Text = DataAccess2.Config.GetKeyCode()
            KeyNameBox.Enabled = False
            KeyCodeBox.Enabled = False
            SaveButton.Enabled = False
            WarningLabel.Visible = True
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim bad_keyname As Boolean
        Dim bad_key As Boolean
        Dim wrongkey As Boolean

        Dim f1 As String = Trim(KeyNameBox.Text)
        Dim f2 As String = Trim(KeyCodeBox.Text)

        If Trim(KeyNameBox.Text) = String.Empty Then
            bad_keyname = True
            MsgBox("Enter Key Name.", MsgBoxStyle.Exclamation, "Invalid data")
        Else
            bad_keyname = False
        End If

        If Trim(KeyCodeBox.Text) = String.Empty Then
            bad_key = True
            MsgBox("Enter Key Value.", MsgBoxStyle.Exclamation, "Invalid data")
        Else
            bad_key = False
        End If
        ' ValidateKey runs even when a box is empty. A True result means the pair was accepted, so
        ' wrongkey True is the success case.
        wrongkey = DataAccess2.Config.ValidateKey(f1, f2)
        'check valid params
        If wrongkey = False Then
            MsgBox("Incorrect Key Parameters, Key parameters not written.", MsgBoxStyle.Exclamation, "Invalid data")
        End If
        'write to file
        If bad_keyname = False And bad_key = False And wrongkey = True Then
            ' The row is found by the key code still held in the config, so this lookup must come
            ' before SetKeyCode below replaces it.
            Dim row As SetupDataSet.SetupRow = DataAccess2.ApiData.Setup.FindBykeycode(DataAccess2.Config.GetKeyCode())
            row.keyname = Trim(KeyNameBox.Text)
            row.keycode = Trim(KeyCodeBox.Text)
            DataAccess2.ApiData.WriteXml(DataAccess2.Config.SetupFilePath)

            DataAccess2.Config.SetKeyName(KeyNameBox.Text)
            DataAccess2.Config.SetKeyCode(KeyCodeBox.Text)
            DataAccess2.IsActive = True
            Me.Close()
        Else
            ' Any failed check clears the stored key name and key code in the config.
            DataAccess2.Config.SetKeyName("")
            DataAccess2.Config.SetKeyCode("")
        End If

    End Sub
End Class
