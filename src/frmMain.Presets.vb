' Manages tracing-parameter presets on the form. User presets are stored as name=value lines in
' the "Presets" section of the INI file at strIni and appear as items in MenuPresets, while the
' built-in buttons write fixed values to the same fourteen controls. LoadPresets gets the section
' text from ReadIniSection and adds one menu item per new name, each wired to
' mnuCustomPreset_MouseUp. A left click on an item loads that preset's comma-separated values into
' the controls in a fixed order. A right click removes the preset's INI key, disposes the item and
' reruns LoadPresets. The nested types at the end are plain data holders with no behaviour in this
' code.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub LoadPresets()
        ' Without the INI file there are no custom presets, and returning early keeps
        ' ReadIniSection from reading a missing file.
        If Not FileIO.FileSystem.FileExists(strIni) Then Return
        Dim PresetList As String = ReadIniSection("Presets")
        ' The section text is split on CRLF, so the newline right after the header yields an empty
        ' entry that has no "=" and is skipped.
        For Each str As String In Split(PresetList, vbCrLf)
            If str.Contains("=") Then
                ' The limit of 2 keeps any "=" inside the value out of the name, so "Logo=3,60,4"
                ' gives the name "Logo".
                Dim PresetName As String = Split(str, "=", 2)(0)
                Dim skip As Boolean = False

                ' Checking existing items by name means a rerun after a delete does not duplicate
                ' presets that are already listed.
                For Each mnu As ToolStripMenuItem In MenuPresets.Items.OfType(Of ToolStripMenuItem)
                    If mnu.Name = PresetPrefix & PresetName Then
                        skip = True
                        Exit For
                    End If
                Next
                If Not skip Then
                    Dim tsmi As New ToolStripMenuItem
                    ' The prefixed Name is what the click handler parses to recover the preset
                    ' name, while Text shows only the bare name.
                    tsmi.Name = PresetPrefix & PresetName
                    tsmi.Text = PresetName
                    MenuPresets.Items.Add(tsmi)
                    AddHandler tsmi.MouseUp, AddressOf mnuCustomPreset_MouseUp
                End If
            End If
        Next
    End Sub

    Private Sub mnuCustomPreset_MouseUp(sender As Object, e As MouseEventArgs)
        ' sender is late-bound, and only items whose Name carries PresetPrefix are handled.
        If sender.Name.StartsWith(PresetPrefix) Then
            ' Dropping the first PresetPrefix.Length characters of the Name leaves exactly the
            ' preset name that LoadPresets appended.
            Dim strPresetName As String = sender.Name.Substring(PresetPrefix.Length, sender.Name.Length - PresetPrefix.Length)
            If e.Button = MouseButtons.Left Then
                Try
                    ' The stored value is split on commas, and the field order must match the
                    ' assignments below.
                    Dim values = Split(ini.GetINIString(strIni, "Presets", strPresetName, "", 1024), ",")
                    ' A value with any field count other than 14 is ignored silently and leaves
                    ' the controls unchanged.
                    If values.Count = 14 Then
                        ' Each string is converted implicitly. A non-numeric or out-of-range field
                        ' throws, the Catch below reports it, and fields assigned before the
                        ' failure keep their new values.
                        cntColorCount.Value = values(0)
                        cntCornerAlwaysThreshold.Value = values(1)
                        cntCornerSurround.Value = values(2)
                        cntCornerThreshold.Value = values(3)
                        cntDespeckleLevel.Value = values(4)
                        cntDespeckleTightness.Value = values(5)
                        cntDPI.Value = values(6)
                        cntErrorThreshold.Value = values(7)
                        cntFilterIterations.Value = values(8)
                        cntLineReversionThreshold.Value = values(9)
                        cntTangentSurround.Value = values(10)
                        cntWidthWeightFactor.Value = values(11)
                        ' The checkbox fields must be convertible to Boolean, for example "True"
                        ' or "False".
                        chkCenterLine.Checked = values(12)
                        chkPreserveWidth.Checked = values(13)
                    End If
                Catch ex As Exception
                    MsgBox("[mnuCustomPreset] " & ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
                End Try
            ElseIf e.Button = MouseButtons.Right Then
                If MsgBox("Are you sure you want to delete preset '" & strPresetName & "'?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ini.SetINIString(strIni, "Presets", strPresetName, Nothing)
                    For Each mnu As ToolStripMenuItem In MenuPresets.Items.OfType(Of ToolStripMenuItem)
                        If mnu.Name = PresetPrefix & strPresetName Then
                            ' Disposing the item removes it from the menu. Exiting the loop right
                            ' away stops the enumeration from continuing over the changed Items
                            ' collection.
                            mnu.Dispose()
                            Exit For
                        End If
                    Next
                    ' Rereads the section so the menu matches the file. Items that are still
                    ' present are kept because of the name check in LoadPresets.
                    LoadPresets()
                End If
            End If
        End If
    End Sub

    Private Function ReadIniSection(Section As String) As String
        ' The whole file is read as ASCII on every call.
        Dim strINIContent = FileIO.FileSystem.ReadAllText(strIni, System.Text.Encoding.ASCII)
        If strINIContent.Contains("[" & Section & "]") Then
            ' Everything after the first occurrence of the header is kept.
            Dim strContent = Split(strINIContent, "[" & Section & "]", 2)(1)
            ' The section is taken to end at the next "[" after the header, wherever that
            ' character appears.
            If InStr(strContent, "[") <> 0 Then
                strContent = Split(strContent, "[", 2)(0)
            End If
            Return strContent
        Else
            ' A missing section yields an empty string, so LoadPresets adds no items.
            Return ""
        End If
    End Function

    Private Sub btnPresets_Click(sender As Object, e As EventArgs) Handles btnPresets.Click
        MenuPresets.Show(Cursor.Position)
    End Sub

    ''' <summary>
    ''' Baseline values for the same fourteen controls that a custom preset sets.
    ''' </summary>
    Private Sub DefaultValues()
        cntColorCount.Value = 3
        cntCornerAlwaysThreshold.Value = 60
        cntCornerSurround.Value = 4
        cntCornerThreshold.Value = 100
        cntDespeckleLevel.Value = 0
        cntDespeckleTightness.Value = 0
        cntDPI.Value = 0
        cntErrorThreshold.Value = 2
        cntFilterIterations.Value = 4
        cntLineReversionThreshold.Value = 0.01D
        cntTangentSurround.Value = 3
        cntWidthWeightFactor.Value = 0
        chkCenterLine.Checked = False
        chkPreserveWidth.Checked = False
    End Sub

    Private Sub btnPresetDefault_Click(sender As Object, e As EventArgs) Handles btnPresetDefault.Click
        DefaultValues()
        ' Only this button refreshes the preview when auto-preview is on.
        If chkAutoPreview.Checked Then PreviewSVG()
    End Sub

    Private Sub btnPresetHighDetail_Click(sender As Object, e As EventArgs) Handles btnPresetHighDetail.Click
        ' The three detail presets differ from the defaults only in colour count (20, 15 or 10),
        ' despeckle level (3, 5 or 8) and corner surround (0 instead of 4).
        cntColorCount.Value = 20
        cntCornerAlwaysThreshold.Value = 60
        cntCornerSurround.Value = 0
        cntCornerThreshold.Value = 100
        cntDespeckleLevel.Value = 3
        cntDespeckleTightness.Value = 0
        cntDPI.Value = 0
        cntErrorThreshold.Value = 2
        cntFilterIterations.Value = 4
        cntLineReversionThreshold.Value = 0.01D
        cntTangentSurround.Value = 3
        cntWidthWeightFactor.Value = 0
        chkCenterLine.Checked = False
        chkPreserveWidth.Checked = False
    End Sub

    Private Sub btnPresetMediumDetail_Click(sender As Object, e As EventArgs) Handles btnPresetMediumDetail.Click
        cntColorCount.Value = 15
        cntCornerAlwaysThreshold.Value = 60
        cntCornerSurround.Value = 0
        cntCornerThreshold.Value = 100
        cntDespeckleLevel.Value = 5
        cntDespeckleTightness.Value = 0
        cntDPI.Value = 0
        cntErrorThreshold.Value = 2
        cntFilterIterations.Value = 4
        cntLineReversionThreshold.Value = 0.01D
        cntTangentSurround.Value = 3
        cntWidthWeightFactor.Value = 0
        chkCenterLine.Checked = False
        chkPreserveWidth.Checked = False
    End Sub

    Private Sub btnPresetLowDetail_Click(sender As Object, e As EventArgs) Handles btnPresetLowDetail.Click
        cntColorCount.Value = 10
        cntCornerAlwaysThreshold.Value = 60
        cntCornerSurround.Value = 0
        cntCornerThreshold.Value = 100
        cntDespeckleLevel.Value = 8
        cntDespeckleTightness.Value = 0
        cntDPI.Value = 0
        cntErrorThreshold.Value = 2
        cntFilterIterations.Value = 4
        cntLineReversionThreshold.Value = 0.01D
        cntTangentSurround.Value = 3
        cntWidthWeightFactor.Value = 0
        chkCenterLine.Checked = False
        chkPreserveWidth.Checked = False
    End Sub

    Private Class UploadEmblemInfo
        Public SVGFile As String
        Public isOriginallySVG As Boolean = False
    End Class

    Private Structure CreateSVG_Structure
        Public ImgFile As String
        Public SVGFile As String
        Public Upload As Boolean
        Public Preview As Boolean
    End Structure

    Private Structure RefreshEmblemInfo
        Public img As Bitmap
        Public index As Integer
        Public emblemId As String
        Public bSVGdata As Byte()
    End Structure

    Private Structure RockstarRequestInfo
        Public hash As String
        Public RequestVerificationToken As String
    End Structure
End Class
