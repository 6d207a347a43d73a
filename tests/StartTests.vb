''' <summary>
''' Checks the start-up state of the shared program: 108 tracer files deployed, Auto-Preview off as
''' in config.ini, and the stored account signed in.
''' </summary>
<Collection("program")>
Public Class StartTests
    <Fact>
    Public Sub StartDeploysTracerReadsConfigAndSignsIn()
        Dim dir As String = Path.Combine(Folder, "autotrace")
        Assert.Equal(108, Directory.GetFiles(dir).Count(Function(f) Not Path.GetFileName(f).StartsWith("tmp")))
        Assert.True(New FileInfo(Path.Combine(dir, "autotrace.exe")).Length > 0)
        Assert.False(Run(Function() Main.chkAutoPreview.Checked))
        Assert.Equal("tester", Run(Function() Main.lblLoggedInUser.Text))
        Assert.Throws(Of FileNotFoundException)(Function() Reflection.Assembly.Load("SCEC.NotEmbedded"))
    End Sub
End Class
