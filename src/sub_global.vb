' Shared helpers that turn possibly-null values into typed results, clamp and search values,
' round-trip objects through JSON bytes, and hand clipboard file drops to the save viewer. The
' typed SafeGet getters convert at their Return through implicit late-bound conversion, so only
' Nothing gets the fallback and other unconvertible values throw. SerializeObject and
' DeserializeObject must be used as a pair because both assume UTF-16 bytes.
Imports System.IO
Imports System.Collections.Specialized
Imports SCEC.My.Resources
Imports Newtonsoft.Json
Imports System.Runtime.Serialization.Formatters.Binary


Module sub_global

#Region "Functions"


    ''' <summary>
    ''' Return If Value Is NOTHING Then ValueIfNothing Else Value
    ''' </summary>
    ''' <remarks></remarks>
    Public Function SafeGetString(Value As Object, Optional ValueIfNothing As String = "") As String
        If Value Is Nothing Then
            Return ValueIfNothing
        Else
            Return Value.ToString()
        End If
    End Function

    ''' <summary>
    ''' Return If Value Is NOTHING Then Nothing Else Value
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DontTouchNothing(Value As Object) As Object
        If Value Is Nothing Then
            Return Nothing
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' generates a Double Value Or ValueIfNothing (no casting)
    ''' </summary>
    Public Function SafeGetDouble(Value As Object, Optional ValueIfNothing As Double = 0) As Double
        If Value Is Nothing Then Return ValueIfNothing
        ' Value is converted implicitly here, so numeric text converts, while text that is not
        ' numeric throws InvalidCastException instead of returning the fallback.
        Return Value
    End Function
    Public Function SafeGetDecimal(Value As Object, Optional ValueIfNothing As Decimal = 0) As Decimal
        If Value Is Nothing Then Return ValueIfNothing
        Return Value
    End Function
    ''' <summary>
    ''' generates a Single Value Or ValueIfNothing (no casting)
    ''' </summary>
    Public Function SafeGetSingle(Value As Object, Optional ValueIfNothing As Single = 0) As Single
        If Value Is Nothing Then Return ValueIfNothing
        Return Value
    End Function
    Public Function SafeGetInt(Value As Object, Optional ValueIfNothing As Integer = 0) As Integer
        If Value Is Nothing Then Return ValueIfNothing
        Return Value
    End Function
    Public Function SafeGetBool(Value As Object, Optional ValueIfNothing As Boolean = False) As Boolean
        If Value Is Nothing Then Return ValueIfNothing
        Return Value
    End Function

    Public Function KeepInRange(ByVal value As Decimal, ByVal min As Decimal, ByVal max As Decimal) As Decimal
        ' Clamps into [min, max], so value 12 with min 0 and max 10 returns 10; if min exceeds
        ' max, any value below min returns min.
        If value < min Then Return min Else If value > max Then Return max Else Return value
    End Function

    Public Sub SaveViewerClipboardFileCopy()

        ' Any failure, including clipboard or file errors, is swallowed, so the caller gets no
        ' signal.
        Try
            If My.Computer.Clipboard.ContainsFileDropList Then
                Dim fnfound As StringCollection = My.Computer.Clipboard.GetFileDropList
                If fnfound.Count >= 1 Then

                    Dim gridSelection As SavedGridSelection = saveviewer.CreateSaveItemsFromSelected()

                    Dim serializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    ' FileMode.Create overwrites any earlier cutFiles.temp, and the Using block
                    ' closes the file before the paste call below runs.
                    Using file_stream As New FileStream(Global_Parameters.sys_TempPath + "cutFiles.temp", FileMode.Create, FileAccess.Write, FileShare.None)
                        serializer.Serialize(file_stream, gridSelection)
                    End Using


                    frmSecondary.SaveViewer_pasteSaveClipboard()


                End If
            End If

        Catch
        End Try


    End Sub

    ''' <summary>
    ''' generates a Single Value Or ValueIfNothing (no casting)
    ''' </summary>
    Public Function SafeGetFloat(Value As Object, Optional ValueIfNothing As Single = 0) As Single
        If Value Is Nothing Then Return ValueIfNothing
        Return Value
    End Function
    Public Function SafeGetDeg(valstring As String) As Single
        Dim d As Single
        ' Strips the degree sign so "45°" parses as 45; text that still fails to parse returns 0,
        ' and a Nothing argument throws on Replace.
        valstring = valstring.Replace("°", "")
        If Single.TryParse(valstring, d) Then
            Return d
        End If
        Return 0
    End Function

    ''' <summary>
    ''' generates a Value Of or ValueIfNothing (no casting)
    ''' EX : Dim a = 0F
    '''      Dim b = SafeGetValue(b, a)
    ''' </summary>
    Public Function SafeGetValue(Of T)(Value As T, Optional ValueIfNothing As T = Nothing) As T
        If Value Is Nothing Then Return ValueIfNothing
        Return Value
    End Function

    Public Function Find(ByVal array As Array, ByVal value As Object, Optional ByVal start As Long = 1, Optional ByVal eend As System.Nullable(Of Long) = Nothing) As Long
        If eend Is Nothing Then eend = array.Length - 1
        ' Searches from start (default 1, so index 0 is skipped unless start is 0) through eend
        ' inclusive; for {5, 7, 9} and value 7 it returns 1, and no match returns -1.
        For counter = start To eend
            If array(counter) = value Then _
            Return counter
        Next counter
        Find = -1
    End Function

    Public Function Square(f As Single) As Single
        Return f * f
    End Function

    Public Function SerializeObject(Of T)(ByVal Obj As T) As Byte()
        ' The JSON text is encoded as UTF-16 with two bytes per character, so "{}" becomes four
        ' bytes.
        Return System.Text.Encoding.Unicode.GetBytes(JsonConvert.SerializeObject(Obj))
    End Function
    Public Function DeserializeObject(Of T)(ByVal byt As Byte()) As T
        Return JsonConvert.DeserializeObject(Of T)(System.Text.Encoding.Unicode.GetString(byt))
    End Function
#End Region

#Region "Enums"
#End Region

#Region "Variables"
#End Region

End Module
