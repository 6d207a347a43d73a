Imports System.Net

<Collection("program")>
Public Class ImageTests
    Public Sub New()
        ' Waits out background work left running by earlier tests in the shared program.
        WaitIdle()
    End Sub

    <Fact>
    Public Sub ChoosingAnImageEnablesPreviewOnlyForExistingFilesAndImageUrls()
        Dim image As String = MakeImage("choose.png")
        ChooseImage(Path.Combine(Folder, "missing.png"))
        Assert.False(Run(Function() Main.btnPreview.Enabled))
        Dim data As New DataObject(DataFormats.FileDrop, New String() {image})
        ' Calls the drop handler directly with a file-drop payload; the dropped path must fill the
        ' box and enable both preview and save.
        Run(Sub() CallPrivate("txtImg_DragDrop", Main.txtImg, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))
        Assert.Equal(image, Run(Function() Main.txtImg.Text))
        Assert.True(Run(Function() Main.btnPreview.Enabled AndAlso Main.btnSave.Enabled))

        Using server As New HttpListener()
            ' A one-shot local server: the single BeginGetContext answers one request with the PNG
            ' bytes, whatever path is asked for.
            server.Prefixes.Add("http://127.0.0.1:8765/")
            server.Start()
            Dim bytes As Byte() = File.ReadAllBytes(image)
            server.BeginGetContext(Sub(ar)
                                       Dim context As HttpListenerContext = server.EndGetContext(ar)
                                       context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                                       context.Response.Close()
                                   End Sub, Nothing)
            ' tmp_download.png is read right after the text is set, so the test relies on the
            ' download finishing within the text change.
            ChooseImage("http://127.0.0.1:8765/picture.png")
            Assert.True(Run(Function() Main.btnPreview.Enabled))
            Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(Folder, "autotrace", "tmp_download.png")))
            Run(Sub() Main.btnPreview.PerformClick())
            WaitIdle()
            ' Tracing the downloaded picture gives three distinct fills, one for each colour that
            ' MakeImage draws.
            Assert.Equal(3, TracedFills().Count)
        End Using
        ChooseImage("http://127.0.0.1:8765/page.html")
        Assert.False(Run(Function() Main.btnPreview.Enabled))
    End Sub

    <Fact>
    Public Sub PreviewTracesWithTheColourCountAndLeavesOutTheBackgroundColour()
        ChooseImage(MakeImage("preview.png"))
        ' With a colour count of 2 the trace has two fills; raising it to 3 brings the white
        ' background back among them.
        Run(Sub() Main.cntColorCount.Value = 2)
        Run(Sub() Main.btnPreview.PerformClick())
        WaitIdle()
        Assert.Equal(2, TracedFills().Count)
        Assert.NotNull(Run(Function() Main.picPreview.Image))
        Run(Sub() Main.cntColorCount.Value = 3)
        Run(Sub() Main.btnPreview.PerformClick())
        WaitIdle()
        Assert.Contains(TracedFills(), Function(c) c.R > 240 AndAlso c.G > 240 AndAlso c.B > 240)

        Run(Sub()
                Main.chkBackgroundColor.Checked = True
                Main.txtHTMLColor.Text = "FFFFFF"
                ' The hex box takes effect on Enter through its KeyUp handler, which is called
                ' directly here.
                CallPrivate("txtHTMLColor_KeyUp", Main.txtHTMLColor, New KeyEventArgs(Keys.Enter))
                Main.btnPreview.PerformClick()
            End Sub)
        WaitIdle()
        ' Unchecking before reading is harmless, because tmp.svg was already written by the
        ' preview that WaitIdle waited for.
        Run(Sub() Main.chkBackgroundColor.Checked = False)
        ' With white as the background colour, the trace must drop white and keep the red circle.
        Assert.DoesNotContain(TracedFills(), Function(c) c.R > 240 AndAlso c.G > 240 AndAlso c.B > 240)
        Assert.Contains(TracedFills(), Function(c) c.R > 200 AndAlso c.G < 50 AndAlso c.B < 50)

        ' A picture too thin to scale makes the worker fail; the controls must come back.
        Dim thin As String = Path.Combine(Folder, "thin.png")
        Using bmp As New Bitmap(1, 1100)
            bmp.Save(thin, Imaging.ImageFormat.Png)
        End Using
        ChooseImage(thin)
        ' Posted since the failure is reported in a message box prefixed [CreateSVG], which Answer
        ' dismisses.
        Post(Sub() Main.btnPreview.PerformClick())
        Assert.StartsWith("[CreateSVG]", Answer())
        WaitIdle()
        ' After the failure the busy state must be undone: preview and settings enabled again and
        ' the progress bar back in Blocks style.
        Assert.True(Run(Function() Main.btnPreview.Enabled AndAlso Main.grpSettings.Enabled AndAlso Main.progBar.Style = ProgressBarStyle.Blocks))
    End Sub

    <Fact>
    Public Sub SaveWritesAValidSvgAndShowsIt()
        Dim image As String = MakeImage("save.png")
        Dim target As String = Path.Combine(Folder, "saved.svg")
        File.Delete(target)
        ChooseImage(image)
        Run(Sub() Main.picPreview.Image = Nothing)
        ' What File > Save does once its dialog returns the chosen path.
        Run(Sub() CallPrivate("CreateSVG", image, target, False, True))
        WaitIdle()
        ' The saved SVG must be 512 units wide, even though the source picture is 100 by 60.
        Assert.Equal(512, Svg.SvgDocument.Open(target).Width.Value)
        Assert.NotNull(Run(Function() Main.picPreview.Image))
    End Sub

    <Fact>
    Public Sub AFileThatIsNotAnImageIsRefusedAndTheControlsComeBack()
        Dim bad As String = Path.Combine(Folder, "bad.png")
        File.WriteAllText(bad, "not a picture")
        ChooseImage(bad)
        Post(Sub() Main.btnPreview.PerformClick())
        Assert.Equal("Not a valid image.", Answer())
        WaitIdle()
        Assert.True(Run(Function() Main.grpSettings.Enabled AndAlso Main.grpSelectImage.Enabled))
    End Sub

    <Fact>
    Public Sub BrowsingToAnSvgShowsItInThePreview()
        Dim svg As String = Path.Combine(Folder, "shown.svg")
        File.WriteAllText(svg, "<svg xmlns=""http://www.w3.org/2000/svg"" width=""40"" height=""20""><rect width=""40"" height=""20"" fill=""#00ff00""/></svg>")
        ChooseImage(svg)
        ' The centre pixel (20, 10) of the rendered 40 by 20 rectangle must be pure green.
        Run(Sub() CallPrivate("PreviewSVG"))
        Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb(), Run(Function() CType(Main.picPreview.Image, Bitmap).GetPixel(20, 10).ToArgb()))
    End Sub
End Class
