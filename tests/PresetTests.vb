''' <summary>
''' Checks the detail presets. The four built-in buttons set fixed values, and named presets are
''' saved under Presets in config.ini, shown in the presets menu as preset_ keys, applied by left
''' click and deleted by right click after a confirmation. The Kept preset from the start config
''' must survive all of this. The last test checks the ini helper's file layout directly.
''' </summary>
<Collection("program")>
Public Class PresetTests
    Public Sub New()
        WaitIdle()
    End Sub

    Private Function Settings() As String
        ' Joins colour count, corner surround and despeckle level with commas, for example 20,0,3.
        Return Run(Function() Main.cntColorCount.Value & "," & Main.cntCornerSurround.Value & "," & Main.cntDespeckleLevel.Value)
    End Function

    <Fact>
    Public Sub BuiltInPresetsSetTheirValues()
        Run(Sub() Main.btnPresetHighDetail.PerformClick())
        Assert.Equal("20,0,3", Settings())
        Run(Sub() Main.btnPresetMediumDetail.PerformClick())
        Assert.Equal("15,0,5", Settings())
        Run(Sub() Main.btnPresetLowDetail.PerformClick())
        Assert.Equal("10,0,8", Settings())
        Run(Sub() Main.btnPresetDefault.PerformClick())
        Assert.Equal("3,4,0", Settings())
    End Sub

    Private Sub SavePreset(name As String)
        ' Posted because Save opens an input box, found as a plain Form; its first text box takes
        ' the name and OK confirms it.
        Post(Sub() Main.btnPresetSave.PerformClick())
        Dim box As Form = FindForm("Form")
        Run(Sub()
                box.Controls.OfType(Of TextBox)().First().Text = name
                Buttons(box).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
            End Sub)
        WaitFor(Function() Not box.Visible)
    End Sub

    Private Sub ClickPreset(name As String, button As MouseButtons)
        Dim item As ToolStripItem = Run(Function() Main.MenuPresets.Items("preset_" & name))
        ' Calls the item's MouseUp handler directly, posted since a right click asks for
        ' confirmation in a message box.
        Post(Sub() CallPrivate("mnuCustomPreset_MouseUp", item, New MouseEventArgs(button, 1, 0, 0, 0)))
    End Sub

    <Fact>
    Public Sub ANamedPresetIsSavedAppliedAndDeleted()
        Assert.NotNull(Run(Function() Main.MenuPresets.Items("preset_Kept")))
        Run(Sub() Main.btnPresetHighDetail.PerformClick())
        SavePreset("Mine")
        Assert.Equal("20,60,0,100,3,0,0,2,4,0.01,3,0,False,False", SCEC.ini.GetINIString(IniFile, "Presets", "Mine", "", 1024))
        Run(Sub() Main.btnPresetDefault.PerformClick())
        ClickPreset("Mine", MouseButtons.Left)
        WaitFor(Function() Settings() = "20,0,3")

        Dim count As Integer = Run(Function() Main.MenuPresets.Items.Count)
        ' An empty name must add no menu item.
        SavePreset("")
        Assert.Equal(count, Run(Function() Main.MenuPresets.Items.Count))

        ClickPreset("Mine", MouseButtons.Right)
        Assert.Equal("Are you sure you want to delete preset 'Mine'?", Answer("Yes"))
        WaitFor(Function() Main.MenuPresets.Items("preset_Mine") Is Nothing)
        Assert.Equal("gone", SCEC.ini.GetINIString(IniFile, "Presets", "Mine", "gone", 1024))
        Assert.NotNull(Run(Function() Main.MenuPresets.Items("preset_Kept")))
    End Sub

    <Fact>
    Public Sub IniKeepsSectionsAndLinesAndDeletesKeys()
        Dim file As String = Path.Combine(Folder, "rules.ini")
        IO.File.Delete(file)
        Assert.Equal("none", SCEC.ini.GetINIString(file, "A", "k", "none", 1024))
        SCEC.ini.SetINIString(file, "A", "k", "1")
        SCEC.ini.SetINIString(file, "B", "k", "2")
        SCEC.ini.SetINIString(file, "A", "k", "3")
        SCEC.ini.SetINIString(file, "A", "j", "4")
        ' A later write to A replaces k in place, and new keys go at the end of their own section.
        Assert.Equal("[A]" & vbCrLf & "k=3" & vbCrLf & "j=4" & vbCrLf & "[B]" & vbCrLf & "k=2" & vbCrLf, IO.File.ReadAllText(file))
        Assert.Equal("2", SCEC.ini.GetINIString(file, "B", "k", "", 1024))
        ' A buffer size of 3 still returns the one-character value.
        Assert.Equal("3", SCEC.ini.GetINIString(file, "A", "k", "", 3))
        ' Writing Nothing removes the key; for a section that does not exist, the file is left
        ' unchanged.
        SCEC.ini.SetINIString(file, "A", "k", Nothing)
        SCEC.ini.SetINIString(file, "C", "k", Nothing)
        Assert.Equal("[A]" & vbCrLf & "j=4" & vbCrLf & "[B]" & vbCrLf & "k=2" & vbCrLf, IO.File.ReadAllText(file))
    End Sub
End Class
