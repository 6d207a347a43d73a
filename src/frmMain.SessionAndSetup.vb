' Unpacks a command-line tracing tool and its support files from embedded resources onto disk, and
' sets a Windows 98 compatibility layer for that executable in the current user's registry. It
' also downloads a remote image to a temporary file and renders an SVG file into the preview box.
' Sign-in state lives in the shared AccountCookie container. Login fills it, isLoggedIn looks in
' it for an authentication cookie and switches the emblem-refresh button to match, SignOut drops
' it, and getRockstarRequestInfo sends it to fetch form tokens. DisableControls and EnableControls
' bracket long work, and ProcessDone resets status, progress bar and controls afterwards.
Imports System.IO
Imports System.Net

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the address has a known image extension and the download either finishes
    ''' or is skipped because the SVG worker is busy. Returns False for any other extension and for
    ''' any exception along the way.
    ''' </summary>
    Private Function isHTTPImageFile(url As String) As Boolean
        Try
            ' The extension is taken from the raw address, so a query string stays attached.
            ' "pic.png?x=1" gives ".png?x=1", which fails the check below.
            Dim extension As String = Path.GetExtension(url).ToLower()
            ' The comparison is case-insensitive only because of the ToLower above. "IMG.PNG"
            ' passes, and the saved file still keeps the original ".PNG" casing.
            If Not extension = ".bmp" And
               Not extension = ".gif" And
               Not extension = ".jpg" And
               Not extension = ".jpeg" And
               Not extension = ".png" Then
                Return False
            End If

            ' The request goes to the address in the txtImg box; the url parameter is used only
            ' for the extension check and the temporary file name.
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(txtImg.Text), HttpWebRequest)
            request.Headers = headers
            ' This is a process-wide setting, so it also affects every other request the program
            ' makes after this point.
            ServicePointManager.Expect100Continue = False
            ' With redirects turned off, a 3xx reply comes back as a normal response and its body
            ' is written to the file. Error statuses make GetResponse throw, which the Catch turns
            ' into False.
            request.AllowAutoRedirect = False
            request.KeepAlive = True
            ' Both timeouts share intTimeout: one limits connecting and getting the response, the
            ' other limits each stream read while copying the body.
            request.ReadWriteTimeout = intTimeout
            request.Timeout = intTimeout
            request.Method = "GET"
            request.UserAgent = strUserAgent
            request.Accept = "text/html, application/xhtml+xml, */*"
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim responseStream As Stream = response.GetResponseStream()
            ' The body is decompressed by hand whenever the Content-Encoding header names gzip or
            ' deflate. Otherwise the raw stream is copied unchanged.
            If response.ContentEncoding.ToLower().Contains("gzip") Then
                responseStream = New System.IO.Compression.GZipStream(responseStream, System.IO.Compression.CompressionMode.Decompress)
            ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
                responseStream = New System.IO.Compression.DeflateStream(responseStream, System.IO.Compression.CompressionMode.Decompress)
            End If
            ' If the SVG worker is running, the response is closed without downloading, and the
            ' method still reports True. This avoids overwriting the temporary file the worker may
            ' be reading.
            If threadCreateSVG.IsBusy Then
                response.Close()
                Return True
            End If
            ' The body is copied in 1024-byte chunks until Read returns 0. For example, a
            ' 2500-byte body takes three reads (1024, 1024, 452) and then a fourth read that
            ' returns 0.
            Dim bufferSize As Integer = 1024
            Dim buffer(bufferSize - 1) As Byte
            Dim bytesRead As Integer = 0
            ' The download always goes to the same name in autotraceDIR, for example
            ' "tmp_download.jpg". File.Create truncates any earlier download with that extension.
            Using fileStream As FileStream = File.Create(autotraceDIR & "\tmp_download" & Path.GetExtension(url))
                bytesRead = responseStream.Read(buffer, 0, bufferSize)
                While bytesRead <> 0
                    fileStream.Write(buffer, 0, bytesRead)
                    bytesRead = responseStream.Read(buffer, 0, bufferSize)
                End While
            End Using
            response.Close()
            responseStream.Close()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The filter lists SVG first, so that type is selected when the dialog opens; "All files"
        ' lets the user pick any name.
        Dim sfdSavePicture As New SaveFileDialog()
        sfdSavePicture.Filter = "Scalable Vector Graphics(*.SVG)|*.svg|All files (*.*)|*.*"

        If sfdSavePicture.ShowDialog() = DialogResult.OK Then
            ' CreateSVG runs only on OK. Cancelling the dialog leaves everything as it was.
            CreateSVG(txtImg.Text, sfdSavePicture.FileName, False, True)
        End If
        sfdSavePicture = Nothing
    End Sub

    Private Sub btnCredentials_Click(sender As Object, e As EventArgs) Handles btnCredentials.Click
        ShowLoginDialog()
    End Sub

    Private Sub picSocialClubLogo_MouseClick(sender As Object, e As MouseEventArgs) Handles picSocialClubLogo.MouseClick
        If e.Button = MouseButtons.Left Then
            ' Only a left click opens the web page in the default browser; other mouse buttons are
            ' ignored.
            Process.Start("http://socialclub.rockstargames.com/crews")
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Locks every input group and action button so settings can't change while a job runs.
    ''' EnableControls undoes this.
    ''' </summary>
    Public Sub DisableControls()
        grpSelectImage.Enabled = False
        grpSettings.Enabled = False
        grpBackgroundColor.Enabled = False
        btnCredentials.Enabled = False
        btnPreview.Enabled = False
        btnSave.Enabled = False
        btnCreate.Enabled = False
    End Sub

    ''' <summary>
    ''' Restores the controls that DisableControls turned off, except that the create button comes
    ''' back only when a session cookie is present.
    ''' </summary>
    Public Sub EnableControls()
        grpSelectImage.Enabled = True
        grpSettings.Enabled = True
        grpBackgroundColor.Enabled = True
        btnCredentials.Enabled = True
        btnPreview.Enabled = True
        btnSave.Enabled = True
        ' isLoggedIn also enables or disables the emblem-refresh button as a side effect, so this
        ' call updates that button too.
        If isLoggedIn() Then
            btnCreate.Enabled = True
        Else
            btnCreate.Enabled = False
        End If
    End Sub

    Private Sub StartProgressBar()
        ' Marquee style shows indefinite activity; StopProgressBar restores blocks and resets the
        ' value to 0.
        progBar.Style = ProgressBarStyle.Marquee
    End Sub

    Private Sub StopProgressBar()
        progBar.Style = ProgressBarStyle.Blocks
        progBar.Value = 0
    End Sub

    Private Sub ShowLoginDialog()
        frmLogin.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes a byte array to Location only if no file exists there yet. An existing file is never
    ''' replaced, even if its contents differ from the resource.
    ''' </summary>
    Private Sub ResourceSave(ByVal Resource() As Byte, ByVal Location As String)
        If FileIO.FileSystem.FileExists(Location) Then
            Exit Sub
        End If
        ' Creates the target folder on demand, so a fresh autotraceDIR needs no earlier setup. An
        ' empty Resource array still produces a zero-length file.
        If Not FileIO.FileSystem.DirectoryExists(Path.GetDirectoryName(Location)) Then
            FileIO.FileSystem.CreateDirectory(Path.GetDirectoryName(Location))
        End If
        Dim stream As New FileStream(Location, FileMode.Create)
        stream.Write(Resource, 0, Resource.Length)
        stream.Close()
    End Sub
    ''' <summary>
    ''' Extracts every file the tracing tool needs into autotraceDIR, one resource per file name.
    ''' Files already on disk are skipped, so repeated calls write only what is missing.
    ''' </summary>
    Private Sub DeployDependencies()
        ResourceSave(My.Resources.AUTHORS, autotraceDIR & "\AUTHORS")
        ResourceSave(My.Resources.autotrace, autotraceDIR & "\autotrace.exe")
        ResourceSave(My.Resources.COPYING, autotraceDIR & "\COPYING")
        ResourceSave(My.Resources.COPYING1, autotraceDIR & "\COPYING.LIB")
        ResourceSave(My.Resources.CORE_RL_hdf_, autotraceDIR & "\CORE_RL_hdf_.dll")
        ResourceSave(My.Resources.CORE_RL_lcms_, autotraceDIR & "\CORE_RL_lcms_.dll")
        ResourceSave(My.Resources.CORE_RL_magick_, autotraceDIR & "\CORE_RL_magick_.dll")
        ResourceSave(My.Resources.CORE_RL_ttf_, autotraceDIR & "\CORE_RL_ttf_.dll")
        ResourceSave(My.Resources.CORE_RL_xlib_, autotraceDIR & "\CORE_RL_xlib_.dll")
        ResourceSave(My.Resources.delegates, autotraceDIR & "\delegates.mgk")
        ResourceSave(My.Resources.fonts, autotraceDIR & "\fonts.mgk")
        ResourceSave(My.Resources.IM_MOD_RL_8bim_, autotraceDIR & "\IM_MOD_RL_8bim_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_art_, autotraceDIR & "\IM_MOD_RL_art_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_avi_, autotraceDIR & "\IM_MOD_RL_avi_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_avs_, autotraceDIR & "\IM_MOD_RL_avs_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_bmp_, autotraceDIR & "\IM_MOD_RL_bmp_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_cmyk_, autotraceDIR & "\IM_MOD_RL_cmyk_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_cut_, autotraceDIR & "\IM_MOD_RL_cut_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_dcm_, autotraceDIR & "\IM_MOD_RL_dcm_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_dps_, autotraceDIR & "\IM_MOD_RL_dps_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_dpx_, autotraceDIR & "\IM_MOD_RL_dpx_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_ept_, autotraceDIR & "\IM_MOD_RL_ept_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_fax_, autotraceDIR & "\IM_MOD_RL_fax_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_fits_, autotraceDIR & "\IM_MOD_RL_fits_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_fpx_, autotraceDIR & "\IM_MOD_RL_fpx_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_gif_, autotraceDIR & "\IM_MOD_RL_gif_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_gradient_, autotraceDIR & "\IM_MOD_RL_gradient_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_gray_, autotraceDIR & "\IM_MOD_RL_gray_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_hdf_, autotraceDIR & "\IM_MOD_RL_hdf_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_histogram_, autotraceDIR & "\IM_MOD_RL_histogram_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_html_, autotraceDIR & "\IM_MOD_RL_html_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_icm_, autotraceDIR & "\IM_MOD_RL_icm_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_icon_, autotraceDIR & "\IM_MOD_RL_icon_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_iptc_, autotraceDIR & "\IM_MOD_RL_iptc_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_jbig_, autotraceDIR & "\IM_MOD_RL_jbig_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_jpeg_, autotraceDIR & "\IM_MOD_RL_jpeg_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_label_, autotraceDIR & "\IM_MOD_RL_label_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_logo_, autotraceDIR & "\IM_MOD_RL_logo_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_map_, autotraceDIR & "\IM_MOD_RL_map_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_matte_, autotraceDIR & "\IM_MOD_RL_matte_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_miff_, autotraceDIR & "\IM_MOD_RL_miff_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_mono_, autotraceDIR & "\IM_MOD_RL_mono_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_mpc_, autotraceDIR & "\IM_MOD_RL_mpc_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_mtv_, autotraceDIR & "\IM_MOD_RL_mtv_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_mvg_, autotraceDIR & "\IM_MOD_RL_mvg_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_null_, autotraceDIR & "\IM_MOD_RL_null_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pcd_, autotraceDIR & "\IM_MOD_RL_pcd_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pcl_, autotraceDIR & "\IM_MOD_RL_pcl_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pcx_, autotraceDIR & "\IM_MOD_RL_pcx_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pdb_, autotraceDIR & "\IM_MOD_RL_pdb_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pdf_, autotraceDIR & "\IM_MOD_RL_pdf_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pict_, autotraceDIR & "\IM_MOD_RL_pict_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pix_, autotraceDIR & "\IM_MOD_RL_pix_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_plasma_, autotraceDIR & "\IM_MOD_RL_plasma_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_png_, autotraceDIR & "\IM_MOD_RL_png_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pnm_, autotraceDIR & "\IM_MOD_RL_pnm_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_preview_, autotraceDIR & "\IM_MOD_RL_preview_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_ps_, autotraceDIR & "\IM_MOD_RL_ps_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_ps2_, autotraceDIR & "\IM_MOD_RL_ps2_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_ps3_, autotraceDIR & "\IM_MOD_RL_ps3_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_psd_, autotraceDIR & "\IM_MOD_RL_psd_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_pwp_, autotraceDIR & "\IM_MOD_RL_pwp_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_rgb_, autotraceDIR & "\IM_MOD_RL_rgb_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_rla_, autotraceDIR & "\IM_MOD_RL_rla_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_rle_, autotraceDIR & "\IM_MOD_RL_rle_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_sct_, autotraceDIR & "\IM_MOD_RL_sct_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_sfw_, autotraceDIR & "\IM_MOD_RL_sfw_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_sgi_, autotraceDIR & "\IM_MOD_RL_sgi_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_stegano_, autotraceDIR & "\IM_MOD_RL_stegano_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_sun_, autotraceDIR & "\IM_MOD_RL_sun_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_svg_, autotraceDIR & "\IM_MOD_RL_svg_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_tga_, autotraceDIR & "\IM_MOD_RL_tga_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_tiff_, autotraceDIR & "\IM_MOD_RL_tiff_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_tile_, autotraceDIR & "\IM_MOD_RL_tile_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_tim_, autotraceDIR & "\IM_MOD_RL_tim_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_ttf_, autotraceDIR & "\IM_MOD_RL_ttf_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_txt_, autotraceDIR & "\IM_MOD_RL_txt_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_uil_, autotraceDIR & "\IM_MOD_RL_uil_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_url_, autotraceDIR & "\IM_MOD_RL_url_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_uyvy_, autotraceDIR & "\IM_MOD_RL_uyvy_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_vicar_, autotraceDIR & "\IM_MOD_RL_vicar_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_vid_, autotraceDIR & "\IM_MOD_RL_vid_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_viff_, autotraceDIR & "\IM_MOD_RL_viff_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_wbmp_, autotraceDIR & "\IM_MOD_RL_wbmp_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_wmf_, autotraceDIR & "\IM_MOD_RL_wmf_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_wpg_, autotraceDIR & "\IM_MOD_RL_wpg_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_x_, autotraceDIR & "\IM_MOD_RL_x_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_xbm_, autotraceDIR & "\IM_MOD_RL_xbm_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_xc_, autotraceDIR & "\IM_MOD_RL_xc_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_xpm_, autotraceDIR & "\IM_MOD_RL_xpm_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_xwd_, autotraceDIR & "\IM_MOD_RL_xwd_.dll")
        ResourceSave(My.Resources.IM_MOD_RL_yuv_, autotraceDIR & "\IM_MOD_RL_yuv_.dll")
        ResourceSave(My.Resources.LIBR_RL_BZLIB_, autotraceDIR & "\LIBR_RL_BZLIB_.dll")
        ResourceSave(My.Resources.LIBR_RL_FPX_, autotraceDIR & "\LIBR_RL_FPX_.dll")
        ResourceSave(My.Resources.LIBR_RL_FPXjpeg_, autotraceDIR & "\LIBR_RL_FPXjpeg_.dll")
        ResourceSave(My.Resources.LIBR_RL_JBIG_, autotraceDIR & "\LIBR_RL_JBIG_.dll")
        ResourceSave(My.Resources.LIBR_RL_JPEG_, autotraceDIR & "\LIBR_RL_JPEG_.dll")
        ResourceSave(My.Resources.LIBR_RL_PNG_, autotraceDIR & "\LIBR_RL_PNG_.dll")
        ResourceSave(My.Resources.LIBR_RL_TIFF_, autotraceDIR & "\LIBR_RL_TIFF_.dll")
        ResourceSave(My.Resources.LIBR_RL_ZLIB_, autotraceDIR & "\LIBR_RL_ZLIB_.dll")
        ResourceSave(My.Resources.magic, autotraceDIR & "\magic.mgk")
        ResourceSave(My.Resources.modules, autotraceDIR & "\modules.mgk")
        ResourceSave(My.Resources.msvcp70, autotraceDIR & "\msvcp70.dll")
        ResourceSave(My.Resources.msvcr70, autotraceDIR & "\msvcr70.dll")
        ResourceSave(My.Resources.pstoedit, autotraceDIR & "\pstoedit.dll")
        ResourceSave(My.Resources.README, autotraceDIR & "\README")
        ResourceSave(My.Resources.stddrivers, autotraceDIR & "\stddrivers.dll")
        ResourceSave(My.Resources.THANKS, autotraceDIR & "\THANKS")
    End Sub

    ''' <summary>
    ''' Adds a value under the current user's AppCompatFlags\Layers key, named by the autotraceEXE
    ''' path with the data "WIN98". Windows reads this to start that executable in Windows 98
    ''' compatibility mode.
    ''' </summary>
    Private Sub SetCompatibility()
        Try
            Dim win7Reg As Microsoft.Win32.RegistryKey
            ' The registry view is matched to the operating system's bitness, so 32-bit and 64-bit
            ' systems both end up in their native view of HKCU.
            If Not Environment.Is64BitOperatingSystem Then
                win7Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers", True)
                ' If Layers is missing, the parent key is opened with write access, Layers is
                ' created, and then Layers is reopened. If AppCompatFlags itself is missing, the
                ' OpenSubKey call returns Nothing and the next line throws, which leads to the
                ' message below.
                If win7Reg Is Nothing Then
                    win7Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags", True)
                    win7Reg.CreateSubKey("Layers")
                    win7Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers", True)
                End If
            Else
                win7Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64).OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers", True)
                If win7Reg Is Nothing Then
                    win7Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64).OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags", True)
                    win7Reg.CreateSubKey("Layers")
                    win7Reg = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64).OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers", True)
                End If
            End If

            ' Setting the value again just overwrites the same entry, so calling this on every
            ' start is harmless.
            win7Reg.SetValue(autotraceEXE, "WIN98")
        Catch ex As Exception
            ' Any failure, including denied write access and missing keys, ends here. The message
            ' names this program's own executable and explains how to set the mode by hand.
            MsgBox("Failed setting compatibility mode for autotrace.exe." & vbCrLf & vbCrLf & "Either run '" & IO.Path.GetFileName(Diagnostics.Process.GetCurrentProcess().MainModule.FileName) & "' as Administrator (Right-Click->Run as Administrator) or manually set Compatibility mode to Windows 98 for " & autotraceEXE & " (Right-Click->Properties->Compatibility)")
        End Try
    End Sub

    Private Sub LoadSVG(ByVal SVGFile As String)
        ' Parses the SVG file and rasterizes it into a bitmap for the preview box. A missing or
        ' invalid file throws to the caller, because nothing here catches it.
        Dim dcSVGDoc As Svg.SvgDocument = Svg.SvgDocument.Open(SVGFile)
        picPreview.Image = dcSVGDoc.Draw()
    End Sub
    ''' <summary>
    ''' Shared end-of-job cleanup: empties the status text, stops the marquee, and re-enables the
    ''' controls. The create button depends on the sign-in state.
    ''' </summary>
    Private Sub ProcessDone()
        lblStatus.Text = ""
        StopProgressBar()
        EnableControls()
    End Sub

    Public Function Login(ByVal Username As String, ByVal Password As String) As Boolean
        ' Success is judged by whether the returned cookies contain the authentication cookie, not
        ' by getSocialClubCookie returning normally.
        AccountCookie = getSocialClubCookie(Username, Password)
        If isLoggedIn() Then
            lblLoggedInUser.Text = Username
            ' Emblems are loaded only after a sign-in is confirmed. A failed attempt clears the
            ' user label and the emblem list instead.
            RefreshEmblems()

            Return True
        Else
            lblLoggedInUser.Text = ""
            ClearEmblems()
            Return False
        End If

    End Function

    Public Function isLoggedIn() As Boolean
        ' No container means no session, so this returns False without touching any buttons.
        If AccountCookie Is Nothing Then
            Return False
        End If

        ' Looks up the cookie named "AuthenticateCookie" among those the container would send to
        ' the sign-in address. Its presence alone counts as signed in; its expiry isn't checked
        ' here.
        If Not AccountCookie.GetCookies(New Uri("https://socialclub.rockstargames.com/profile/signin"))("AuthenticateCookie") Is Nothing Then
            ' The refresh button is re-enabled only while its worker is idle, so a refresh already
            ' running can't be started twice.
            If Not threadRefreshEmblems.IsBusy Then
                btnRefreshEmblems.Enabled = True
            End If
            Return True
        End If
        btnRefreshEmblems.Enabled = False
        Return False
    End Function

    Public Sub SignOut()
        ' Sends the current cookies to the sign-in page once and ignores the reply, then discards
        ' the local session.
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create("https://socialclub.rockstargames.com/profile/signin"), HttpWebRequest)
        request.Headers = headers
        ServicePointManager.Expect100Continue = False
        request.AllowAutoRedirect = False
        request.Method = "GET"
        request.UserAgent = strUserAgent
        request.Accept = "text/html, application/xhtml+xml, */*"
        request.CookieContainer = AccountCookie
        ' If this request throws, the exception reaches the caller before AccountCookie is
        ' cleared, so the session stays in place.
        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        response.Close()
        ' After this, isLoggedIn returns False until Login runs again. The create and refresh
        ' buttons are turned off here directly.
        AccountCookie = Nothing
        btnRefreshEmblems.Enabled = False
        btnCreate.Enabled = False
        ClearEmblems()
    End Sub

    ''' <summary>
    ''' Fetches the new-emblem page with the session cookies and pulls two form values out of its
    ''' HTML: the request verification token and the "hash" field.
    ''' </summary>
    Private Function getRockstarRequestInfo() As RockstarRequestInfo
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create("https://socialclub.rockstargames.com/emblems/new"), HttpWebRequest)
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
        ' The request is sent as if coming from the site's home page, with redirects off, so a
        ' signed-out session gets the redirect reply itself instead of the target page.
        request.Referer = "https://socialclub.rockstargames.com/"

        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)

        Dim responseStream As Stream = response.GetResponseStream()

        ' Same manual decompression as the image download. Any other encoding is read as plain
        ' text.
        If response.ContentEncoding.ToLower().Contains("gzip") Then
            responseStream = New System.IO.Compression.GZipStream(responseStream, System.IO.Compression.CompressionMode.Decompress)
        ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
            responseStream = New System.IO.Compression.DeflateStream(responseStream, System.IO.Compression.CompressionMode.Decompress)
        End If

        ' The whole page is read into memory before the response and streams are closed, because
        ' the two values are searched in the complete text.
        Dim responseReader As New StreamReader(responseStream)
        Dim pageData As String = responseReader.ReadToEnd()

        response.Close()
        responseReader.Close()
        responseStream.Close()

        ' getNameValue searches the page text for each field by name. What it returns when a field
        ' is absent decides what the caller receives in the result.
        Dim hash As String = getNameValue(pageData, "hash")
        Dim thisObj As RockstarRequestInfo
        thisObj.RequestVerificationToken = getNameValue(pageData, "__RequestVerificationToken")
        thisObj.hash = hash
        Return thisObj
    End Function
End Class
