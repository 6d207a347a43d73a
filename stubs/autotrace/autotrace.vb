' STAND-IN for the bundled Windows tracer autotrace.exe, which can't be had here. A console
' program that takes the tracer's command line, reduces the bitmap to -color-count colours, leaves
' out -background-color, and traces each colour's mask with Debian's potrace. It writes one SVG of
' the bitmap's size whose <path> elements stand directly under <svg>.
Imports System.IO
Imports System.Text.RegularExpressions

Module autotrace

    ' Options that take a value; every other option is a flag.
    Private ReadOnly ValueOptions As String() = {"-output-file", "-output-format", "-color-count", "-background-color",
        "-corner-always-threshold", "-corner-surround", "-corner-threshold", "-despeckle-level", "-despeckle-tightness",
        "-dpi", "-error-threshold", "-filter-iterations", "-line-reversion-threshold", "-tangent-surround", "-width-weight-factor"}

    Function Main(args As String()) As Integer
        Dim options As New Dictionary(Of String, String)
        Dim inputFile As String = Nothing
        Dim i As Integer = 0
        While i < args.Length
            If ValueOptions.Contains(args(i)) AndAlso i + 1 < args.Length Then
                options(args(i)) = args(i + 1)
                i += 1
            ElseIf args(i).StartsWith("-") Then
                options(args(i)) = ""
            Else
                inputFile = args(i)
            End If
            i += 1
        End While
        If inputFile Is Nothing OrElse Not options.ContainsKey("-output-file") Then
            Console.Error.WriteLine("usage: autotrace INPUT -output-file FILE [-output-format svg] [-color-count N] [-background-color RRGGBB]")
            Return 1
        End If
        Try
            Dim colorCount As Integer = If(options.ContainsKey("-color-count"), CInt(options("-color-count")), 0)
            Dim background As Color? = Nothing
            If options.ContainsKey("-background-color") Then background = ColorTranslator.FromHtml("#" & options("-background-color"))
            Using bmp As New Bitmap(inputFile)
                File.WriteAllText(options("-output-file"), Trace(bmp, colorCount, background))
            End Using
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("autotrace: " & ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' colorCount 0 keeps up to 256 colours, as the real tracer does.
    ''' </summary>
    Function Trace(bmp As Bitmap, colorCount As Integer, background As Color?) As String
        Dim w As Integer = bmp.Width, h As Integer = bmp.Height
        Dim pixels(w * h - 1) As Integer
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                Dim c As Color = bmp.GetPixel(x, y)
                ' Transparent pixels and the background colour are left out (-1).
                If c.A < 128 OrElse (background.HasValue AndAlso Distance(c, background.Value) < 24) Then
                    pixels(y * w + x) = -1
                Else
                    pixels(y * w + x) = c.ToArgb() And &HFFFFFF
                End If
            Next
        Next
        Dim palette As List(Of Integer) = MakePalette(pixels, If(colorCount <= 0, 256, colorCount))
        Dim owner(pixels.Length - 1) As Integer
        Dim area(palette.Count - 1) As Integer
        For p As Integer = 0 To pixels.Length - 1
            owner(p) = -1
            If pixels(p) >= 0 Then
                owner(p) = Nearest(palette, pixels(p))
                area(owner(p)) += 1
            End If
        Next
        Dim svg As New Text.StringBuilder()
        svg.AppendFormat("<svg xmlns=""http://www.w3.org/2000/svg"" version=""1.1"" width=""{0}"" height=""{1}"" viewBox=""0 0 {0} {1}"">", w, h).AppendLine()
        ' The largest areas are painted first, so smaller details lie on top.
        For Each k As Integer In Enumerable.Range(0, palette.Count).OrderByDescending(Function(n) area(n))
            If area(k) = 0 Then Continue For
            svg.Append(TraceMask(owner, w, h, k, String.Format("#{0:X6}", palette(k))))
        Next
        Return svg.Append("</svg>").AppendLine().ToString()
    End Function

    ''' <summary>
    ''' Popularity palette: pixels are counted in boxes of 4 bits a channel, and the mean colour of
    ''' each of the most counted boxes becomes one palette entry.
    ''' </summary>
    Private Function MakePalette(pixels As Integer(), count As Integer) As List(Of Integer)
        Dim boxes As New Dictionary(Of Integer, Long())
        For Each p As Integer In pixels
            If p < 0 Then Continue For
            Dim key As Integer = ((p >> 20) And &HF) << 8 Or ((p >> 12) And &HF) << 4 Or ((p >> 4) And &HF)
            Dim sums As Long() = Nothing
            If Not boxes.TryGetValue(key, sums) Then
                sums = New Long(3) {}
                boxes(key) = sums
            End If
            sums(0) += (p >> 16) And &HFF
            sums(1) += (p >> 8) And &HFF
            sums(2) += p And &HFF
            sums(3) += 1
        Next
        Return boxes.Values.OrderByDescending(Function(s) s(3)).Take(count).
            Select(Function(s) CInt(s(0) \ s(3)) << 16 Or CInt(s(1) \ s(3)) << 8 Or CInt(s(2) \ s(3))).ToList()
    End Function

    Private Function Nearest(palette As List(Of Integer), rgb As Integer) As Integer
        Dim best As Integer = 0, bestDistance As Integer = Integer.MaxValue
        For k As Integer = 0 To palette.Count - 1
            Dim d As Integer = Distance(Color.FromArgb(palette(k)), Color.FromArgb(rgb))
            If d < bestDistance Then best = k : bestDistance = d
        Next
        Return best
    End Function

    Private Function Distance(a As Color, b As Color) As Integer
        Return Math.Abs(CInt(a.R) - b.R) + Math.Abs(CInt(a.G) - b.G) + Math.Abs(CInt(a.B) - b.B)
    End Function

    ''' <summary>
    ''' Hands one colour's mask to potrace and returns its paths, each with the fill and the
    ''' transform of potrace's group.
    ''' </summary>
    Private Function TraceMask(owner As Integer(), w As Integer, h As Integer, k As Integer, fill As String) As String
        Dim pbm As String = Path.GetTempFileName()
        Dim traced As String = pbm & ".svg"
        Try
            Dim rowBytes As Integer = (w + 7) \ 8
            Dim data(rowBytes * h - 1) As Byte
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    If owner(y * w + x) = k Then data(y * rowBytes + x \ 8) = data(y * rowBytes + x \ 8) Or CByte(&H80 >> (x Mod 8))
                Next
            Next
            Using fs As New FileStream(pbm, FileMode.Create)
                Dim header As Byte() = Text.Encoding.ASCII.GetBytes("P4" & vbLf & w & " " & h & vbLf)
                fs.Write(header, 0, header.Length)
                fs.Write(data, 0, data.Length)
            End Using
            Dim start As New ProcessStartInfo("potrace", "-b svg --flat """ & pbm & """ -o """ & traced & """") With {.UseShellExecute = False}
            Using potrace As Process = Process.Start(start)
                potrace.WaitForExit()
                If potrace.ExitCode <> 0 Then Throw New Exception("potrace failed")
            End Using
            Dim tracedText As String = File.ReadAllText(traced)
            Dim transform As String = Regex.Match(tracedText, "<g transform=""([^""]*)""").Groups(1).Value
            Dim result As New Text.StringBuilder()
            For Each m As Match In Regex.Matches(tracedText, "<path d=""([^""]*)""")
                result.AppendFormat("<path fill=""{0}"" transform=""{1}"" d=""{2}""/>", fill, transform, m.Groups(1).Value).AppendLine()
            Next
            Return result.ToString()
        Finally
            File.Delete(pbm)
            File.Delete(traced)
        End Try
    End Function

End Module
