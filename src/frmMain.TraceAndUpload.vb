' Converts a chosen image into an SVG emblem, uploads it to the Social Club site, and lists the
' account's crews and saved emblems. Create and preview both go through CreateSVG, which checks
' the image and starts threadCreateSVG. That worker scales the image, runs the external tracer,
' and for an upload asks the UI thread to start threadUploadEmblem. Three BackgroundWorkers do the
' process and network work and hand results to UI-thread handlers through ReportProgress codes and
' e.Result. They share form state such as headers, strUserAgent, intTimeout, AccountCookie,
' tmpFile and autotraceDIR, and none may be started again while it is still busy.
Imports System.Threading
Imports System.IO
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports System.Net
Imports System.ComponentModel
Imports System.Web.HttpUtility
Imports System.Drawing.Imaging
Imports Svg

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Signs in with two requests that share one CookieContainer, so the session cookies set by
    ''' both responses end up in the returned container. The POST response status is never
    ''' inspected, so the container is returned whether or not the credentials were accepted. Any
    ''' exception shows a message and returns Nothing.
    ''' </summary>
    Public Function getSocialClubCookie(username As String, password As String) As Net.CookieContainer
        Try
            Dim hrsCookie As New CookieContainer()
            ' The first GET collects the initial cookies and the page HTML that holds the
            ' anti-forgery token needed by the POST.
            Dim request As HttpWebRequest = HttpWebRequest.Create("https://socialclub.rockstargames.com/profile/signin")
            request.Headers = headers
            ' This is a process-wide ServicePointManager setting, so POST bodies here and in the
            ' other workers are sent without waiting for a 100-continue reply.
            ServicePointManager.Expect100Continue = False
            ' With redirects off, the Set-Cookie headers of the redirect response itself are kept
            ' in hrsCookie instead of being followed away.
            request.AllowAutoRedirect = False
            request.Method = "GET"
            request.UserAgent = strUserAgent
            request.Accept = "text/html, application/xhtml+xml, */*"
            request.CookieContainer = hrsCookie
            Dim responseT As HttpWebResponse = request.GetResponse()
            Dim dataStreamT As Stream = responseT.GetResponseStream()
            ' The body is decompressed by hand according to Content-Encoding, because the request
            ' does not turn on automatic decompression. The same pattern recurs for every response
            ' in this file.
            If responseT.ContentEncoding.ToLower().Contains("gzip") Then
                dataStreamT = New GZipStream(dataStreamT, CompressionMode.Decompress)
            ElseIf responseT.ContentEncoding.ToLower().Contains("deflate") Then
                dataStreamT = New DeflateStream(dataStreamT, CompressionMode.Decompress)
            End If
            Dim readerT As New StreamReader(dataStreamT)
            Dim hrsLoginData As String = readerT.ReadToEnd()
            responseT.Close()

            ' If the token is not found, getNameValue returns an empty string and the POST is
            ' still sent with an empty token.
            Dim requestVerificationToken As String = getNameValue(hrsLoginData, "__RequestVerificationToken")

            Dim request2 As HttpWebRequest = HttpWebRequest.Create("https://socialclub.rockstargames.com/profile/signin")
            request2.Headers = headers
            ServicePointManager.Expect100Continue = False
            request2.AllowAutoRedirect = False
            request2.KeepAlive = True
            request2.ReadWriteTimeout = intTimeout
            request2.Timeout = intTimeout
            request2.Method = "POST"
            request2.UserAgent = strUserAgent
            request2.Accept = "text/html, application/xhtml+xml, */*"
            request2.ContentType = "application/x-www-form-urlencoded"
            request2.Referer = "http://socialclub.rockstargames.com/"
            request2.CookieContainer = hrsCookie
            ' Every field is URL-encoded, so characters such as & or = in a password cannot split
            ' the form body.
            Dim strBody As String = "login=" & UrlEncode(username) & "&password=" & UrlEncode(password) & "&__RequestVerificationToken=" & UrlEncode(requestVerificationToken)
            request2.ContentLength = strBody.Length
            Dim requestStream2 As Stream = request2.GetRequestStream()
            Dim byteMessage As Byte() = System.Text.Encoding.UTF8.GetBytes(strBody)
            ' Write the bytes to the request
            requestStream2.Write(byteMessage, 0, byteMessage.Length)
            request2.Timeout = intTimeout
            ' Sending the request and reading the response status is enough for the cookies to be
            ' stored; the body is not read.
            Dim response2 As HttpWebResponse = request2.GetResponse()
            requestStream2.Close()
            response2.Close()

            Return hrsCookie
        Catch ex As Exception
            MsgBox("[getSocialClubCookie] " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Scrapes an HTML attribute by plain text splitting. It finds the first name="strName", then
    ''' the first value=" after it, and returns the text up to the next quote. For example,
    ''' &lt;input name="__RequestVerificationToken" type="hidden" value="abc"&gt; gives "abc". Any
    ''' missing marker leaves too few array parts, the index throws, and the empty default is
    ''' returned.
    ''' </summary>
    Private Function getNameValue(strData As String, strName As String) As String
        Dim strRetVal As String = ""
        Try
            ' The limit of 2 splits only at the first match, so tmpArr(1) is everything after the
            ' first occurrence.
            Dim tmpArr() As String = Split(strData, "name=""" & strName & """", 2)
            tmpArr = Split(tmpArr(1), "value=""", 2)
            tmpArr = Split(tmpArr(1), """", 2)
            strRetVal = tmpArr(0)
        Catch ex As Exception
        End Try
        Return strRetVal
    End Function

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        ' The check is on the extension only. An .svg path skips tracing and is sent as-is, with
        ' isOriginallySVG True so the upload keeps its bytes unchanged.
        If IO.Path.GetExtension(txtImg.Text).ToLower() = ".svg" Then
            ' Is already an SVG so upload directly
            DisableControls()
            UploadEmblem(txtImg.Text, True)
        Else
            ' Raster input is traced into tmpFile with Upload True. The worker then starts the
            ' upload once the tracer has written its output.
            CreateSVG(txtImg.Text, tmpFile, True)
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. It disables the controls, validates the image, and starts
    ''' threadCreateSVG with a CreateSVG_Structure carrying the options. Each failure path must call
    ''' ProcessDone, or the controls stay disabled.
    ''' </summary>
    Private Sub CreateSVG(ImgFile As String, SVGFile As String, Optional Upload As Boolean = False, Optional Preview As Boolean = False)
        DisableControls()
        StartProgressBar()

        Dim s As New CreateSVG_Structure
        s.SVGFile = SVGFile
        s.Upload = Upload
        s.Preview = Preview

        ' For a web address, the image is read from a local copy in autotraceDIR. An address
        ' ending in /pic.png maps to tmp_download.png, because Path.GetExtension keeps the URL's
        ' extension.
        If Uri.IsWellFormedUriString(txtImg.Text, UriKind.Absolute) Then
            ImgFile = IO.Path.Combine(autotraceDIR, "tmp_download" & IO.Path.GetExtension(ImgFile))
        End If
        s.ImgFile = ImgFile

        ' Loading the image with FromFile proves it decodes. Disposing it at once releases the
        ' file lock that FromFile holds, so the worker can open the same file.
        Try
            Dim tmpImg As Drawing.Image = Drawing.Image.FromFile(ImgFile)
            tmpImg.Dispose()
        Catch ex As Exception
            MsgBox("Not a valid image.", MsgBoxStyle.Critical)
            ProcessDone()
            Exit Sub
        End Try

        ' Throws if the worker is still busy. PreviewSVG guards against this with IsBusy; the
        ' create button relies on the controls being disabled.
        threadCreateSVG.RunWorkerAsync(s)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It produces a scaled BMP, runs the tracer on it and polls until
    ''' the tracer exits. It sets e.Result only if the SVG file exists afterwards. Upload is
    ''' requested through ReportProgress code 1 so that UploadEmblem runs on the UI thread.
    ''' </summary>
    Private Sub threadCreateSVG_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles threadCreateSVG.DoWork
        Try
            Dim s As CreateSVG_Structure = e.Argument
            Dim ImgFile As String = s.ImgFile
            Dim SVGFile As String = s.SVGFile
            Dim Upload As Boolean = s.Upload

            Dim tmpImg As Drawing.Image = New Bitmap(ImgFile)
            Dim tmpWidth As Integer = tmpImg.Width
            Dim tmpHeight As Integer = tmpImg.Height

            ' Picks the smaller of the two scale factors, so the longer side becomes exactly 512
            ' and the aspect ratio is kept. For 1024x768 the factors are 0.5 and 0.667, 0.5 wins,
            ' and the result is 512x384. Images smaller than 512 are scaled up the same way.
            Dim resolutionWidth As Single = 512 / tmpWidth
            Dim resolutionHeight As Single = 512 / tmpHeight
            Dim resolution As Single = If(resolutionHeight < resolutionWidth, resolutionHeight, resolutionWidth)

            Dim newWidth As Integer = CInt(tmpWidth * resolution)
            Dim newHeight As Integer = CInt(tmpHeight * resolution)

            Dim newImg As Drawing.Image = New Bitmap(newWidth, newHeight)
            Using graphic As Graphics = Graphics.FromImage(newImg)
                graphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                graphic.DrawImage(tmpImg, 0, 0, newWidth, newHeight)
            End Using
            tmpImg.Dispose()

            ' The tracer is always given a BMP copy. s.ImgFile keeps the original path, which is
            ' checked for .svg below.
            ImgFile = IO.Path.Combine(autotraceDIR, "tmp.bmp")
            newImg.Save(ImgFile, ImageFormat.Bmp)
            newImg.Dispose()

            Dim centerline As String = String.Empty
            If chkCenterLine.Checked Then centerline = " -centerline"
            Dim preserveWidth As String = String.Empty
            If chkPreserveWidth.Checked Then preserveWidth = " -preserve-width"
            Dim backgroundColor As String = String.Empty
            ' Formats the picked colour as six hex digits without #. For example, R=255, G=0,
            ' B=128 gives FF0080.
            If chkBackgroundColor.Checked Then backgroundColor = " -background-color " & String.Format("{0:X2}{1:X2}{2:X2}", picBackgroundColor.BackColor.R, picBackgroundColor.BackColor.G, picBackgroundColor.BackColor.B)

            Dim myProcess As New Process
            myProcess.StartInfo.FileName = autotraceEXE
            ' Both paths are quoted so that spaces in them survive. Each numeric setting comes
            ' from a form control and is appended as text.
            myProcess.StartInfo.Arguments = """" & ImgFile & """ -output-file """ & SVGFile & """ -output-format svg" & _
                backgroundColor & _
                centerline & _
                " -color-count " & cntColorCount.Value & _
                " -corner-always-threshold " & cntCornerAlwaysThreshold.Value & _
                " -corner-surround " & cntCornerSurround.Value & _
                " -corner-threshold " & cntCornerThreshold.Value & _
                " -despeckle-level " & cntDespeckleLevel.Value & _
                " -despeckle-tightness " & cntDespeckleTightness.Value & _
                " -dpi " & cntDPI.Value & _
                " -error-threshold " & cntErrorThreshold.Value & _
                " -filter-iterations " & cntFilterIterations.Value & _
                " -line-reversion-threshold " & cntLineReversionThreshold.Value & _
                preserveWidth & _
                " -tangent-surround " & cntTangentSurround.Value & _
                " -width-weight-factor " & cntWidthWeightFactor.Value
            myProcess.StartInfo.WorkingDirectory = autotraceDIR
            myProcess.StartInfo.UseShellExecute = False
            myProcess.StartInfo.CreateNoWindow = True
            myProcess.EnableRaisingEvents = False
            ' Both shown callers pass tmpFile as SVGFile. Deleting it first means the FileExists
            ' check after the tracer exits only sees output from this run.
            If My.Computer.FileSystem.FileExists(tmpFile) Then
                My.Computer.FileSystem.DeleteFile(tmpFile)
            End If
            myProcess.Start()

            Dim statusText As String = "Creating"
            If s.Preview Then statusText = "Loading preview"

            Dim statusDots As String = Nothing
            ' Polls every 250 ms instead of blocking, so the status can animate. The dots cycle
            ' through "", ".", "..", "..." and reset when they reach four, making one cycle per
            ' second.
            While myProcess.HasExited = False
                threadCreateSVG.ReportProgress(0, statusText & statusDots)
                statusDots &= "."
                If statusDots.Length = 4 Then statusDots = Nothing
                Thread.Sleep(250)
            End While

            ' e.Result stays Nothing when the tracer wrote no file, so the completed handler skips
            ' LoadSVG and restores the controls.
            If My.Computer.FileSystem.FileExists(SVGFile) Then
                If Upload Then
                    Dim originalSVG As Boolean = False
                    ' True only when the source path itself ends in .svg; traced output from a
                    ' raster image gets the wrapping step during upload.
                    If IO.Path.GetExtension(s.ImgFile).ToLower = ".svg" Then
                        originalSVG = True
                    End If
                    Dim info As New UploadEmblemInfo
                    info.SVGFile = SVGFile
                    info.isOriginallySVG = originalSVG
                    ' Code 1 tells the ProgressChanged handler to start the upload on the UI
                    ' thread. The info object carries the SVG path and the isOriginallySVG flag.
                    threadCreateSVG.ReportProgress(1, info)
                End If
                e.Result = s
            End If

        Catch ex As Exception
            MsgBox("[CreateSVG] " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Code 1 starts the upload; any other code treats UserState as status text.
    ''' </summary>
    Private Sub threadCreateSVG_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles threadCreateSVG.ProgressChanged
        Select Case e.ProgressPercentage
            Case 1
                Dim info As UploadEmblemInfo = e.UserState
                UploadEmblem(info.SVGFile, info.isOriginallySVG)
            Case Else
                lblStatus.Text = e.UserState
        End Select
    End Sub
    ''' <summary>
    ''' LoadSVG shows the traced file for both preview and upload. It runs on the UI thread after
    ''' DoWork has finished, so the tracer output is complete by then.
    ''' </summary>
    Private Sub threadCreateSVG_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles threadCreateSVG.RunWorkerCompleted
        If e.Result IsNot Nothing Then
            Dim s As CreateSVG_Structure = e.Result
            LoadSVG(s.SVGFile)
            ' With a result, only the preview path calls ProcessDone here. The upload path restores
            ' the controls in threadUploadEmblem_RunWorkerCompleted.
            If s.Preview Then ProcessDone()
        Else
            ProcessDone()
        End If
    End Sub
    ''' <summary>
    ''' Shows an .svg file directly. Anything else is traced into tmpFile with Preview True and no
    ''' upload. When a trace is already running the request is dropped silently, because starting a
    ''' busy worker would throw.
    ''' </summary>
    Private Sub PreviewSVG()
        Try
            If txtImg.Text.Length = 0 Then Exit Sub

            If IO.Path.GetExtension(txtImg.Text).ToLower() = ".svg" Then
                LoadSVG(txtImg.Text)
            Else
                If Not threadCreateSVG.IsBusy Then
                    CreateSVG(txtImg.Text, tmpFile, False, True)
                End If
            End If
        Catch ex As Exception
            MsgBox("[PreviewSVG] " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        PreviewSVG()
    End Sub

    ''' <summary>
    ''' Warns when the file is larger than 943718 bytes and lets the user stop. Stopping calls
    ''' ProcessDone, because no upload worker will run to restore the controls.
    ''' </summary>
    Private Sub UploadEmblem(SVGFile As String, Optional isOriginallySVG As Boolean = False)
        Dim l As Long = New FileInfo(SVGFile).Length
        If l > 943718 Then
            Dim dr As MsgBoxResult = MsgBox("Warning:" & vbNewLine & "Uploading will probably fail because the emblem file size is too large." & vbNewLine & "You can avoid this problem by reducing the amount of colors or adjusting the settings for less detail." & vbNewLine & vbNewLine & "Continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If dr = MsgBoxResult.No Then
                ProcessDone()
                Exit Sub
            End If
        End If

        Dim info As New UploadEmblemInfo
        info.SVGFile = SVGFile
        info.isOriginallySVG = isOriginallySVG

        threadUploadEmblem.RunWorkerAsync(info)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It fetches a fresh hash and token, builds the form body with the
    ''' SVG as Base64, posts it with the account cookies, and reads the Status value from the reply.
    ''' e.Result is True only for status 200, and the completed handler checks for exactly that.
    ''' </summary>
    Private Sub threadUploadEmblem_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles threadUploadEmblem.DoWork
        Try
            ' Get emblem creation credentials
            Dim info As RockstarRequestInfo = getRockstarRequestInfo()
            Dim hash As String = info.hash
            Dim requestVerificationToken As String = info.RequestVerificationToken

            threadUploadEmblem.ReportProgress(0, "Uploading emblem")

            Dim request As HttpWebRequest = HttpWebRequest.Create("https://socialclub.rockstargames.com/emblems/save")
            request.Headers = headers
            request.Headers.Add("X-Requested-With", "XMLHttpRequest")
            ServicePointManager.Expect100Continue = False
            ' Uses the account session cookies stored in AccountCookie, not a fresh login.
            request.CookieContainer = AccountCookie
            request.KeepAlive = True
            ' With no time limit a large upload is not cut off, and a stalled server keeps the
            ' worker waiting.
            request.ReadWriteTimeout = Timeout.Infinite
            request.Timeout = Timeout.Infinite
            request.Method = "POST"
            request.UserAgent = strUserAgent
            request.Accept = "*/*"
            request.ContentType = "application/x-www-form-urlencoded; charset=UTF-8"
            request.Referer = "http://socialclub.rockstargames.com/emblems/new"

            Dim info2 As UploadEmblemInfo = e.Argument
            Dim SVGFile As String = info2.SVGFile
            Dim isOriginallySVG As Boolean = info2.isOriginallySVG

            Dim bSVGdata As Byte()
            If isOriginallySVG Then
                bSVGdata = My.Computer.FileSystem.ReadAllBytes(SVGFile)
            Else
                ' Traced output is rewrapped as a 512x512 SVG. The new header holds a rect with
                ' opacity 0, and after it comes everything from the first <path up to the last
                ' </svg>. The scaling step keeps the traced content within 512 pixels, so it fits
                ' this canvas. If the output has no <path, Substring throws and the catch reports
                ' it.
                Dim defaultBackgroundColor = "ececec"
                Dim tmpSVG As String = My.Computer.FileSystem.ReadAllText(SVGFile)
                bSVGdata = System.Text.ASCIIEncoding.ASCII.GetBytes("<svg xmlns=""http://www.w3.org/2000/svg"" width=""512"" height=""512"" version=""1.1"">" & _
                                                                    "<defs></defs>" & _
                                                                    "<rect stroke-width=""0"" opacity=""0"" stroke=""none"" fill=""#" & defaultBackgroundColor & """ ry=""0"" rx=""0"" height=""512"" width=""512"" y=""0"" x=""0""></rect>" & _
                                                                    tmpSVG.Substring(tmpSVG.IndexOf("<path"), tmpSVG.LastIndexOf("</svg>") - tmpSVG.IndexOf("<path")) & _
                                                                    "</svg>")
            End If

            ' The Base64 text is URL-encoded because + and / would otherwise be misread in a form
            ' body.
            Dim strBody As String = "crewId=0&emblemId=&parentId=&parentType=undefined&svgData=" & UrlEncode(Convert.ToBase64String(bSVGdata)) & "&layerData=&hash=" & hash & "&__RequestVerificationToken=" & UrlEncode(requestVerificationToken)
            request.ContentLength = strBody.Length
            Dim requestStream As Stream = request.GetRequestStream()
            Dim byteMessage As Byte() = System.Text.Encoding.UTF8.GetBytes(strBody)

            ' Write the bytes to the request
            requestStream.Write(byteMessage, 0, byteMessage.Length)
            request.Timeout = Timeout.Infinite
            Dim response As HttpWebResponse = request.GetResponse()

            Dim dataStream As Stream = response.GetResponseStream()

            If response.ContentEncoding.ToLower().Contains("gzip") Then
                dataStream = New GZipStream(dataStream, CompressionMode.Decompress)
            ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
                dataStream = New DeflateStream(dataStream, CompressionMode.Decompress)
            End If

            ' Open the stream using a StreamReader for easy access.
            Dim reader As New StreamReader(dataStream)
            Dim responseFromServer As String = reader.ReadToEnd()

            requestStream.Close()
            response.Close()
            reader.Close()

            ' The status is found by text, not by a JSON parser. It is the text after the first
            ' Status": up to the next comma or closing brace, converted to Integer. Text that does
            ' not convert throws and is reported by the catch.
            If responseFromServer.Contains("Status"":") Then
                ' Expecting something like:
                ' {"crewId":373672,"emblemId":5048372,"Status":200}
                Dim strStatus As String = Split(responseFromServer, "Status"":", 2)(1)
                ' For the expected reply, the text after Status": is "200}". Splitting on the
                ' comma or the brace leaves "200", which converts to 200.
                Dim Status As Integer = strStatus.Split(","c, "}"c)(0)
                Select Case Status
                    Case 0 ' Unauthorized
                        Dim dr = MsgBox("Error: Not authorized." & vbNewLine & "Would you like to change your login credentials?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo)
                        If dr = MsgBoxResult.Yes Then
                            ' Code 1 makes the UI thread show the login dialog, because the worker
                            ' thread must not open forms.
                            threadUploadEmblem.ReportProgress(1)
                        End If
                    Case 200
                        e.Result = True
                    Case 400
                        MsgBox("Error: There was a problem saving the emblem." & vbNewLine & vbNewLine & "This can result from having too many emblems saved (delete one) or image size is too large (use less colors/smaller resolution).", MsgBoxStyle.Critical)
                    Case Else
                        MsgBox("Error: Unexpected response:" & vbNewLine & responseFromServer, MsgBoxStyle.Critical)
                End Select
            Else
                If responseFromServer.Length = 0 Then
                    MsgBox("Error: Didn't receive response", MsgBoxStyle.Critical)
                Else
                    MsgBox("Error: Received invalid response", MsgBoxStyle.Critical)
                End If
            End If
        Catch ex As Exception
            MsgBox("[threadUploadEmblem] " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub threadUploadEmblem_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles threadUploadEmblem.ProgressChanged
        Select Case e.ProgressPercentage
            Case 1
                ShowLoginDialog()
            Case Else
                lblStatus.Text = e.UserState
        End Select
    End Sub
    ''' <summary>
    ''' Runs whenever the upload ends, successful or not, so the progress bar and controls are
    ''' always restored here. Only a True result refreshes the emblem list and shows the success
    ''' message.
    ''' </summary>
    Private Sub threadUploadEmblem_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles threadUploadEmblem.RunWorkerCompleted
        StopProgressBar()
        If e.Result IsNot Nothing Then
            If e.Result = True Then
                ' Upload is successful
                RefreshEmblems()
                lblStatus.Text = ""
                MsgBox("Successfully created emblem", MsgBoxStyle.Information)
            End If
        End If
        EnableControls()
    End Sub


    Private Sub btnRefreshEmblems_Click(sender As Object, e As EventArgs) Handles btnRefreshEmblems.Click
        RefreshEmblems()
    End Sub
    ''' <summary>
    ''' Emptying all three collections restarts the image and item indexes at 0, which the refresh
    ''' worker's index counter assumes.
    ''' </summary>
    Private Sub ClearEmblems()
        Crews.Clear()
        ImgEmblem.Images.Clear()
        lstEmblems.Clear()
    End Sub
    ''' <summary>
    ''' Disables the credential, refresh and create buttons and clears the old lists before the
    ''' worker starts. Only btnCredentials is re-enabled directly in the completed handler.
    ''' </summary>
    Private Sub RefreshEmblems()
        btnCredentials.Enabled = False
        btnRefreshEmblems.Enabled = False
        btnCreate.Enabled = False
        ClearEmblems()

        ' Setting LargeImageList makes each item's ImageIndex point into ImgEmblem.
        lstEmblems.LargeImageList = ImgEmblem
        threadRefreshEmblems.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Downloads the crews page and then the new-emblem page, and sends each crew and emblem to the
    ''' UI thread with codes 1 and 2. There is no Try here: a failed request ends the worker with
    ''' e.Error set, and the completed handler still runs because it does not check e.Error.
    ''' </summary>
    Private Sub threadRefreshEmblems_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles threadRefreshEmblems.DoWork
        threadRefreshEmblems.ReportProgress(0, "Refreshing crews...")
        '#### Start refresh crews
        Dim request As HttpWebRequest = HttpWebRequest.Create("https://socialclub.rockstargames.com/crews")
        request.Headers = headers
        ServicePointManager.Expect100Continue = False
        request.CookieContainer = AccountCookie
        request.AllowAutoRedirect = False
        request.KeepAlive = True
        request.ReadWriteTimeout = intTimeout
        request.Timeout = intTimeout
        request.Method = "GET"
        request.UserAgent = strUserAgent
        request.Accept = "text/html,application/xhtml+xml,application/xml;q=0.9,*/*;q=0.8"
        request.Referer = "http://socialclub.rockstargames.com/"
        request.Timeout = intTimeout

        Dim response As HttpWebResponse = request.GetResponse()
        Dim dataStream As Stream = response.GetResponseStream()

        If response.ContentEncoding.ToLower().Contains("gzip") Then
            dataStream = New GZipStream(dataStream, CompressionMode.Decompress)
        ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
            dataStream = New DeflateStream(dataStream, CompressionMode.Decompress)
        End If

        ' Open the stream using a StreamReader for easy access.
        Dim reader As New StreamReader(dataStream)
        Dim responseFromServer As String = reader.ReadToEnd()

        response.Close()
        reader.Close()
        dataStream.Close()

        ' The crew data is JSON embedded in a page script. It is taken from after "data: " inside
        ' the SCSettings block up to the first "};". For example, data: {"crews":[]}}; yields
        ' {"crews":[]}.
        If responseFromServer.Contains("SCSettings = {") And responseFromServer.Contains("data: ") Then

            Dim tmpArr() As String = Split(responseFromServer, "SCSettings = {", 2)
            Dim strContent As String = tmpArr(1)
            tmpArr = Split(strContent, "data: ", 2)
            strContent = tmpArr(1)
            tmpArr = Split(strContent, "};", 2)
            strContent = tmpArr(0)

            Dim json As RockstarSocialClub.RootObject
            json = JsonConvert.DeserializeObject(Of RockstarSocialClub.RootObject)(strContent)

            ' A page without a crews array adds no crews and causes no error.
            If Not json.crews Is Nothing Then
                For Each data As RockstarSocialClub.Crew In json.crews
                    threadRefreshEmblems.ReportProgress(1, data)
                Next
            End If
        End If

        '#### End refresh crews

        threadRefreshEmblems.ReportProgress(0, "Refreshing emblems...")
        '##### Start refresh emblems

        request = HttpWebRequest.Create("https://socialclub.rockstargames.com/emblems/new")
        request.Headers = headers
        ServicePointManager.Expect100Continue = False
        request.CookieContainer = AccountCookie
        request.AllowAutoRedirect = False
        request.KeepAlive = True
        request.ReadWriteTimeout = intTimeout
        request.Timeout = intTimeout
        request.Method = "GET"
        request.UserAgent = strUserAgent
        request.Accept = "text/html, application/xhtml+xml, */*"
        request.ContentType = "application/x-www-form-urlencoded"
        request.Referer = "http://socialclub.rockstargames.com/"
        request.Timeout = intTimeout

        response = request.GetResponse()
        dataStream = response.GetResponseStream()

        If response.ContentEncoding.ToLower().Contains("gzip") Then
            dataStream = New GZipStream(dataStream, CompressionMode.Decompress)
        ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
            dataStream = New DeflateStream(dataStream, CompressionMode.Decompress)
        End If

        ' Open the stream using a StreamReader for easy access.
        reader = New StreamReader(dataStream)
        responseFromServer = reader.ReadToEnd()

        response.Close()
        reader.Close()
        dataStream.Close()


        Dim index As Integer = 0
        If responseFromServer.Contains("class=""emblem"">") Then
            ' Each piece after an emblem marker is used only if it has an edit link and a complete
            ' SVG. index counts accepted pieces only, so it matches the position at which the UI
            ' thread adds the item.
            For Each strEmblem As String In Split(responseFromServer, "class=""emblem"">")
                If strEmblem.Contains("/emblems/edit/") And strEmblem.Contains("<svg") And strEmblem.Contains("</svg>") Then
                    Dim tmpArr() As String = Split(strEmblem, "/emblems/edit/")
                    Dim strDetails As String = tmpArr(1)
                    ' The ID is the text after /emblems/edit/ up to the next quote. For example,
                    ' /emblems/edit/123" gives 123.
                    Dim emblemId As String = strDetails.Split("""")(0)
                    ' Takes the text from the first <svg to the last </svg> and then adds the
                    ' closing tag back, because the substring stops just before it.
                    Dim strSVG As String = strEmblem.Substring(strEmblem.IndexOf("<svg"), strEmblem.LastIndexOf("</svg>") - strEmblem.IndexOf("<svg")) & "</svg>"
                    ' The markup is stored as UTF-16 bytes. Those bytes are parsed here and also
                    ' kept in the item's Tag.
                    Dim bSVGdata() As Byte = System.Text.Encoding.Unicode.GetBytes(strSVG)

                    Dim svgDoc As SvgDocument = SvgDocument.Open(Of SvgDocument)(New IO.MemoryStream(bSVGdata))
                    Dim info As New RefreshEmblemInfo
                    ' The SVG is rendered to a bitmap on the worker thread, so the UI thread only
                    ' has to add the image.
                    info.img = svgDoc.Draw()
                    info.index = index
                    info.emblemId = emblemId
                    info.bSVGdata = bSVGdata
                    threadRefreshEmblems.ReportProgress(2, info)
                    index += 1
                End If
            Next
        End If
        '##### End refresh emblems
    End Sub
    ''' <summary>
    ''' Code 0 is status text, 1 is a crew and 2 is an emblem. Handlers run in the order reported,
    ''' so the image added for an emblem is at the same position as info.index.
    ''' </summary>
    Private Sub threadRefreshEmblems_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles threadRefreshEmblems.ProgressChanged
        Select Case e.ProgressPercentage
            Case 0
                lblStatus.Text = e.UserState.ToString()
            Case 1
                ' Add to crews
                Dim crew As RockstarSocialClub.Crew = e.UserState
                Crews.Add(crew)
                lblStatus.Text = "Processing crew: " & crew.CrewName
            Case 2
                ' Add emblem
                Dim info As RefreshEmblemInfo = e.UserState
                ImgEmblem.Images.Add(info.img)
                lstEmblems.Items.Add("")
                ' Addressing the new item by info.index works only because the list was cleared
                ' before the refresh and each emblem adds exactly one image and one item.
                lstEmblems.Items(info.index).ImageIndex = info.index
                ' The emblem ID is stored as the item's Name, so an item can be looked up by ID as
                ' its key. The UTF-16 SVG bytes go in Tag.
                lstEmblems.Items(info.index).Name = info.emblemId
                lstEmblems.Items(info.index).Tag = info.bSVGdata
        End Select
    End Sub
    Private Sub threadRefreshEmblems_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles threadRefreshEmblems.RunWorkerCompleted
        lblStatus.Text = "Idle"
        isLoggedIn()
        btnCredentials.Enabled = True
        VerifyImg(False)
    End Sub

    ''' <summary>
    ''' Clears every selection when the list loses focus, so no emblem stays selected after the user
    ''' moves to another control.
    ''' </summary>
    Private Sub lstEmblems_LostFocus(sender As Object, e As EventArgs) Handles lstEmblems.LostFocus
        For Each itm As ListViewItem In lstEmblems.Items
            itm.Selected = False
        Next
    End Sub

End Class
