Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the program once, as its Sub Main does, on its own UI thread, and lets the tests act on
''' that thread. Modal boxes are found among the open forms and answered.
''' </summary>
Public Module UiHost
    Public Main As SCEC.frmMain
    Private UiThread As Thread
    Private ReadOnly Shown As New ManualResetEvent(False)

    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly IniFile As String = Path.Combine(Folder, "config.ini")

    ''' <summary>
    ''' Writes a known config.ini and starts the program, once per test run.
    ''' </summary>
    Public Sub Start()
        SyncLock Shown
            If Main IsNot Nothing Then Return
            File.WriteAllText(IniFile, "[Options]" & vbCrLf & "Auto-Preview=0" & vbCrLf & "[Credentials]" & vbCrLf & "Username=tester" & vbCrLf & "Password=secret" & vbCrLf & "[Presets]" & vbCrLf & "Kept=4,60,4,100,0,0,0,2,4,0.01,3,0,False,False" & vbCrLf)
            UiThread = New Thread(
                Sub()
                    AddHandler Application.Idle, AddressOf OnIdle
                    SCEC.My.MyProject.Application.Run(New String() {})
                End Sub)
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.IsBackground = True
            UiThread.Start()
            If Not Shown.WaitOne(60000) Then Throw New TimeoutException("the main window did not open")
        End SyncLock
    End Sub

    ''' <summary>
    ''' Closes the main window, which ends the program, and lets the finalizers run while the
    ''' display is still open.
    ''' </summary>
    Public Sub [Stop]()
        If Main Is Nothing Then Return
        Post(Sub() Main.Close())
        UiThread.Join(30000)
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    Private Sub OnIdle(sender As Object, e As EventArgs)
        Dim form As SCEC.frmMain = SCEC.My.MyProject.Forms.frmMain
        If form.Visible Then
            RemoveHandler Application.Idle, AddressOf OnIdle
            Main = form
            Shown.Set()
        End If
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Sub Run(a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>
    ''' Starts an action that may open a modal box, without waiting for it.
    ''' </summary>
    Public Sub Post(a As Action)
        Main.BeginInvoke(a)
    End Sub

    ''' <summary>
    ''' Calls one of frmMain's own private members, as its event handlers do.
    ''' </summary>
    Public Function CallPrivate(name As String, ParamArray args As Object()) As Object
        Return GetType(SCEC.frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).Invoke(Main, args)
    End Function

    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim deadline As Date = Now.AddSeconds(seconds)
        While Not Run(condition)
            If Now > deadline Then Throw New TimeoutException("condition not met")
            Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>
    ''' Waits until the background workers are done and the UI has taken their results.
    ''' </summary>
    Public Sub WaitIdle()
        WaitFor(Function() Not Main.threadCreateSVG.IsBusy AndAlso Not Main.threadUploadEmblem.IsBusy AndAlso Not Main.threadRefreshEmblems.IsBusy)
        Run(Sub() Application.DoEvents())
    End Sub

    ''' <summary>
    ''' The open form other than the main window whose type is named kind.
    ''' </summary>
    Public Function FindForm(kind As String, Optional seconds As Integer = 60) As Form
        Dim found As Form = Nothing
        WaitFor(Function()
                    found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Main AndAlso f.Visible AndAlso f.GetType().Name = kind)
                    Return found IsNot Nothing
                End Function, seconds)
        Return found
    End Function

    ''' <summary>
    ''' Waits for a message box, answers it with the button whose text is given, and returns its
    ''' message.
    ''' </summary>
    Public Function Answer(Optional button As String = "OK") As String
        Dim box As Form = FindForm("MessageBoxForm")
        Return Run(Function()
                       Dim message As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                       Buttons(box).First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
                       Return message
                   End Function)
    End Function

    Public Function Buttons(parent As Control) As IEnumerable(Of Button)
        Return parent.Controls.OfType(Of Button)().Concat(parent.Controls.Cast(Of Control)().SelectMany(Function(c) Buttons(c)))
    End Function
End Module

Public Module TestData
    ''' <summary>
    ''' A white picture with a red circle and a blue square, saved as PNG.
    ''' </summary>
    Public Function MakeImage(name As String) As String
        Dim file As String = Path.Combine(Folder, name)
        Using bmp As New Bitmap(100, 60), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.FillEllipse(Brushes.Red, 10, 10, 40, 40)
            g.FillRectangle(Brushes.Blue, 60, 10, 30, 40)
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' The distinct fill colours of the traced preview file.
    ''' </summary>
    Public Function TracedFills(Optional file As String = Nothing) As List(Of Color)
        Dim svgText As String = IO.File.ReadAllText(If(file, Path.Combine(Folder, "autotrace", "tmp.svg")))
        Return Text.RegularExpressions.Regex.Matches(svgText, "fill=""(#[0-9A-Fa-f]{6})""").Cast(Of Text.RegularExpressions.Match)().
            Select(Function(m) ColorTranslator.FromHtml(m.Groups(1).Value)).Distinct().ToList()
    End Function

    Public Sub EnsureSignedIn()
        If Not Run(Function() Main.isLoggedIn()) Then
            Assert.True(Run(Function() Main.Login("tester", "secret")))
        End If
        WaitIdle()
    End Sub

    ''' <summary>
    ''' Fills the open sign-in dialog with the account and the given password and presses Sign in.
    ''' </summary>
    Public Function SignInThroughDialog(password As String) As SCEC.frmLogin
        Dim login As SCEC.frmLogin = CType(FindForm("frmLogin"), SCEC.frmLogin)
        Post(Sub()
                 login.txtUsername.Text = "tester"
                 login.txtPassword.Text = password
                 login.btnSignIn.PerformClick()
             End Sub)
        Return login
    End Function

    ''' <summary>
    ''' Puts a path or URL in the image box, as typing it does.
    ''' </summary>
    Public Sub ChooseImage(file As String)
        Run(Sub() Main.txtImg.Text = file)
    End Sub
End Module

<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

''' <summary>
''' One run of the program for all the tests.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public Sub New()
        UiHost.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UiHost.Stop()
    End Sub
End Class
