''' <summary>
''' Asks for a password. OK and Cancel close it with DialogResult.OK and DialogResult.Cancel; the
''' caller compares txtPassword.Text.
''' </summary>
Public Class frmEnterPassword

End Class
