''' <summary>
''' The names that the helper modules sub_misc and sub_global call, each in its plainest form.
''' </summary>
Public Enum HoleType
    ''' <summary>
    ''' Members take the values 0 upward in the order listed, so Allholes is 0 and Circle is 1;
    ''' inserting or reordering members changes which member a stored number means.
    ''' </summary>
    Allholes
    Circle
    TopLeft
    TopMid
    TopRight
    CenterLeft
    Center
    CenterRight
    BottomLeft
    BottomMid
    BottomRight
    BottomLeft_BottomMid
    BottomLeft_BottomMid_BottomRight
    BottomLeft_BottomRight
    BottomLeft_CenterRight
    BottomMid_BottomLeft_CenterLeft
    BottomMid_BottomRight
    BottomMid_CenterRight
    BottomRight_CenterRight
    CenterLeft_BottomLeft
    CenterLeft_BottomMid
    CenterLeft_BottomRight
    CenterLeft_CenterRight
    CenterLeft_CenterRight_BottomMid
    CenterLeft_CenterRight_TopMid
    CenterLeft_Center_CenterRight
    CenterLeft_TopLeft
    CenterLeft_TopMid
    CenterLeft_TopRight
    CenterRight_BottomRight_BottomMid
    Center_BottomLeft
    Center_BottomLeft_TopRight
    Center_BottomMid
    Center_BottomRight
    Center_CenterRight_BottomRight
    Center_TopLeft
    Center_TopMid
    Center_TopMid_BottomMid
    Center_TopRight
    TopLeft_BottomLeft
    TopLeft_BottomMid
    TopLeft_BottomRight
    TopLeft_CenterLeft_BottomLeft
    TopLeft_CenterRight
    TopLeft_Center_BottomRight
    TopLeft_TopMid
    TopLeft_TopMid_TopRight
    TopLeft_TopRight
    TopMid_BottomLeft
    TopMid_BottomMid
    TopMid_BottomRight
    TopMid_CenterRight
    TopMid_TopRight
    TopMid_TopRight_CenterRight
    TopRight_BottomLeft
    TopRight_BottomMid
    TopRight_BottomRight
    TopRight_CenterRight
    TopRight_CenterRight_BottomRight
End Enum

Module Main
    ''' <summary>
    ''' The point fx of rect's width and fy of its height away from origin.
    ''' </summary>
    Public Function PointFromRectLoc(ByVal origin As Point, ByVal rect As Rectangle, ByVal fx As Double, ByVal fy As Double) As Point
        ' Only rect's size is used, not its location, and CInt rounds halves to even: origin
        ' (5,5), a 10 by 20 rect, fx 0.25 and fy 0.5 give 2.5, rounded to 2, and 10, so (7,15).
        Return New Point(origin.X + CInt(rect.Width * fx), origin.Y + CInt(rect.Height * fy))
    End Function
End Module

Module Global_Parameters
    ''' <summary>
    ''' GetTempPath ends with a directory separator, so frmSecondary can add a file name by plain
    ''' concatenation.
    ''' </summary>
    Public ReadOnly sys_TempPath As String = IO.Path.GetTempPath()
End Module

''' <summary>
''' BinaryFormatter needs this attribute to write and read the type.
''' </summary>
<Serializable()>
Public Class SavedGridSelection
    Public Files As New List(Of String)
End Class

Module saveviewer
    Public SelectedFiles As New List(Of String)
    Public Items As New List(Of String)

    Public Function CreateSaveItemsFromSelected() As SavedGridSelection
        ' The list is copied, so later changes to SelectedFiles leave the returned selection
        ' unchanged.
        Return New SavedGridSelection With {.Files = New List(Of String)(SelectedFiles)}
    End Function
End Module

Module frmSecondary
    Public Sub SaveViewer_pasteSaveClipboard()
        ' FileMode.Open throws when the file is absent, and nothing here catches it.
        Using stream As New IO.FileStream(sys_TempPath & "cutFiles.temp", IO.FileMode.Open)
            ' The cast throws if the stream holds another type; the files are appended without
            ' clearing Items, so repeats stay.
            Items.AddRange(CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(stream), SavedGridSelection).Files)
        End Using
    End Sub
End Module
