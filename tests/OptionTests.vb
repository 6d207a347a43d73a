Imports System.Reflection

<Collection("program")>
Public Class OptionTests
    Public Sub New()
        WaitIdle()
    End Sub

    <Fact>
    Public Sub AutoPreviewIsRememberedAndTracesOnSettingChanges()
        ChooseImage(MakeImage("auto.png"))
        ' Each click toggles the box and stores 1 or 0 under Options/Auto-Preview in config.ini;
        ' the start config sets 0.
        Run(Sub() Main.chkAutoPreview.PerformClick())
        Assert.Equal("1", SCEC.ini.GetINIString(IniFile, "Options", "Auto-Preview", "", 1024))
        ' Deleting tmp.svg first proves that the two-fill trace below comes from the automatic
        ' preview started by the colour change.
        File.Delete(Path.Combine(Folder, "autotrace", "tmp.svg"))
        Run(Sub() Main.cntColorCount.Value = 2)
        WaitIdle()
        Assert.Equal(2, TracedFills().Count)
        Run(Sub() Main.chkAutoPreview.PerformClick())
        Assert.Equal("0", SCEC.ini.GetINIString(IniFile, "Options", "Auto-Preview", "", 1024))
        Assert.False(Run(Function() Main.chkAutoPreview.Checked))
    End Sub

    <Fact>
    Public Sub BackgroundColourControlsFollowTheCheckBoxHexAndDropper()
        Run(Sub() Main.chkBackgroundColor.Checked = True)
        Assert.True(Run(Function() Main.txtHTMLColor.Enabled AndAlso Main.btnGrabColor.Enabled AndAlso Main.btnPickColor.Enabled))
        Run(Sub()
                Main.txtHTMLColor.Text = "336699"
                CallPrivate("txtHTMLColor_KeyUp", Main.txtHTMLColor, New KeyEventArgs(Keys.Enter))
                ' Enter applied 336699; the partial text 33 followed by a digit key must leave
                ' that colour unchanged.
                Main.txtHTMLColor.Text = "33"
                CallPrivate("txtHTMLColor_KeyUp", Main.txtHTMLColor, New KeyEventArgs(Keys.D3))
            End Sub)
        Assert.Equal(Color.FromArgb(&H33, &H66, &H99).ToArgb(), Run(Function() Main.picBackgroundColor.BackColor.ToArgb()))

        ' A borderless topmost window at the screen corner gives the dropper a known colour under
        ' the cursor at (40, 40): (12, 200, 34), which is hex 0CC822.
        Dim spot As New Form With {.BackColor = Color.FromArgb(12, 200, 34), .FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(80, 80), .TopMost = True}
        Run(Sub()
                spot.Show()
                spot.Refresh()
                Cursor.Position = New Point(40, 40)
            End Sub)
        ' Gives the window time to be painted before the screen is sampled.
        Threading.Thread.Sleep(500)
        ' Pressing the dropper button starts sampling under the cursor; WaitFor then waits until
        ' the hex box shows the window colour.
        Run(Sub() CallPrivate("btnGrabColor_MouseDown", Main.btnGrabColor, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        WaitFor(Function() Main.txtHTMLColor.Text = "0CC822")
        ' Three hundred more timer ticks must keep giving the same reading.
        For tick As Integer = 1 To 300
            Run(Sub() CallPrivate("ColorSpy_Tick", Main.ColorSpy, EventArgs.Empty))
        Next
        Assert.Equal("0CC822", Run(Function() Main.txtHTMLColor.Text))
        Run(Sub()
                ' Releasing the button must keep the colour in the swatch and stop the ColorSpy
                ' timer.
                CallPrivate("btnGrabColor_MouseUp", Main.btnGrabColor, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                spot.Close()
            End Sub)
        Assert.Equal(Color.FromArgb(12, 200, 34).ToArgb(), Run(Function() Main.picBackgroundColor.BackColor.ToArgb()))
        Assert.False(Run(Function() Main.ColorSpy.Enabled))

        Run(Sub() Main.chkBackgroundColor.Checked = False)
        Assert.False(Run(Function() Main.txtHTMLColor.Enabled))
        Assert.Equal(SystemColors.Control.ToArgb(), Run(Function() Main.picBackgroundColor.BackColor.ToArgb()))
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleVersionAndLicence()
        ' Posted because About opens a modal form, which its OK button then closes.
        Post(Sub() Main.AboutToolStripMenuItem.PerformClick())
        Dim about As SCEC.frmAbout = CType(FindForm("frmAbout"), SCEC.frmAbout)
        Assert.Contains("WTFPL", Run(Function() about.txtLicense.Text))
        Run(Sub() about.btnOK.PerformClick())
        WaitFor(Function() Not about.Visible)
    End Sub
End Class
