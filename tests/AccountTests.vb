''' <summary>
''' Drives the account features of the running program from its UI thread: the sign-in dialog opened
''' by the credentials button, sign-out, and the crew colour setter. A wrong password must leave
''' everything signed out. The first test signs in again at its end, so later tests in the shared
''' program start with a session.
''' </summary>
<Collection("program")>
Public Class AccountTests
    Public Sub New()
        WaitIdle()
    End Sub

    <Fact>
    Public Sub SignInRefusesAWrongPasswordThenSignsInStoresCredentialsAndSignsOut()
        ' Posted rather than run, because the click opens the modal sign-in dialog and Invoke
        ' would not return until it closed.
        Post(Sub() Main.btnCredentials.PerformClick())
        Dim login As SCEC.frmLogin = SignInThroughDialog("wrong")
        Assert.StartsWith("Sign in failed", Answer())
        Assert.True(Run(Function() login.Visible AndAlso Not Main.isLoggedIn() AndAlso Main.lblLoggedInUser.Text = ""))

        SignInThroughDialog("secret")
        WaitFor(Function() Not login.Visible)
        WaitIdle()
        Assert.Equal("tester", Run(Function() Main.lblLoggedInUser.Text))
        ' Signing in through the dialog must store the password in config.ini.
        Assert.Equal("secret", SCEC.ini.GetINIString(IniFile, "Credentials", "Password", "", 1024))
        Assert.Equal(2, Run(Function() Main.Crews.Count))

        Post(Sub() Main.btnCredentials.PerformClick())
        FindForm("frmLogin")
        Run(Sub() login.btnSignOut.PerformClick())
        Assert.False(Run(Function() Main.isLoggedIn() OrElse Main.btnCreate.Enabled OrElse Main.lstEmblems.Items.Count > 0))
        Run(Sub() login.Close())
        EnsureSignedIn()
    End Sub

    <Fact>
    Public Sub SetColorChangesOnlyACrewTheAccountMayEdit()
        EnsureSignedIn()
        Assert.True(Run(Function() Main.SetColor("/crew/test_crew", "#FF0000")))
        Assert.False(Run(Function() Main.SetColor("/crew/other_crew", "#FF0000")))
        Run(Sub() CallPrivate("RefreshEmblems"))
        WaitIdle()
        Assert.Equal("#FF0000", Run(Function() Main.Crews.First(Function(c) c.CrewId = 101).CrewColour))
        Assert.Equal("#0000FF", Run(Function() Main.Crews.First(Function(c) c.CrewId = 102).CrewColour))
    End Sub
End Class
