Public Class frmLogin

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A good sign-in is stored under [Credentials], where frmMain_Load reads it at the next start.
    ''' </summary>
    Private Sub btnSignIn_Click(sender As Object, e As EventArgs) Handles btnSignIn.Click
        If frmMain.Login(txtUsername.Text, txtPassword.Text) Then
            ini.SetINIString(frmMain.strIni, "Credentials", "Username", txtUsername.Text)
            ini.SetINIString(frmMain.strIni, "Credentials", "Password", txtPassword.Text)
            Close()
        Else
            MsgBox("Sign in failed. Check your username and password.", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub btnSignOut_Click(sender As Object, e As EventArgs) Handles btnSignOut.Click
        frmMain.SignOut()
    End Sub
End Class
