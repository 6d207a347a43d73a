Imports System.ComponentModel
Imports System.Reflection

<Collection("program")>
Public Class EmblemTests
    Public Sub New()
        ' Every emblem test needs a session, so the constructor signs in again if an earlier test
        ' left the program signed out.
        EnsureSignedIn()
    End Sub

    Private Function EmblemCount() As Integer
        Return Run(Function() Main.lstEmblems.Items.Count)
    End Function

    Private Sub Create(file As String)
        ChooseImage(file)
        ' Posted because creating ends in a message box; Answer waits for it and dismisses it, and
        ' WaitIdle then lets the list refresh finish before anything is counted.
        Post(Sub() Main.btnCreate.PerformClick())
        Assert.Equal("Successfully created emblem", Answer())
        WaitIdle()
    End Sub

    <Fact>
    Public Sub CreateUploadsAnSvgAsItIsAndATracedBitmapAndClickingOneShowsIt()
        Dim before As Integer = EmblemCount()
        Dim svg As String = Path.Combine(Folder, "upload.svg")
        ' A magenta 40 by 20 rectangle, so clicking its entry later must show magenta at the
        ' centre pixel (20, 10).
        File.WriteAllText(svg, "<svg xmlns=""http://www.w3.org/2000/svg"" width=""40"" height=""20""><rect width=""40"" height=""20"" fill=""#ff00ff""/></svg>")
        Create(svg)
        Assert.Equal(before + 1, EmblemCount())
        Create(MakeImage("upload.png"))
        Assert.Equal(before + 2, EmblemCount())

        Run(Sub() Main.btnRefreshEmblems.PerformClick())
        WaitIdle()
        Assert.Equal(before + 2, EmblemCount())
        Run(Sub()
                Main.picPreview.Image = Nothing
                ' The test expects the SVG uploaded first to sit at index before, the first of the
                ' two new entries.
                Main.lstEmblems.Items(before).Selected = True
                CallPrivate("lstEmblems_MouseClick", Main.lstEmblems, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            End Sub)
        Assert.Equal(Color.FromArgb(255, 0, 255).ToArgb(), Run(Function() CType(Main.picPreview.Image, Bitmap).GetPixel(20, 10).ToArgb()))
    End Sub

    Private Function CrewMenu(menu As ToolStripMenuItem, crewId As String) As ToolStripItem
        ' The test relies on the emblem menu's Opening handler to fill the crew submenus, whose
        ' items are then looked up by crew id as their key.
        Run(Sub() CallPrivate("MenuEmblem_Opening", Main.MenuEmblem, New CancelEventArgs()))
        Return Run(Function() menu.DropDownItems(crewId))
    End Function

    Private Function ClickForLast(menu As Func(Of ToolStripItem)) As String
        ' Acts on the newest emblem, which is the last entry in the list.
        Run(Sub() Main.lstEmblems.Items(Main.lstEmblems.Items.Count - 1).Selected = True)
        Dim item As ToolStripItem = menu()
        Post(Sub() item.PerformClick())
        Return Answer()
    End Function

    <Fact>
    Public Sub ActivateNeedsPublishingFirstAndDeleteRemovesTheEmblem()
        If EmblemCount() = 0 Then Create(MakeImage("publish.png"))
        Dim before As Integer = EmblemCount()
        ' Activating an unpublished emblem fails; once it is published, crew 101 can activate it,
        ' and crew 102 still refuses.
        Assert.Equal("Unable to activate emblem.", ClickForLast(Function() CrewMenu(Main.mnuActivate, "101")))
        Assert.Equal("Successfully published your emblem.", ClickForLast(Function() CrewMenu(Main.mnuPublish, "101")))
        Assert.Equal("Successfully activated emblem.", ClickForLast(Function() CrewMenu(Main.mnuActivate, "101")))
        Assert.Equal("Unable to activate emblem.", ClickForLast(Function() CrewMenu(Main.mnuActivate, "102")))

        Run(Sub()
                Main.lstEmblems.Items(before - 1).Selected = True
                Main.btnDeleteEmblem.PerformClick()
            End Sub)
        WaitIdle()
        Assert.Equal(before - 1, EmblemCount())
    End Sub

    <Fact>
    Public Sub AnUploadWithoutAValidSessionOffersTheSignInDialog()
        ' Swaps the private cookie container for one holding only an expired cookie, so the upload
        ' runs without a valid session.
        Dim field As FieldInfo = GetType(SCEC.frmMain).GetField("AccountCookie", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim stale As New Net.CookieContainer()
        stale.Add(New Net.Cookie("AuthenticateCookie", "expired", "/", "socialclub.rockstargames.com"))
        Run(Sub() field.SetValue(Main, stale))
        Dim svg As String = Path.Combine(Folder, "stale.svg")
        File.WriteAllText(svg, "<svg xmlns=""http://www.w3.org/2000/svg"" width=""4"" height=""4""></svg>")
        ChooseImage(svg)
        Post(Sub() Main.btnCreate.PerformClick())
        ' Answering Yes to the authorization error must open the sign-in dialog, and signing in
        ' there closes it.
        Assert.StartsWith("Error: Not authorized.", Answer("Yes"))
        Dim login As SCEC.frmLogin = SignInThroughDialog("secret")
        WaitFor(Function() Not login.Visible)
        WaitIdle()
        Assert.True(Run(Function() Main.isLoggedIn()))
    End Sub
End Class
