''' <summary>
''' Reads and writes key=value lines under [Section] headers in a plain text file, in the manner of
''' the Windows profile functions. Lines are written with CRLF endings, as ReadIniSection expects.
''' </summary>
Module ini

    Public Function GetINIString(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String, ByVal size As Integer) As String
        If Not IO.File.Exists(file) Then Return defaultValue
        Dim inSection As Boolean = False
        For Each line As String In IO.File.ReadAllLines(file)
            If line.Trim().StartsWith("[") Then
                inSection = String.Equals(line.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso line.Contains("=") AndAlso String.Equals(Split(line, "=", 2)(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                ' size counts the terminating null of the Windows buffer, so size - 1 characters fit.
                Return Left(Split(line, "=", 2)(1).Trim(), size - 1)
            End If
        Next
        Return defaultValue
    End Function

    ''' <summary>
    ''' Sets key to value in section, adding the section and the file when missing. A value of
    ''' Nothing deletes the key.
    ''' </summary>
    Public Sub SetINIString(ByVal file As String, ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As New List(Of String)
        If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
        Dim sectionStart As Integer = lines.FindIndex(Function(l) String.Equals(l.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase))
        If sectionStart < 0 Then
            If value Is Nothing Then Return
            lines.Add("[" & section & "]")
            sectionStart = lines.Count - 1
        End If
        Dim insertAt As Integer = sectionStart + 1
        For i As Integer = sectionStart + 1 To lines.Count - 1
            If lines(i).Trim().StartsWith("[") Then Exit For
            If lines(i).Contains("=") AndAlso String.Equals(Split(lines(i), "=", 2)(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                lines.RemoveAt(i)
                Exit For
            End If
            If lines(i).Trim().Length > 0 Then insertAt = i + 1
        Next
        If value IsNot Nothing Then lines.Insert(insertAt, key & "=" & value)
        IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

End Module
