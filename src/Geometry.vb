''' <summary>
''' 平面の点。Y は上向き、角度は度で渡す。
''' </summary>
Public Class Pnt
    Public X As Double
    Public Y As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal x As Double, ByVal y As Double)
        Me.X = x
        Me.Y = y
    End Sub

    '   p までの距離
    Public Function Leng(ByVal p As Pnt) As Double
        Return Math.Sqrt((p.X - X) ^ 2 + (p.Y - Y) ^ 2)
    End Function

    ''' <summary>
    ''' p を Me の周りに deg 度回した点を返す。反時計回りが＋。p は変えない。
    ''' </summary>
    Public Function Rot(ByVal p As Pnt, ByVal deg As Double) As Pnt
        Dim rad As Double = deg * Math.PI / 180
        Dim dx As Double = p.X - X, dy As Double = p.Y - Y
        Return New Pnt(X + dx * Math.Cos(rad) - dy * Math.Sin(rad), Y + dx * Math.Sin(rad) + dy * Math.Cos(rad))
    End Function
End Class

''' <summary>
''' SP から EP への線分。側 1 は進行方向の左（Ｇ４１側）、側 2 は右。
''' ByRef で返す点はいつも新しい Pnt で、渡された点は変えない。
''' </summary>
Public Class Line
    Public SP As Pnt
    Public EP As Pnt

    Public Sub New()
        SP = New Pnt
        EP = New Pnt
    End Sub

    Public Sub New(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        SP = New Pnt(x1, y1)
        EP = New Pnt(x2, y2)
    End Sub

    '   長さ
    Private Function Leng() As Double
        Return SP.Leng(EP)
    End Function

    ''' <summary>
    ''' 距離 d の平行線。向きと長さは同じ。side 1 は左、2 は右。
    ''' </summary>
    Public Function Para(ByVal side As Integer, ByVal d As Double) As Line
        Dim l As Double = Leng()
        Dim nx As Double = -(EP.Y - SP.Y) / l, ny As Double = (EP.X - SP.X) / l
        If side = 2 Then d = -d
        Return New Line(SP.X + nx * d, SP.Y + ny * d, EP.X + nx * d, EP.Y + ny * d)
    End Function

    ''' <summary>
    ''' p が左なら 1、右なら 2、線上なら 0。
    ''' </summary>
    Public Function RorL(ByVal p As Pnt) As Integer
        Dim dist As Double = ((EP.X - SP.X) * (p.Y - SP.Y) - (EP.Y - SP.Y) * (p.X - SP.X)) / Leng()
        If dist > 0.000001 Then
            Return 1
        ElseIf dist < -0.000001 Then
            Return 2
        End If
        Return 0
    End Function

    ''' <summary>
    ''' 無限直線どうしの交点 p。col は 0 が平行（p はそのまま）、1 がどちらの線分の外、2 が Me の内だけ、
    ''' 3 が other の内だけ、4 が両方の内。d1, d2 は交点の各線の SP からの長さ（進行方向が＋）。
    ''' </summary>
    Public Sub Intsec(ByVal other As Line, ByRef p As Pnt, ByRef col As Integer, ByRef d1 As Double, ByRef d2 As Double)
        Dim ax As Double = EP.X - SP.X, ay As Double = EP.Y - SP.Y
        Dim bx As Double = other.EP.X - other.SP.X, by As Double = other.EP.Y - other.SP.Y
        Dim den As Double = ax * by - ay * bx
        If Math.Abs(den) <= 0.000000001 * Leng() * other.Leng() Then
            col = 0
            Exit Sub
        End If
        Dim cx As Double = other.SP.X - SP.X, cy As Double = other.SP.Y - SP.Y
        Dim t As Double = (cx * by - cy * bx) / den
        Dim s As Double = (cx * ay - cy * ax) / den
        p = New Pnt(SP.X + ax * t, SP.Y + ay * t)
        d1 = t * Leng()
        d2 = s * other.Leng()
        Dim inMe As Boolean = t >= -0.000000001 And t <= 1.000000001
        Dim inOther As Boolean = s >= -0.000000001 And s <= 1.000000001
        If inMe And inOther Then
            col = 4
        ElseIf inOther Then
            col = 3
        ElseIf inMe Then
            col = 2
        Else
            col = 1
        End If
    End Sub

    ''' <summary>
    ''' p から無限直線への垂線の足 foot と、その長さ d。
    ''' </summary>
    Public Sub Perpen(ByVal p As Pnt, ByRef foot As Pnt, ByRef d As Double)
        Dim ax As Double = EP.X - SP.X, ay As Double = EP.Y - SP.Y
        Dim t As Double = ((p.X - SP.X) * ax + (p.Y - SP.Y) * ay) / (ax * ax + ay * ay)
        foot = New Pnt(SP.X + ax * t, SP.Y + ay * t)
        d = foot.Leng(p)
    End Sub

    ''' <summary>
    ''' 続く３本の線 Me, l2, l3 に接する円弧。中心は曲がる側にあり、三つの線から等距離。
    ''' Spt は Me 上、Ept は l3 上の接点。左曲がりは Hko 3（Ｇ０３）、右曲がりは 2。
    ''' 平行な線や、二つの角が逆に曲がるときは False。
    ''' </summary>
    Public Function Arc3Line(ByVal l2 As Line, ByVal l3 As Line, ByRef arc As Arc) As Boolean
        Dim turn As Integer = RorL(l2.EP)
        If turn = 0 Or turn <> l2.RorL(l3.EP) Then Return False
        Dim sg As Double = If(turn = 1, 1.0, -1.0)
        '   各線の曲がる側への単位法線 n と、線上の点 q：n・(C - q) = R
        Dim n(2, 1) As Double, c(2) As Double
        Dim ls() As Line = {Me, l2, l3}
        For k As Integer = 0 To 2
            Dim l As Double = ls(k).Leng()
            n(k, 0) = -sg * (ls(k).EP.Y - ls(k).SP.Y) / l
            n(k, 1) = sg * (ls(k).EP.X - ls(k).SP.X) / l
            c(k) = n(k, 0) * ls(k).SP.X + n(k, 1) * ls(k).SP.Y
        Next
        '   n(k,0)*Cx + n(k,1)*Cy - R = c(k) をクラメルの公式で解く
        Dim det As Double = Det3(n(0, 0), n(0, 1), n(1, 0), n(1, 1), n(2, 0), n(2, 1))
        If Math.Abs(det) < 0.000000001 Then Return False
        Dim cx As Double = Det3(c(0), n(0, 1), c(1), n(1, 1), c(2), n(2, 1)) / det
        Dim cy As Double = Det3(n(0, 0), c(0), n(1, 0), c(1), n(2, 0), c(2)) / det
        Dim r As Double = n(0, 0) * cx + n(0, 1) * cy - c(0)
        If r <= 0 Then Return False
        arc = New Arc
        arc.Cpt = New Pnt(cx, cy)
        arc.R = r
        Dim d As Double
        Perpen(arc.Cpt, arc.Spt, d)
        l3.Perpen(arc.Cpt, arc.Ept, d)
        arc.Hko = If(turn = 1, 3, 2)
        Return True
    End Function

    '   | a1 b1 -1 ; a2 b2 -1 ; a3 b3 -1 | の行列式
    Private Shared Function Det3(ByVal a1 As Double, ByVal b1 As Double, ByVal a2 As Double, ByVal b2 As Double, ByVal a3 As Double, ByVal b3 As Double) As Double
        Return -(a2 * b3 - a3 * b2) + (a1 * b3 - a3 * b1) - (a1 * b2 - a2 * b1)
    End Function
End Class

''' <summary>
''' 円弧。Hko は 3 がＧ０３（反時計回り）、2 がＧ０２。
''' </summary>
Public Class Arc
    Public Cpt As New Pnt
    Public Spt As New Pnt
    Public Ept As New Pnt
    Public R As Double
    Public Hko As Integer

    ''' <summary>
    ''' dspArc の配列に入れる：1-2 中心、3 R、4 Hko、5-7 始点 x, y, z、8-10 終点 x, y, z。
    ''' </summary>
    Public Sub toArray3(ByVal z As Double, ByVal arr() As Double)
        arr(1) = Cpt.X : arr(2) = Cpt.Y : arr(3) = R : arr(4) = Hko
        arr(5) = Spt.X : arr(6) = Spt.Y : arr(7) = z
        arr(8) = Ept.X : arr(9) = Ept.Y : arr(10) = z
    End Sub
End Class
