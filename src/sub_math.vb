' Angle and geometry helpers working in degrees and radians, including signed angle differences
' and the direction between two points.
Imports System
Imports System.Drawing
Imports System.Windows.Forms


Module sub_math

#Region "Functions"

    Public Function DegToRad(ByVal deg As Single) As Single
        Static dblConvert As Double
        ' The Static value is reassigned on each call, so 180 degrees returns π.
        dblConvert = Math.PI / 180.0#
        Return deg * dblConvert
    End Function

    Public Function RadToDeg(ByVal rad As Single) As Single
        Static dblConvert As Double
        dblConvert = 180.0# / Math.PI
        Return rad * dblConvert
    End Function

    Public Function KeepInRange(ByVal value As Decimal, ByVal min As Decimal, ByVal max As Decimal) As Decimal
        If value < min Then Return min Else If value > max Then Return max Else Return value
    End Function

    Public Function calcWinkelDiff(ByVal anglestart As Single, ByVal anglestop As Single) As Single
        ' Wraps once into [-180, 180], so start 350 and stop 10 give -340, which becomes +20.
        Dim diff As Single = anglestop - anglestart
        If diff < -180 Then
            diff = diff + 360
        ElseIf diff > 180 Then
            diff = diff - 360
        End If
        Return diff
    End Function

    Public Function calcWinkel(ByVal p1 As Point, ByVal p2 As Point) As Single
        ' Atan2 of p1 minus p2 yields degrees from -180 to 180, so p1 (0,0) and p2 (1,0) give 180.
        Return Math.Atan2(p1.Y - p2.Y, p1.X - p2.X) * (180 / Math.PI)
    End Function

    Public Function Square(ByVal f As Single) As Single
        Return f * f
    End Function
#End Region

#Region "Enums"
#End Region

#Region "Variables"
    Public Const HalfPi = Math.PI / 2
#End Region

End Module
