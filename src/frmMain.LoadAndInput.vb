Imports System.IO.Compression
Imports System.Net
Imports System.IO
Imports Newtonsoft.Json
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first show message that arrives before loading has finished raises Load from here. The
    ''' m_loaded check at the top of frmMain_Load keeps a second Load from repeating the setup.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_SHOWWINDOW Then
            If Not m_loaded = True Then

                MyBase.OnLoad(New EventArgs)
            End If
        End If

        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Sets the icon spacing of the list through LVM_SETICONSPACING. Its lParam carries the
    ''' horizontal spacing in the low word and the vertical spacing in the high word. The value 54
    ''' fits in the low word alone, so the high word is 0.
    ''' </summary>
    Public Sub ListViewItem_SetSpacing(ByVal listview As ListView)
        Const LVM_FIRST As Integer = &H1000
        Const LVM_SETICONSPACING As Integer = LVM_FIRST + 53
        SendMessage(listview.Handle, LVM_SETICONSPACING, _
                    New IntPtr(-1), New IntPtr(54))
    End Sub
    ''' <summary>
    ''' Handles assemblies the runtime cannot find by loading a DLL stored as a manifest resource.
    ''' It returns Nothing when no such resource exists, so the normal load failure follows.
    ''' frmMain_Load registers it.
    ''' </summary>
    Private Shared Function RetrieveEmbeddedAssembly(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly
        Dim executingAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim assemblyName As New System.Reflection.AssemblyName(args.Name)
        ' Only the simple name is kept. For example, a request for "Newtonsoft.Json,
        ' Culture=neutral" looks up the resource "SCEC.Newtonsoft.Json.dll".
        Dim path As String = "SCEC." & assemblyName.Name & ".dll"
        Using stm As IO.Stream = executingAssembly.GetManifestResourceStream(path)
            If stm Is Nothing Then Return Nothing
            ' A VB array bound is the highest index, so Length - 1 sizes the buffer to exactly
            ' Length bytes.
            Dim assemblyRawBytes(stm.Length - 1) As Byte
            stm.Read(assemblyRawBytes, 0, assemblyRawBytes.Length)
            stm.Close()
            Return System.Reflection.Assembly.Load(assemblyRawBytes)
        End Using
    End Function
    ''' <summary>
    ''' Only the first dropped file is used. Setting the text raises TextChanged, which runs
    ''' VerifyImg.
    ''' </summary>
    Private Sub txtImg_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtImg.DragDrop
        ' btnBrowse.Enabled acts as the switch for whether new input is accepted, here and in
        ' DragEnter.
        If btnBrowse.Enabled = False Then Return
        For Each file As String In e.Data.GetData(DataFormats.FileDrop)
            txtImg.Text = file
            Exit For
        Next
    End Sub
    Private Sub txtImg_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtImg.DragEnter
        If btnBrowse.Enabled = False Then Return

        ' For any data other than files, Effect stays None, so the cursor shows that no drop is
        ' possible.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.Copy

        End If

    End Sub
    ''' <summary>
    ''' Unlike the text box handlers, this one does not check btnBrowse.Enabled, so a file dropped
    ''' on the form is taken even while Browse is disabled.
    ''' </summary>
    Private Sub frmMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        For Each file As String In e.Data.GetData(DataFormats.FileDrop)
            txtImg.Text = file
            Exit For
        Next
    End Sub


    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    ''' <summary>
    ''' Reads the crew's edit page for its verification token and current settings. It then posts
    ''' every setting back unchanged except crewColor. It returns True only when the reply holds
    ''' {"Status":true}. Any exception, missing marker, unmatched crew or other reply gives False.
    ''' </summary>
    Function SetColor(CrewUrl As String, Optional strColor As String = "#FFFFFF") As Boolean
        Try

            Dim SendRequest As HttpWebRequest = HttpWebRequest.Create("https://socialclub.rockstargames.com" & CrewUrl & "/manage/edit")
            SendRequest.Headers = headers
            System.Net.ServicePointManager.Expect100Continue = False

            SendRequest.CookieContainer = AccountCookie
            ' A redirect is not followed, so the redirect's own body is parsed instead of the page
            ' it points to.
            SendRequest.AllowAutoRedirect = False
            SendRequest.KeepAlive = True
            SendRequest.ReadWriteTimeout = intTimeout
            SendRequest.Timeout = intTimeout
            SendRequest.Method = "GET"
            SendRequest.UserAgent = strUserAgent
            SendRequest.Accept = ("text/html,application/xhtml+xml,application/xml;q=0.9,*/*;q=0.8")
            SendRequest.Referer = ("http://socialclub.rockstargames.com/crews")
            Dim Response = CType(SendRequest.GetResponse, HttpWebResponse)
            Dim ResponseStream = Response.GetResponseStream()
            If Response.ContentEncoding.ToLower().Contains("gzip") Then
                ResponseStream = New GZipStream(ResponseStream, CompressionMode.Decompress)
            ElseIf Response.ContentEncoding.ToLower().Contains("deflate") Then
                ResponseStream = New DeflateStream(ResponseStream, CompressionMode.Decompress)
            End If
            Dim sr = New StreamReader(ResponseStream)

            Dim strData As String = sr.ReadToEnd
            Response.Close()
            sr.Close()
            ResponseStream.Close()
            Dim VerificationToken As String = getNameValue(strData, "__RequestVerificationToken")
            ' The recruitment status is taken from the page: the invite checkbox markup means
            ' "closed". It is echoed back so the edit leaves that setting as it was.
            Dim isClosed As String = "open"
            If strData.Contains("input type=""checkbox"" value=""invite""") Then
                isClosed = "closed"
            End If
            If strData.Contains("SCSettings = {") And strData.Contains("crews: ") Then
                ' The page text is cut three times. The first cut keeps what follows "SCSettings =
                ' {". The second keeps what follows "crews: ". The third keeps what comes before
                ' the first "}]," plus CRLF, and "}]" is put back. For example, crews:
                ' [{"CrewName":"A"}], followed by CRLF yields [{"CrewName":"A"}].
                Dim SCSettingsSplit As String = Split(strData, "SCSettings = {", 2)(1)
                SCSettingsSplit = Split(SCSettingsSplit, "crews: ", 2)(1)
                ' If that "}]," plus CRLF is absent, the whole remainder plus "}]" is passed to
                ' the JSON parser.
                SCSettingsSplit = Split(SCSettingsSplit, "}]," & vbCrLf, 2)(0) & "}]"
                Dim MyCrews As List(Of RockstarSocialClub.EditCrew) = JsonConvert.DeserializeObject(Of List(Of RockstarSocialClub.EditCrew))(SCSettingsSplit)
                For Each EditCrew As RockstarSocialClub.EditCrew In MyCrews
                    ' Entries with no name are skipped.
                    If Not EditCrew.CrewName Is Nothing Then
                        ' Only the crew whose CrewUrl equals the argument and that allows editing
                        ' gets the POST. The first successful reply returns True, and any other
                        ' reply lets the loop continue.
                        If EditCrew.CanEditCrewSettings = True And EditCrew.CrewUrl = CrewUrl Then
                            SendRequest = HttpWebRequest.Create("https://socialclub.rockstargames.com/crewsapi/EditCrew")
                            SendRequest.Headers = headers
                            System.Net.ServicePointManager.Expect100Continue = False

                            SendRequest.AllowAutoRedirect = False
                            SendRequest.KeepAlive = True
                            SendRequest.ReadWriteTimeout = intTimeout
                            SendRequest.Timeout = intTimeout
                            SendRequest.Method = "POST"
                            SendRequest.UserAgent = strUserAgent
                            SendRequest.Accept = ("text/html, application/xhtml+xml, */*")
                            SendRequest.ContentType = "application/json; charset=UTF-8"
                            SendRequest.Referer = ("http://socialclub.rockstargames.com" & CrewUrl & "/manage/edit")
                            SendRequest.CookieContainer = AccountCookie

                            ' Each string field is JavaScript-escaped, so quotes or backslashes in
                            ' names, mottos or rank titles don't break the JSON. Every field
                            ' except crewColor is copied from the scraped settings.
                            Dim body As String = "{""loadData"":false,""__RequestVerificationToken"":""" & Web.HttpUtility.JavaScriptStringEncode(VerificationToken) & """,""crewName"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.CrewName) & """,""crewMotto"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.CrewMotto) & """,""crewType"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.CrewType) & """,""recruitmentStatus"":""" & isClosed & """,""crewColor"":""" & Web.HttpUtility.JavaScriptStringEncode(strColor) & """,""rankTitle1"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle1) & """,""rankTitle2"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle2) & """,""rankTitle3"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle3) & """,""rankTitle4"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle4) & """,""rankTitle5"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle5) & """,""rankTitle6"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle6) & """,""rankTitle7"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle7) & """,""rankTitle8"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle8) & """,""rankTitle9"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle9) & """,""rankTitle10"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.rankTitle10) & """,""crewAnimation"":""" & Web.HttpUtility.JavaScriptStringEncode(EditCrew.crewAnimation) & """,""Status"":true}"
                            ' The length is the UTF-8 byte count rather than the character count,
                            ' so non-ASCII names are sent whole.
                            SendRequest.ContentLength = System.Text.Encoding.UTF8.GetByteCount(body)
                            Dim dataStream As Stream = SendRequest.GetRequestStream()
                            Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(body)
                            dataStream.Write(postBytes, 0, postBytes.Length)
                            dataStream.Close()
                            SendRequest.Timeout = intTimeout
                            Dim EditResponse = CType(SendRequest.GetResponse, HttpWebResponse)
                            ResponseStream = EditResponse.GetResponseStream()
                            If EditResponse.ContentEncoding.ToLower().Contains("gzip") Then
                                ResponseStream = New GZipStream(ResponseStream, CompressionMode.Decompress)
                            ElseIf EditResponse.ContentEncoding.ToLower().Contains("deflate") Then
                                ResponseStream = New DeflateStream(ResponseStream, CompressionMode.Decompress)
                            End If
                            sr = New StreamReader(ResponseStream)
                            strData = sr.ReadToEnd
                            EditResponse.Close()
                            sr.Close()
                            ResponseStream.Close()
                            ' The check matches this exact compact text. A reply with spaces or
                            ' other fields around it counts as failure.
                            If strData.Contains("{""Status"":true}") Then
                                Return True
                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        ' This is reached after a swallowed exception, after no matching crew, and after any
        ' unsuccessful reply.
        Return False
    End Function
    ''' <summary>
    ''' Runs once and in order. First it registers the resolver and then sets the list spacing, the
    ''' certificate callback and the shared headers. Next come dependencies and compatibility, then
    ''' the saved options and presets, and then sign-in with the stored credentials or the login
    ''' dialog.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load can be raised both normally and from WndProc, and this guard keeps the setup to a
        ' single run.
        If m_loaded = True Then Return
        ' Registered before the calls below, so any assembly they need that the runtime cannot
        ' find is looked up among the embedded resources.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf RetrieveEmbeddedAssembly

        ListViewItem_SetSpacing(lstEmblems)
        System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateCallback)
        ' headers is one shared collection that every request in this class assigns as its
        ' Headers, so these values go out with each of them.
        headers.Add("Accept-Language", "en-US")
        ' Because gzip and deflate are advertised, every response reader checks ContentEncoding
        ' and wraps the stream in the matching decompressor.
        headers.Add("Accept-Encoding", "gzip, deflate")
        headers.Add("DNT", "1")
        headers.Add("Cache-Control", "no-cache")
        DeployDependencies()
        SetCompatibility()

        ' The stored "1" or "0" converts to True or False. The default "1" turns auto-preview on
        ' when the INI has no entry.
        chkAutoPreview.Checked = ini.GetINIString(strIni, "Options", "Auto-Preview", "1", 1024)
        LoadPresets()
        ' When nothing is stored, both values are empty, and the login dialog follows if Login
        ' rejects them.
        Dim strUsername As String = ini.GetINIString(strIni, "Credentials", "Username", "", 1024)
        Dim strPassword As String = ini.GetINIString(strIni, "Credentials", "Password", "", 1024)


        If Not Login(strUsername, strPassword) Then
            ShowLoginDialog()
        End If
        ' Set only after every step succeeds, so an exception earlier leaves m_loaded False and a
        ' later show message runs the setup again.
        m_loaded = True
    End Sub
    ''' <summary>
    ''' SVG files are loaded directly. Raster images are traced into a preview when auto-preview is
    ''' on and otherwise shown as they are.
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try
            Dim dlg As New OpenFileDialog
            dlg.Title = "Select an image for emblem (recommended: 512x512)"

            dlg.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|" &
            "Scalable Vector Graphics(*.SVG)|*.SVG|" &
            "All files (*.*)|*.*"
            If (dlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
                ' Setting the text raises TextChanged first, so VerifyImg runs before the branch
                ' below. With auto-preview on, it may already have called PreviewSVG once.
                txtImg.Text = dlg.FileName

                ' The extension is lowercased, so ".SVG" also matches.
                If Path.GetExtension(dlg.FileName).ToLower() = ".svg" Then
                    LoadSVG(dlg.FileName)
                Else
                    If chkAutoPreview.Checked = True Then
                        PreviewSVG()
                    Else
                        Dim img As System.Drawing.Image
                        img = System.Drawing.Image.FromFile(dlg.FileName)
                        picPreview.Image = img

                    End If
                End If
            End If
            dlg = Nothing
        Catch ex As Exception
            MsgBox("[btnBrowse] " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub txtImg_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImg.KeyDown
        ' Ctrl+A selects the whole path, and Handled stops the key from being processed further.
        If e.Control = True And e.KeyCode = Keys.A Then
            txtImg.SelectAll()
            e.Handled = True
        End If
    End Sub
    Private Sub txtImg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImg.TextChanged
        VerifyImg()
    End Sub


    ''' <summary>
    ''' Enables Create, Preview and Save for an existing local file, or for an absolute URL that
    ''' isHTTPImageFile accepts. Create also needs a signed-in account. Callers pass False to
    ''' re-check the path without starting a preview.
    ''' </summary>
    Sub VerifyImg(Optional ByVal isPreview As Boolean = True)

        ' Empty text changes nothing, so the buttons keep whatever state they had.
        If txtImg.Text.Length > 0 Then
            ' OrElse and AndAlso short-circuit. An existing local file skips the URL test, and
            ' isHTTPImageFile is called only for a well-formed absolute URI.
            If FileIO.FileSystem.FileExists(txtImg.Text) OrElse (Uri.IsWellFormedUriString(txtImg.Text, UriKind.Absolute) = True AndAlso isHTTPImageFile(txtImg.Text)) Then
                If isLoggedIn() Then btnCreate.Enabled = True Else btnCreate.Enabled = False
                btnPreview.Enabled = True
                btnSave.Enabled = True
                If chkAutoPreview.Checked = True And isPreview = True Then PreviewSVG()
            Else
                btnCreate.Enabled = False
                btnPreview.Enabled = False
                btnSave.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clicking the parent item only warns when there are no crews. With crews, the sub-items that
    ''' MenuEmblem_Opening built do the work.
    ''' </summary>
    Private Sub mnuPublish_Click(sender As Object, e As EventArgs) Handles mnuPublish.Click
        If Crews.Count = 0 Then MsgBox("You need a crew to publish an emblem.", MsgBoxStyle.Information)

    End Sub
    ''' <summary>
    ''' Works the same way as the publish item: the warning appears only when Crews is empty.
    ''' </summary>
    Private Sub mnuActivate_Click(sender As Object, e As EventArgs) Handles mnuActivate.Click
        If Crews.Count = 0 Then MsgBox("You need a crew to activate an emblem.", MsgBoxStyle.Information)

    End Sub
End Class
