' Previews emblems from the emblem list, sends the Social Club requests that publish, activate and
' delete an emblem, and handles the form's tracing settings, background-color inputs and preset
' saving. Emblem actions use a selected list item: its Name holds the emblem id and its Tag holds
' the SVG bytes. The crew sub-menu items carry the crew id in their Name. The three requests
' follow one pattern: a form-encoded POST with the shared headers, the account cookies and a
' verification token from getRockstarRequestInfo, then a response read through gzip or deflate
' when the server marks it, and a message box or list refresh. Setting changes call PreviewSVG
' when auto-preview is checked, and the auto-preview flag and presets are written to the INI file
' through ini.SetINIString.
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Partial Public Class frmMain
    Private Sub lstEmblems_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstEmblems.MouseClick
        ' A right click opens the emblem menu at most once, and only if at least one item is
        ' selected; with nothing selected the menu stays closed.
        If e.Button = Windows.Forms.MouseButtons.Right Then ' User right-clicks emblem list
            For Each li As ListViewItem In lstEmblems.Items
                If li.Selected Then
                    MenuEmblem.Show(Cursor.Position)
                    Exit For
                End If
            Next
        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left click renders each selected item's SVG into picPreview and then deselects it.
            ' If several items are selected, the last one rendered stays in the preview.
            For Each li As ListViewItem In lstEmblems.Items
                If li.Selected Then
                    ' The Tag must hold the raw SVG bytes; a Tag of any other type makes CType
                    ' throw here.
                    Dim bytSVG As Byte() = CType(lstEmblems.Items.Item(li.Index).Tag, Byte())
                    Dim svgPreview As Svg.SvgDocument = Svg.SvgDocument.Open(Of Svg.SvgDocument)(New MemoryStream(bytSVG))
                    picPreview.Image = svgPreview.Draw

                    li.Selected = False
                End If
            Next
        End If
    End Sub
    Private Sub MenuEmblem_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles MenuEmblem.Opening
        ' While the refresh worker is busy the menu is cancelled, so it never shows sub-menus
        ' built from a crew list that is still being reloaded.
        If threadRefreshEmblems.IsBusy Then e.Cancel = True : Exit Sub

        ' Reset activate/publish sub-menus before reloading crews
        For Each mm As ToolStripMenuItem In MenuEmblem.Items
            If mm.Name = "mnuPublish" Or mm.Name = "mnuActivate" Then
                ' The sub-menus are rebuilt on every opening. Clearing first keeps crews from
                ' being added twice and drops crews that are no longer in Crews.
                mm.DropDownItems.Clear()

                ' Populate publish/activate sub-menus with crew names
                For Each crew In Crews
                    Dim sub_mnu As New ToolStripMenuItem()
                    ' The crew id is stored as the item's Name, and the click handlers read it
                    ' back from the sender as the crewId form field.
                    sub_mnu.Name = CStr(crew.CrewId)
                    sub_mnu.Text = crew.CrewName
                    mm.DropDownItems.Add(sub_mnu)

                    Select Case mm.Name
                        Case "mnuPublish"
                            AddHandler sub_mnu.Click, AddressOf mnuPublishEmblem_Click
                        Case "mnuActivate"
                            AddHandler sub_mnu.Click, AddressOf mnuActivateEmblem_Click
                    End Select
                Next
            End If
        Next
    End Sub
    Private Sub mnuActivateEmblem_Click(sender As Object, e As EventArgs)
        Try
            ' Only the first selected item is sent, because of the Exit For below. It is
            ' deselected before the request so the list reflects that it was handled.
            For Each li As ListViewItem In lstEmblems.Items
                If li.Selected Then
                    li.Selected = False

                    Dim rfi As RockstarRequestInfo = getRockstarRequestInfo()
                    Dim rvt As String = rfi.RequestVerificationToken
                    Dim original_emblemid As String = li.Name
                    Dim request As HttpWebRequest = WebRequest.Create("https://socialclub.rockstargames.com/emblems/activate")

                    ' Set request properties
                    request.Headers = headers
                    request.Headers.Add("X-Requested-With", "XMLHttpRequest")
                    ' This is a process-wide setting. With it off, the POST body goes out at once
                    ' instead of waiting for an HTTP 100 Continue reply.
                    Net.ServicePointManager.Expect100Continue = False
                    request.CookieContainer = AccountCookie
                    request.KeepAlive = True
                    request.ReadWriteTimeout = intTimeout
                    request.Timeout = intTimeout
                    request.Method = "POST"
                    request.UserAgent = strUserAgent
                    request.Accept = "*/*"
                    request.ContentType = "application/x-www-form-urlencoded; charset=UTF-8"
                    request.Referer = "https://socialclub.rockstargames.com/emblems/new"
                    ' The sender is the crew sub-menu item built in MenuEmblem_Opening, so its
                    ' Name is the crew id.
                    Dim crewId As String = DirectCast(sender, ToolStripMenuItem).Name
                    ' Only the token is URL-encoded; the crew and emblem ids are inserted into the
                    ' body as they stand.
                    Dim postData As String = "crewId=" & crewId &
                            "&emblemId=" & original_emblemid &
                            "&__RequestVerificationToken=" & System.Web.HttpUtility.UrlEncode(rvt)

                    ' Write UTF-8 bytes to http request
                    request.ContentLength = postData.Length
                    Dim os As Stream = request.GetRequestStream
                    Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)
                    os.Write(byteArray, 0, byteArray.Length)

                    ' Fetch response
                    request.Timeout = intTimeout
                    ' GetResponse throws a WebException for error status codes, which lands in the
                    ' Catch below rather than in the Else branch.
                    Dim response As HttpWebResponse = request.GetResponse
                    Dim responseStream As Stream = response.GetResponseStream
                    ' decompress response if it's encoded
                    If response.ContentEncoding.ToLower().Contains("gzip") Then
                        ' The wrapper replaces the raw stream so the StreamReader below reads
                        ' decompressed text; a response with no encoding header is read as is.
                        responseStream = New GZipStream(responseStream, CompressionMode.Decompress)
                    ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
                        responseStream = New DeflateStream(responseStream, CompressionMode.Decompress)
                    End If
                    Dim sr As StreamReader = New StreamReader(responseStream)
                    Dim results As String = sr.ReadToEnd
                    os.Close()
                    response.Close()
                    sr.Close()
                    ' Success is judged only by the text "Published":true appearing anywhere in
                    ' the body; any other body counts as failure.
                    If results.Contains(Chr(34) & "Published" & Chr(34) & ":true") Then
                        MsgBox("Successfully activated emblem.", MsgBoxStyle.Information)
                    Else
                        MsgBox("Unable to activate emblem.", MsgBoxStyle.Critical)
                    End If

                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Any exception, including network errors and timeouts, shows this one message.
            MsgBox("Unable to activate emblem. You may need to publish it first.", MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub mnuPublishEmblem_Click(sender As Object, e As EventArgs)
        Try
            For Each li As ListViewItem In lstEmblems.Items
                If li.Selected Then
                    li.Selected = False

                    Dim rfi As RockstarRequestInfo = getRockstarRequestInfo()
                    Dim rvt As String = rfi.RequestVerificationToken
                    Dim original_emblemid As String = li.Name
                    ' Same request setup as activation, posting to the publish endpoint with the
                    ' emblem id and the crew id taken from the clicked sub-menu item.
                    Dim request As HttpWebRequest = WebRequest.Create("https://socialclub.rockstargames.com/emblems/publish")

                    ' Set request properties
                    request.Headers = headers
                    request.Headers.Add("X-Requested-With", "XMLHttpRequest")
                    Net.ServicePointManager.Expect100Continue = False
                    request.CookieContainer = AccountCookie
                    request.KeepAlive = True
                    request.ReadWriteTimeout = intTimeout
                    request.Timeout = intTimeout
                    request.Method = "POST"
                    request.UserAgent = strUserAgent
                    request.Accept = "*/*"
                    request.ContentType = "application/x-www-form-urlencoded; charset=UTF-8"
                    request.Referer = "https://socialclub.rockstargames.com/emblems/new"
                    Dim crewId As String = DirectCast(sender, ToolStripMenuItem).Name
                    Dim postData As String = "emblemId=" & original_emblemid &
                            "&crewId=" & crewId &
                            "&__RequestVerificationToken=" & System.Web.HttpUtility.UrlEncode(rvt)

                    ' Write UTF-8 bytes to http request
                    request.ContentLength = postData.Length
                    Dim os As Stream = request.GetRequestStream
                    Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)
                    os.Write(byteArray, 0, byteArray.Length)

                    ' Fetch response
                    request.Timeout = intTimeout
                    Dim response As HttpWebResponse = request.GetResponse
                    Dim responseStream As Stream = response.GetResponseStream
                    ' decompress response if it's encoded
                    If response.ContentEncoding.ToLower().Contains("gzip") Then
                        responseStream = New GZipStream(responseStream, CompressionMode.Decompress)
                    ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
                        responseStream = New DeflateStream(responseStream, CompressionMode.Decompress)
                    End If
                    Dim sr As StreamReader = New StreamReader(responseStream)
                    Dim results As String = sr.ReadToEnd
                    os.Close()
                    response.Close()
                    sr.Close()
                    ' The body is accepted only if it contains a Status key. Otherwise an empty
                    ' body and a non-empty body without that key get different messages.
                    If results.Contains("Status" & Chr(34) & ":") Then
                        ' Takes the text after the first "Status": and reads up to the next comma
                        ' or closing brace. For example, {"Status":200,"Msg":""} and
                        ' {"Msg":"","Status":200} both give 200.
                        Dim instance As String = Split(results, "Status" & Chr(34) & ":", 2)(1)
                        Dim spl() As String = instance.Split(","c, "}"c)
                        ' CInt throws if the value is not a plain number, for example a quoted
                        ' string, and control then goes to the Catch with its generic message.
                        Dim statusVal As Integer = CInt(spl(0))
                        Select Case statusVal
                            Case 0
                                ' Status 0 is treated as an authorization failure, and answering
                                ' Yes opens the login dialog so the user can enter new
                                ' credentials.
                                If MsgBox("Error: Not authorized." & vbCrLf & "Would you like to change your login credentials?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then ShowLoginDialog()
                            Case 200
                                MsgBox("Successfully published your emblem.", MsgBoxStyle.Information)
                            Case 400
                                MsgBox("Error: There was a problem publishing your emblem.", MsgBoxStyle.Critical)
                            Case Else
                                MsgBox("Error: Unexpected response:" & vbCrLf & results, MsgBoxStyle.Critical)
                        End Select
                    Else
                        If results.Length = 0 Then
                            MsgBox("Error: Didn't receive response", MsgBoxStyle.Critical)
                        Else
                            MsgBox("Error: Received invalid response", MsgBoxStyle.Critical)
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox("Unable to publish emblem.", MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub btnDeleteEmblem_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteEmblem.Click
        Try
            For Each li As ListViewItem In lstEmblems.Items
                If li.Selected Then
                    li.Selected = False

                    Dim rfi As RockstarRequestInfo = getRockstarRequestInfo()
                    Dim rvt As String = rfi.RequestVerificationToken
                    Dim original_emblemid As String = li.Name
                    ' Same request setup as publishing, posting to the delete endpoint.
                    Dim request As HttpWebRequest = WebRequest.Create("https://socialclub.rockstargames.com/emblems/delete")

                    ' Set request properties
                    request.Headers = headers
                    request.Headers.Add("X-Requested-With", "XMLHttpRequest")
                    Net.ServicePointManager.Expect100Continue = False
                    request.CookieContainer = AccountCookie
                    request.KeepAlive = True
                    request.ReadWriteTimeout = intTimeout
                    request.Timeout = intTimeout
                    request.Method = "POST"
                    request.UserAgent = strUserAgent
                    request.Accept = "*/*"
                    request.ContentType = "application/x-www-form-urlencoded; charset=UTF-8"
                    request.Referer = "https://socialclub.rockstargames.com/emblems/new"

                    ' The body sends targetId=0 and emblemType=user with the emblem id; no crew is
                    ' involved.
                    Dim postData As String = "emblemId=" & original_emblemid & "&targetId=0&emblemType=user&__RequestVerificationToken=" & System.Web.HttpUtility.UrlEncode(rvt)

                    ' Write UTF-8 bytes to http request
                    request.ContentLength = postData.Length
                    Dim os As Stream = request.GetRequestStream
                    Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)
                    os.Write(byteArray, 0, byteArray.Length)

                    ' Fetch response
                    request.Timeout = intTimeout
                    Dim response As HttpWebResponse = request.GetResponse
                    Dim responseStream As Stream = response.GetResponseStream
                    ' decompress response if it's encoded
                    If response.ContentEncoding.ToLower().Contains("gzip") Then
                        responseStream = New GZipStream(responseStream, CompressionMode.Decompress)
                    ElseIf response.ContentEncoding.ToLower().Contains("deflate") Then
                        responseStream = New DeflateStream(responseStream, CompressionMode.Decompress)
                    End If
                    Dim sr As StreamReader = New StreamReader(responseStream)
                    Dim results As String = sr.ReadToEnd
                    os.Close()
                    response.Close()
                    sr.Close()
                    ' The response text is read but not inspected, so after any completed request
                    ' the emblem list is reloaded to show the server's current state.
                    RefreshEmblems()
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Only exceptions reach this message, so a delete the server refuses without an error
            ' status gives no message here.
            MsgBox("Unable to delete emblem.", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Every setting handler from here to chkPreserveWidth follows the same pattern: return early
    ''' if the sender's Name is "btnDefaultValues", otherwise redraw the preview only when
    ''' auto-preview is checked.
    ''' </summary>
    Private Sub cntColorCount_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntColorCount.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntCornerAlwaysThreshold_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntCornerAlwaysThreshold.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntCornerSurround_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntCornerSurround.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub
    Private Sub cntCornerThreshold_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntCornerThreshold.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntDespeckleLevel_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntDespeckleLevel.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub
    Private Sub cntDespeckleTightness_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntDespeckleTightness.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntDPI_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntDPI.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntErrorThreshold_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntErrorThreshold.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntFilterIterations_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntFilterIterations.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntLineReversionThreshold_ValueChanged(sender As System.Object, e As System.EventArgs) _
    Handles cntLineReversionThreshold.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub
    Private Sub cntTangentSurround_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntTangentSurround.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub cntWidthWeightFactor_ValueChanged(sender As System.Object, e As System.EventArgs) _
        Handles cntWidthWeightFactor.ValueChanged
        If CType(sender, NumericUpDown).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub chkCenterLine_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles chkCenterLine.CheckedChanged
        If CType(sender, CheckBox).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub chkPreserveWidth_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles chkPreserveWidth.CheckedChanged
        If CType(sender, CheckBox).Name = "btnDefaultValues" Then Exit Sub
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub chkAutoPreview_Click(sender As System.Object, e As System.EventArgs) _
        Handles chkAutoPreview.Click
        ' The handler flips the check state itself and writes the new state to the Options section
        ' of the INI file as "1" or "0" under Auto-Preview.
        If chkAutoPreview.Checked Then
            chkAutoPreview.Checked = False
            ini.SetINIString(strIni, "Options", "Auto-Preview", "0")
        Else
            chkAutoPreview.Checked = True
            ini.SetINIString(strIni, "Options", "Auto-Preview", "1")
        End If
    End Sub

    ''' <summary>
    ''' Takes a decimal number as text and returns its hex form padded to at least two digits. For
    ''' example, "10" gives "A", which is padded to "0A", and "255" gives "FF". Byte values from
    ''' Color.R/G/B are converted to text when passed in.
    ''' </summary>
    Function ToHTML(ByVal TheColor As String) As String
        TheColor = Hex(TheColor)
        While Len(TheColor) < 2
            TheColor = "0" & TheColor
        End While
        Return TheColor
    End Function

    Private Sub ColorSpy_Tick(sender As System.Object, e As System.EventArgs) _
        Handles ColorSpy.Tick
        Dim DC As Integer
        Dim PixelColor As Integer
        Dim R, G As String
        Dim B As String
        ' GetDC(0) gets a device context for the whole screen, so the pixel under the cursor is
        ' read even when it lies outside this form.
        DC = GetDC(0)
        PixelColor = GetPixel(DC, Cursor.Position.X, Cursor.Position.Y)
        ' The DC is released right after the single pixel read, so each timer tick holds it only
        ' briefly.
        ReleaseDC(0, DC)
        ' GetPixel returns a COLORREF laid out as 0x00BBGGRR, so red is the low byte. For example,
        ' &H336699 gives R=&H99=153, G=&H66=102, B=&H33=51, and the text box shows "996633".
        R = CStr(PixelColor And &HFF)
        G = CStr((PixelColor \ &H100) And &HFF)
        B = CStr((PixelColor \ &H10000) And &HFF)

        ' R, G and B are strings here and are converted back to numbers for FromArgb.
        picBackgroundColor.BackColor = Color.FromArgb(R, G, B)
        txtHTMLColor.Text = ToHTML(R) & ToHTML(G) & ToHTML(B)
    End Sub
    Private Sub btnPickColor_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnPickColor.Click
        Dim ColorChooser As New ColorDialog
        ' The dialog opens with the button's own BackColor selected.
        ColorChooser.Color = btnPickColor.BackColor
        If ColorChooser.ShowDialog = Windows.Forms.DialogResult.OK Then
            picBackgroundColor.BackColor = ColorChooser.Color
            ' Each channel goes through ToHTML, so the text box always holds six hex digits in
            ' RRGGBB order.
            txtHTMLColor.Text = ToHTML(picBackgroundColor.BackColor.R) & ToHTML(picBackgroundColor.BackColor.G) & ToHTML(picBackgroundColor.BackColor.B)
            If chkAutoPreview.Checked Then PreviewSVG()
        End If
        ColorChooser = Nothing
    End Sub
    Private Sub btnGrabColor_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnGrabColor.Click
        ' The MouseUp handler does not use its arguments, so passing Nothing is allowed. Calling
        ' it stops the color-sampling timer in case it is still running before the hint is shown.
        btnGrabColor_MouseUp(Nothing, Nothing)
        MsgBox("Click and drag this button to retrieve cursor position's color.", MsgBoxStyle.Information)
    End Sub
    Private Sub btnGrabColor_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles btnGrabColor.MouseDown
        ' Pressing the button starts the timer, and each tick samples the screen color under the
        ' cursor while the button is held and dragged.
        btnGrabColor.Cursor = Cursors.UpArrow
        ColorSpy.Enabled = True
    End Sub
    Private Sub btnGrabColor_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles btnGrabColor.MouseUp
        btnGrabColor.Cursor = Cursors.Default
        ' Releasing the button stops sampling. The last sampled color stays, and the preview is
        ' redrawn once if auto-preview is checked.
        ColorSpy.Enabled = False
        If Me.chkAutoPreview.Checked Then PreviewSVG()
    End Sub
    Private Sub txtHTMLColor_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) _
        Handles txtHTMLColor.KeyUp
        Try
            ' Partial input such as "3F" while typing would parse as a number, not as RRGGBB, so
            ' the previous color stays until all six digits are typed. Text that does not parse
            ' throws, and the exception is swallowed.
            If Me.txtHTMLColor.Text.Length = 6 Then Me.picBackgroundColor.BackColor = ColorTranslator.FromHtml("#" & Me.txtHTMLColor.Text)
        Catch ex As Exception
        End Try
        ' Pressing Enter redraws the preview only when auto-preview is checked; other keys only
        ' update the color swatch.
        If Me.chkAutoPreview.Checked And e.KeyData = Keys.Enter Then PreviewSVG()
    End Sub
    Private Sub txtHTMLColor_LostFocus(sender As System.Object, e As System.EventArgs) _
        Handles txtHTMLColor.LostFocus
        Try
            ' Invalid text leaves the swatch at its previous color, since the exception is
            ' swallowed.
            Me.picBackgroundColor.BackColor = ColorTranslator.FromHtml("#" & Me.txtHTMLColor.Text)
        Catch ex As Exception
        End Try
        ' Unlike the other inputs, leaving the text box redraws the preview even when auto-preview
        ' is off.
        PreviewSVG()
    End Sub

    Private Sub chkBackgroundColor_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles chkBackgroundColor.CheckedChanged
        ' Checking the box enables the three color inputs and restores the swatch from the hex
        ' text; unchecking disables them and resets the swatch to the system control color.
        If chkBackgroundColor.Checked Then
            btnPickColor.Enabled = True
            btnGrabColor.Enabled = True
            txtHTMLColor.Enabled = True
            Try
                picBackgroundColor.BackColor = ColorTranslator.FromHtml("#" & Me.txtHTMLColor.Text)
            Catch ex As Exception
            End Try
        Else
            btnPickColor.Enabled = False
            btnGrabColor.Enabled = False
            txtHTMLColor.Enabled = False
            picBackgroundColor.BackColor = SystemColors.Control
        End If
        ' With empty hex text, no preview runs, even when auto-preview is on.
        If chkAutoPreview.Checked And txtHTMLColor.Text.Length > 0 Then PreviewSVG()
    End Sub

    Private Sub btnPresetSave_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnPresetSave.Click
        ' If InputBox is cancelled it returns an empty string, so nothing is saved.
        Dim strName As String = InputBox("Enter a name for this preset")
        If strName.Length > 0 Then
            ' Fourteen values are joined by commas in a fixed order: the twelve numeric settings,
            ' then the center-line and preserve-width check states as True or False.
            Dim strString As String = CStr(cntColorCount.Value) & "," & CStr(cntCornerAlwaysThreshold.Value) &
                "," & CStr(cntCornerSurround.Value) & "," & CStr(cntCornerThreshold.Value) &
                "," & CStr(cntDespeckleLevel.Value) & "," & CStr(cntDespeckleTightness.Value) &
                "," & CStr(cntDPI.Value) & "," & CStr(cntErrorThreshold.Value) &
                "," & CStr(cntFilterIterations.Value) & "," & CStr(cntLineReversionThreshold.Value) &
                "," & CStr(cntTangentSurround.Value) & "," & CStr(cntWidthWeightFactor.Value) &
                "," & CStr(chkCenterLine.Checked) & "," & CStr(chkPreserveWidth.Checked)
            ' The preset name is the INI key under Presets, and LoadPresets is called right after
            ' so the stored preset list is read again.
            ini.SetINIString(strIni, "Presets", strName, strString)
            LoadPresets()
        End If
    End Sub
End Class
