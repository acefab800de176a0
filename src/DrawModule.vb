' SKELETON: to be written (drawing issue)
Public Module DrawModule
    Public grp As Graphics
    Public myPen As New Pen(Color.Cyan, 1)
    Public myPenC As New Pen(Color.Yellow, 1)
    Public Scal As Double, xp As Double, yp As Double
    Public Area1 As New Area
    Public Sub rot3dp(ByVal ia() As Integer, ByVal angL() As Double)
    End Sub
    Public Sub MaxMinArea(ByVal a As Area)
    End Sub
    Public Sub setscale(ByVal width As Integer, ByVal height As Integer, ByVal ratio As Double)
    End Sub
    Public Sub carln(ByVal type As Integer, ByVal pitch As Double, ByVal pen As Pen)
    End Sub
    Public Sub cenln(ByVal pen As Pen)
    End Sub
    Public Sub zahyokei(ByVal pen As Pen)
    End Sub
    Public Sub GoLine(ByVal p1() As Double, ByVal p2() As Double)
    End Sub
    Public Sub dspArc(ByVal sarc() As Double)
    End Sub
    Public Sub dspCir(ByVal cir() As Double)
    End Sub
    Public Sub ZukeiPlot()
    End Sub
    Public Function ncplotC(ByVal path As String) As Integer
        Return 1
    End Function
End Module
Public Class Area
    Public Sub clear()
    End Sub
    Public Sub pnt(ByVal x As Double, ByVal y As Double, Optional ByVal z As Double = 0)
    End Sub
End Class
