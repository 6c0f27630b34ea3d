' The delegate MainForm.UpdateTextBox posts to the UI thread with BeginInvoke.
Public Delegate Sub VoidHandler()
