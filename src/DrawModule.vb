''' <summary>
''' 図形とＮＣパスの描画。点 (X, Y, Z) は rot3dp の回転で (u, v) に投影し、
''' 画面の x = xp + u * Scal、y = yp - v * Scal に描く。
''' </summary>
Public Module DrawModule
    ''' <summary>
    ''' Shared drawing surface: every drawing routine here draws on it, so callers set it to a paint
    ''' or CreateGraphics object first.
    ''' </summary>
    Public grp As Graphics
    ''' <summary>
    ''' Pen for GoLine and dspArc; PlotDraw recolours it for each record, so its colour is always
    ''' that of the last record drawn.
    ''' </summary>
    Public myPen As New Pen(Color.Cyan, 1)
    Public myPenC As New Pen(Color.Yellow, 1)
    ''' <summary>
    ''' Pixels per unit and the pixel position of the projected origin, set by setscale and read by
    ''' Scr.
    ''' </summary>
    Public Scal As Double, xp As Double, yp As Double
    Public Area1 As New Area

    ' ZukeiPlot と ncplotC が記録した描画データ。(0) が種類：1 輪郭、2 早送り、3 切削直線
    ' （1..3 始点、4..6 終点）、4 切削円弧（1..10 は dspArc の sarc と同じ並び）。
    Public PlotData As New List(Of Double())
    Public Const PlotContour As Integer = 1, PlotRapid As Integer = 2, PlotCut As Integer = 3, PlotArc As Integer = 4

    ''' <summary>
    ''' Rows 1 and 2 give the screen u and v; row 3 is depth, kept only so later rotations combine
    ''' correctly.
    ''' </summary>
    Dim rm(3, 3) As Double                      ' 表示の回転行列
    Dim umin, umax, vmin, vmax As Double        ' 投影後の範囲
    ''' <summary>
    ''' Filled by MaxMinArea: the u and v limits feed setscale, and the 1-based 3D limits feed carln
    ''' and cenln.
    ''' </summary>
    Dim emin(3), emax(3) As Double              ' 3次元の範囲
    Dim axFont As New Font(FontFamily.GenericSansSerif, 10)

#Region " 表示方向と倍率 "
    ''' <summary>
    ''' ia(1..) の軸で順に angL(1..) 度回す（ia が 0 で終わり）。1 は Z 軸、2 は Y 軸、3 は画面の X 軸
    ''' まわり。後の回転は画面に固定した軸まわりに掛かる。
    ''' </summary>
    Public Sub rot3dp(ByVal ia() As Integer, ByVal angL() As Double)
        Dim i As Integer, j As Integer, k As Integer
        Dim r(3, 3) As Double, w(3, 3) As Double
        Dim c As Double, s As Double

        For i = 1 To 3
            For j = 1 To 3
                ' Start from the identity, so an ia whose first entry is 0 gives the plain XY top
                ' view (u = x, v = y).
                rm(i, j) = If(i = j, 1, 0)
            Next
        Next
        k = 1
        ' Stops at the first 0 entry or at the end of ia; AndAlso keeps ia(k) from being read past
        ' its end.
        Do While k <= UBound(ia) AndAlso ia(k) <> 0
            c = Math.Cos(angL(k) * Math.PI / 180)
            s = Math.Sin(angL(k) * Math.PI / 180)
            For i = 1 To 3
                For j = 1 To 3
                    ' Reset r each step, because each case overwrites only its own four entries
                    ' and would otherwise keep another axis's values.
                    r(i, j) = If(i = j, 1, 0)
                Next
            Next
            Select Case ia(k)
                Case 1      ' Z 軸まわり
                    r(1, 1) = c : r(1, 2) = -s : r(2, 1) = s : r(2, 2) = c
                Case 2      ' Y 軸まわり
                    r(1, 1) = c : r(1, 3) = s : r(3, 1) = -s : r(3, 3) = c
                Case 3      ' 画面の X 軸まわり（傾き）
                    ' For example, 3 with -90 gives c = 0 and s = -1, so row 2 becomes (0, 0, 1)
                    ' and v = z: the XZ view with Z up.
                    r(2, 2) = c : r(2, 3) = -s : r(3, 2) = s : r(3, 3) = c
            End Select
            For i = 1 To 3
                For j = 1 To 3
                    ' w = r × rm puts the new rotation on the left, which makes it turn about the
                    ' screen's axes rather than the part's.
                    w(i, j) = r(i, 1) * rm(1, j) + r(i, 2) * rm(2, j) + r(i, 3) * rm(3, j)
                Next
            Next
            ' Copy instead of sharing w, because w is rewritten on the next step while rm is still
            ' being read.
            rm = w.Clone()
            k += 1
        Loop
    End Sub

    '   点の画面座標（ピクセル）
    Private Function Scr(ByVal x As Double, ByVal y As Double, ByVal z As Double) As PointF
        Dim u As Double = rm(1, 1) * x + rm(1, 2) * y + rm(1, 3) * z
        Dim v As Double = rm(2, 1) * x + rm(2, 2) * y + rm(2, 3) * z
        ' Screen y grows downward, so v is subtracted to put +v up.
        Return New PointF(CSng(xp + u * Scal), CSng(yp - v * Scal))
    End Function

    ''' <summary>
    ''' a の点の範囲：3次元の最小・最大と、今の表示方向での投影の最小・最大。
    ''' </summary>
    Public Sub MaxMinArea(ByVal a As Area)
        ' The first point seeds every limit; with no points nothing changes and the previous
        ' limits stay. PlotClear always adds the origin, so Area1 is not empty after it.
        Dim first As Boolean = True
        For Each p As Double() In a.pts
            Dim u As Double = rm(1, 1) * p(0) + rm(1, 2) * p(1) + rm(1, 3) * p(2)
            Dim v As Double = rm(2, 1) * p(0) + rm(2, 2) * p(1) + rm(2, 3) * p(2)
            If first Then
                umin = u : umax = u : vmin = v : vmax = v
                ' emin and emax are 1-based while stored points are 0-based, hence p(k - 1).
                For k As Integer = 1 To 3
                    emin(k) = p(k - 1) : emax(k) = p(k - 1)
                Next
                first = False
            Else
                umin = Math.Min(umin, u) : umax = Math.Max(umax, u)
                vmin = Math.Min(vmin, v) : vmax = Math.Max(vmax, v)
                For k As Integer = 1 To 3
                    emin(k) = Math.Min(emin(k), p(k - 1)) : emax(k) = Math.Max(emax(k), p(k - 1))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' 範囲が幅 width、高さ height の ratio を占め、中央に来るように Scal, xp, yp を決める。
    ''' 範囲に幅も高さもない時は Scal を 10000 にする（呼び側が 1000 を超えると閉じる）。
    ''' </summary>
    Public Sub setscale(ByVal width As Integer, ByVal height As Integer, ByVal ratio As Double)
        Dim du As Double = umax - umin, dv As Double = vmax - vmin
        ' Take the smaller fit so both sides stay inside: ratio 0.9, a 400 by 300 picture and a
        ' 100 by 50 range give Scal = 0.9 × min(4, 6) = 3.6.
        If du > 0 And dv > 0 Then
            Scal = ratio * Math.Min(width / du, height / dv)
        ElseIf du > 0 Then
            Scal = ratio * width / du
        ElseIf dv > 0 Then
            Scal = ratio * height / dv
        Else
            Scal = 10000
        End If
        ' Centres the range: for that example xp = 200 - 50 × 3.6 = 20 and yp = 150 + 25 × 3.6 =
        ' 240, so u 0..100 maps to x 20..380 and v 0..50 to y 240..60.
        xp = width / 2 - (umin + umax) / 2 * Scal
        yp = height / 2 + (vmin + vmax) / 2 * Scal
    End Sub
#End Region

#Region " 格子・センターライン・座標系 "
    ''' <summary>
    ''' 範囲を pitch の倍数に広げた格子。type 1 は XY 面、2 は XZ 面、3 は YZ 面。
    ''' </summary>
    Public Sub carln(ByVal type As Integer, ByVal pitch As Double, ByVal pen As Pen)
        Dim a As Integer, b As Integer
        ' a and b are the grid plane's two coordinates, 1-based as in emin; the third stays 0, so
        ' the grid lies in the plane through the origin.
        Select Case type
            Case 2 : a = 1 : b = 3
            Case 3 : a = 2 : b = 3
            Case Else : a = 1 : b = 2
        End Select
        ' Widen to whole pitches: X from -3 to 27 with pitch 10 becomes -10 to 30, giving five
        ' lines across.
        Dim alo As Double = Math.Floor(emin(a) / pitch) * pitch, ahi As Double = Math.Ceiling(emax(a) / pitch) * pitch
        Dim blo As Double = Math.Floor(emin(b) / pitch) * pitch, bhi As Double = Math.Ceiling(emax(b) / pitch) * pitch
        Dim p1(3), p2(3) As Double
        Dim k As Integer
        ' CInt rounds the line count, which absorbs small floating errors in the division.
        For k = 0 To CInt((ahi - alo) / pitch)
            p1(a) = alo + k * pitch : p1(b) = blo
            p2(a) = p1(a) : p2(b) = bhi
            DrawLn(pen, p1, p2)
        Next
        For k = 0 To CInt((bhi - blo) / pitch)
            p1(b) = blo + k * pitch : p1(a) = alo
            p2(b) = p1(b) : p2(a) = ahi
            DrawLn(pen, p1, p2)
        Next
    End Sub

    ''' <summary>
    ''' 原点を通る X, Y, Z のセンターライン（一点鎖線）。範囲より少し長く引く。
    ''' </summary>
    Public Sub cenln(ByVal pen As Pen)
        Dim mg As Double = 0
        Dim k As Integer
        For k = 1 To 3
            ' The margin is 5% of the largest extent; extents 40, 10 and 0 give 2.
            mg = Math.Max(mg, (emax(k) - emin(k)) * 0.05)
        Next
        pen.DashStyle = Drawing2D.DashStyle.DashDot
        For k = 1 To 3
            Dim p1(3), p2(3) As Double
            ' Each span includes the origin even when the data lies to one side: X from 10 to 50
            ' with margin 2 gives -2 to 52.
            p1(k) = Math.Min(emin(k), 0) - mg
            p2(k) = Math.Max(emax(k), 0) + mg
            DrawLn(pen, p1, p2)
        Next
        ' The pen is shared with the grid and axes, so its dash style is put back.
        pen.DashStyle = Drawing2D.DashStyle.Solid
    End Sub

    ''' <summary>
    ''' 原点の X, Y, Z 軸（60 ピクセルの長さ）と軸名。画面の奥へ向く軸は名前を書かない。
    ''' </summary>
    Public Sub zahyokei(ByVal pen As Pen)
        ' 60 pixels divided by the scale, so the axes keep the same screen length at any zoom.
        Dim L As Double = 60 / Scal
        Dim o(3) As Double
        Dim names() As String = {"", "X", "Y", "Z"}
        Dim p0 As PointF = Scr(0, 0, 0)
        Using br As New SolidBrush(pen.Color)
            For k As Integer = 1 To 3
                Dim p(3) As Double
                p(k) = L
                DrawLn(pen, o, p)
                Dim pe As PointF = Scr(p(1), p(2), p(3))
                ' The label is skipped when the tip lands within 5 pixels (x plus y distance) of
                ' the origin, as the Z axis does in the XY view.
                If Math.Abs(pe.X - p0.X) + Math.Abs(pe.Y - p0.Y) > 5 Then
                    grp.DrawString(names(k), axFont, br, pe.X + 2, pe.Y - 16)
                End If
            Next
        End Using
    End Sub
#End Region

#Region " 線・円弧・円 "
    Private Sub DrawLn(ByVal pen As Pen, ByVal p1() As Double, ByVal p2() As Double)
        ' Points are 1-based; element 0 of p1 and p2 is ignored.
        grp.DrawLine(pen, Scr(p1(1), p1(2), p1(3)), Scr(p2(1), p2(2), p2(3)))
    End Sub

    '   3次元の点 p1(1..3) から p2(1..3) へ myPen で線を引く
    Public Sub GoLine(ByVal p1() As Double, ByVal p2() As Double)
        DrawLn(myPen, p1, p2)
    End Sub

    ''' <summary>
    ''' sarc の円弧上の点（3 度ごと）。Hko 3 は始点から終点へ反時計回り、2 は時計回り。始点と終点が
    ''' 同じ時は一周。Z は始点から終点へ一様に変わる。
    ''' </summary>
    Private Function ArcPts(ByVal sarc() As Double) As List(Of Double())
        ' Start and end angles are measured from the centre.
        Dim a1 As Double = Math.Atan2(sarc(6) - sarc(2), sarc(5) - sarc(1))
        Dim a2 As Double = Math.Atan2(sarc(9) - sarc(2), sarc(8) - sarc(1))
        Dim sw As Double = a2 - a1
        ' Clockwise (G02): force the sweep into [-2π, 0); equal angles give -2π, a full turn, and
        ' the small tolerance turns a sweep of almost zero into a full turn too.
        If sarc(4) = 2 Then
            Do While sw >= -0.000000001
                sw -= 2 * Math.PI
            Loop
            Do While sw < -2 * Math.PI
                sw += 2 * Math.PI
            Loop
        Else
            ' Counter-clockwise: the sweep falls in (0, 2π]. Start 0° and end 90° give π/2 here,
            ' while the clockwise branch gives -3π/2, the other 270°.
            Do While sw <= 0.000000001
                sw += 2 * Math.PI
            Loop
            Do While sw > 2 * Math.PI
                sw -= 2 * Math.PI
            Loop
        End If
        ' About one segment per 3 degrees, at least 2: a 90° sweep gives 30 segments and 31
        ' points.
        Dim n As Integer = Math.Max(2, CInt(Math.Ceiling(Math.Abs(sw) / (3 * Math.PI / 180))))
        Dim pts As New List(Of Double())
        For k As Integer = 0 To n
            Dim a As Double = a1 + sw * k / n
            ' Element 0 is a placeholder so the points are 1-based for DrawLn; positions use the
            ' radius sarc(3), and Z moves linearly with k.
            pts.Add(New Double() {0, sarc(1) + sarc(3) * Math.Cos(a), sarc(2) + sarc(3) * Math.Sin(a), _
                                  sarc(7) + (sarc(10) - sarc(7)) * k / n})
        Next
        Return pts
    End Function

    ''' <summary>
    ''' 円弧を myPen で描く。sarc：1-2 中心、3 半径、4 方向（3 = G03、2 = G02）、5-7 始点、8-10 終点。
    ''' </summary>
    Public Sub dspArc(ByVal sarc() As Double)
        Dim pts As List(Of Double()) = ArcPts(sarc)
        For k As Integer = 1 To pts.Count - 1
            DrawLn(myPen, pts(k - 1), pts(k))
        Next
    End Sub

    ''' <summary>
    ''' 円を myPenC で描く。cir：1-2 中心、3 Z、4 半径。
    ''' </summary>
    Public Sub dspCir(ByVal cir() As Double)
        Dim pts As New List(Of PointF)
        For k As Integer = 0 To 120
            ' Steps of 3 degrees; k = 120 returns to the start angle and closes the circle.
            Dim a As Double = k * Math.PI / 60
            pts.Add(Scr(cir(1) + cir(4) * Math.Cos(a), cir(2) + cir(4) * Math.Sin(a), cir(3)))
        Next
        grp.DrawLines(myPenC, pts.ToArray())
    End Sub
#End Region

#Region " 輪郭とＮＣパスの記録と描画 "
    '   描画データと範囲を空にする（範囲には原点だけを入れる）
    Public Sub PlotClear()
        PlotData.Clear()
        Area1.clear()
        ' The origin always stays in the range, so the fit includes it even when the drawing lies
        ' away from it.
        Area1.pnt(0, 0, 0)
    End Sub

    ''' <summary>
    ''' 新しい描画を始め、輪郭 Xvv, Yvv(1..Num) を Z 0 に記録する。
    ''' </summary>
    Public Sub ZukeiPlot()
        PlotClear()
        For i As Integer = 1 To Num
            Area1.pnt(Xvv(i), Yvv(i), 0)
            ' One segment per consecutive pair; the last point is not joined back to the first,
            ' and Num below 2 records no segment.
            If i > 1 Then
                PlotData.Add(New Double() {PlotContour, Xvv(i - 1), Yvv(i - 1), 0, Xvv(i), Yvv(i), 0})
            End If
        Next
    End Sub

    ''' <summary>
    ''' NC ファイルの工具経路を描画データに加える（それまでのデータは残す）。読めない時、
    ''' 解釈できない語がある時は 1 を返し、何も加えない。それ以外は 0。
    ''' 解釈する語：G00/G01/G02/G03（モーダル）、G92、X Y Z、I J（始点から中心）、"%"、"( )" のコメント。
    ''' 経路を変えない G（G17 G20 G21 G40～G44 G49 G54～G59 G61 G64 G69 G80 G90 G94 G97）と
    ''' O N T H F S M D は読み飛ばす。始めの位置は原点。
    ''' </summary>
    Public Function ncplotC(ByVal path As String) As Integer
        ' Records and range points are collected here and added only at the end, so a file that
        ' fails part way leaves PlotData and Area1 as they were.
        Dim recs As New List(Of Double())
        Dim pts As New List(Of Double())
        ' Current tool position, 1-based with element 0 unused, starting at the origin.
        Dim pos() As Double = {0, 0, 0, 0}
        ' The motion mode carries over from line to line until another G00 to G03 changes it.
        Dim mode As Integer = 0
        Dim lines() As String

        Try
            lines = IO.File.ReadAllLines(path)
        Catch ex As Exception
            Return 1
        End Try

        For Each ln As String In lines
            ' コメントを除く
            Dim s As String = ln
            Dim c1 As Integer = s.IndexOf("(")
            Do While c1 >= 0
                Dim c2 As Integer = s.IndexOf(")", c1)
                ' A "(" with no ")" removes the rest of the line.
                If c2 < 0 Then c2 = s.Length - 1
                s = s.Remove(c1, c2 - c1 + 1)
                c1 = s.IndexOf("(")
            Loop
            s = s.Replace(" ", "").Replace(vbTab, "").ToUpper()
            If s = "" Or s = "%" Then Continue For

            Dim has(5) As Boolean, wv(5) As Double
            Dim g92set As Boolean = False
            Dim i As Integer = 0
            Do While i < s.Length
                Dim ch As Char = s(i)
                Dim j As Integer = i + 1
                ' A word is one letter plus the digits, points and signs after it: "G01X10.5Y-3"
                ' reads as G 1, X 10.5, Y -3. A letter with no number fails the parse.
                Do While j < s.Length AndAlso (Char.IsDigit(s(j)) Or s(j) = "."c Or s(j) = "-"c Or s(j) = "+"c)
                    j += 1
                Loop
                Dim v As Double
                If Not Double.TryParse(s.Substring(i + 1, j - i - 1), Globalization.NumberStyles.Float, _
                                       Globalization.CultureInfo.InvariantCulture, v) Then Return 1
                Select Case ch
                    Case "G"c
                        ' Compared as a number, so G1 and G01 are the same.
                        Select Case v
                            Case 0, 1, 2, 3 : mode = CInt(v)
                            Case 92 : g92set = True
                            Case 17, 20, 21, 40 To 44, 49, 54 To 59, 61, 64, 69, 80, 90, 94, 97
                            Case Else : Return 1
                        End Select
                    Case "X"c : has(1) = True : wv(1) = v
                    Case "Y"c : has(2) = True : wv(2) = v
                    Case "Z"c : has(3) = True : wv(3) = v
                    Case "I"c : has(4) = True : wv(4) = v
                    Case "J"c : has(5) = True : wv(5) = v
                    Case "O"c, "N"c, "T"c, "H"c, "F"c, "S"c, "M"c, "D"c
                    Case Else : Return 1
                End Select
                i = j
            Loop

            ' A copy of the position, so missing axes keep their values and the pos array already
            ' stored in pts is not changed.
            Dim tg() As Double = CType(pos.Clone(), Double())
            For k As Integer = 1 To 3
                If has(k) Then tg(k) = wv(k)
            Next
            If g92set Then
                ' G92 takes the given axes as the new current position without recording a move.
                pos = tg                ' 座標系の設定：動かない
                Continue For
            End If
            If Not (has(1) Or has(2) Or has(3) Or (mode >= 2 And (has(4) Or has(5)))) Then Continue For

            If mode <= 1 Then
                recs.Add(New Double() {If(mode = 0, PlotRapid, PlotCut), pos(1), pos(2), pos(3), tg(1), tg(2), tg(3)})
                pts.Add(pos)
                pts.Add(tg)
            Else
                Dim r As Double = Math.Sqrt(wv(4) ^ 2 + wv(5) ^ 2)
                If r = 0 Then Return 1
                Dim sarc() As Double = {PlotArc, pos(1) + wv(4), pos(2) + wv(5), r, If(mode = 3, 3, 2), _
                                        pos(1), pos(2), pos(3), tg(1), tg(2), tg(3)}
                recs.Add(sarc)
                ' The arc's intermediate points also go into the range, so an arc that bulges past
                ' its ends stays inside the fit.
                pts.AddRange(ArcPts(sarc))
            End If
            pos = tg
        Next

        PlotData.AddRange(recs)
        For Each p As Double() In pts
            Area1.pnt(p(1), p(2), p(3))
        Next
        Return 0
    End Function

    ''' <summary>
    ''' 記録した輪郭（水色）、早送り（黄）、切削（白）を描く。
    ''' </summary>
    Public Sub PlotDraw()
        myPen.Width = 1
        For Each r As Double() In PlotData
            ' Cutting lines and arcs both fall to white.
            Select Case CInt(r(0))
                Case PlotContour : myPen.Color = Color.Cyan
                Case PlotRapid : myPen.Color = Color.Yellow
                Case Else : myPen.Color = Color.White
            End Select
            ' An arc record has dspArc's layout with the kind in element 0, which ArcPts ignores,
            ' so the record is passed on as it is.
            If r(0) = PlotArc Then
                dspArc(r)
            Else
                ' Element 0 is padded so the points are 1-based for GoLine.
                GoLine(New Double() {0, r(1), r(2), r(3)}, New Double() {0, r(4), r(5), r(6)})
            End If
        Next
    End Sub
#End Region
End Module

''' <summary>
''' 描画範囲を決める点の集まり。
''' </summary>
Public Class Area
    ''' <summary>
    ''' Each point is {x, y, z}, 0-based unlike the module's other arrays.
    ''' </summary>
    Friend pts As New List(Of Double())

    Public Sub clear()
        pts.Clear()
    End Sub

    Public Sub pnt(ByVal x As Double, ByVal y As Double, Optional ByVal z As Double = 0)
        pts.Add(New Double() {x, y, z})
    End Sub
End Class
