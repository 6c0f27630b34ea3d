Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Shows an exception that a menu job lets out the way Windows Forms does by default (the
        ''' dialog with Continue and Quit). Mono, where the program runs here, would otherwise print it
        ''' and close the window.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Using dialog As New ThreadExceptionDialog(e.Exception)
                e.ExitApplication = dialog.ShowDialog() = DialogResult.Abort
            End Using
        End Sub

    End Class

End Namespace
