' Color helpers that parse "R,G,B" text and shift each channel by a given percentage toward black
' or white.
Imports Newtonsoft.Json


Module sub_gui

#Region "Functions"
    Public Function ColorFromString(ByVal strcolor As String) As Color
        Dim tmpColor() As String = strcolor.Split(",")
        If tmpColor.Count = 3 Then
            ' Each part converts implicitly to Integer, so "255,128,0" gives orange; any other
            ' part count returns the default empty Color.
            Return Color.FromArgb(tmpColor(0), tmpColor(1), tmpColor(2))
        End If
        Return New Color()
    End Function

    Public Function Color_Darken(Cont As Color, Percent As Double) As Color
        Dim R As Integer, G As Integer, B As Integer
        Percent /= 100

        R = Math.Abs(Cont.R - (Cont.R * Percent))
        G = Math.Abs(Cont.G - (Cont.G * Percent))
        B = Math.Abs(Cont.B - (Cont.B * Percent))

        Return Color.FromArgb(R, G, B)
    End Function

    Public Function Color_Greying(Cont As Color, Percent As Double) As Color
        Dim R As Integer, G As Integer, B As Integer
        Percent /= 100

        ' Moves each channel toward 255, so Percent 50 on R=100 gives 177.5, which is stored as
        ' 178 by rounding.
        R = Math.Abs(Cont.R + ((255 - Cont.R) * Percent))
        G = Math.Abs(Cont.G + ((255 - Cont.G) * Percent))
        B = Math.Abs(Cont.B + ((255 - Cont.B) * Percent))

        Return Color.FromArgb(R, G, B)
    End Function
#End Region

#Region "Enums"
#End Region

#Region "Variables"
#End Region

End Module
