' Draws a contour from the shared vertex arrays Xvv/Yvv with corner radii Rvv into PictureBox1
' under a selectable view rotation, and lets the user zoom by dragging a frame. Every redraw
' follows one path: a handler assigns the shared grp to a Graphics, calls CirclePlot, and for
' CreateGraphics disposes it afterwards. CirclePlot clears the box and then draws the grid, center
' line, axes, contour (Figure) and tool circles (DispTool), each optional layer gated by a flag.
' View buttons rebuild the rotation lists and rescale, while toggles, Paint and zoom redraw at the
' current Scal so a zoom is kept.
#Region " Option, Imports "
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
#End Region

Public Class FormGraphFigure

    ''' <summary>
    ''' Layer flags gating the grid, center line, axes and tool circles in CirclePlot; each toggle
    ''' handler copies its button's Checked state into one of them.
    ''' </summary>
    Dim icl As Boolean, ictr As Boolean, ixyz As Boolean, icir As Boolean
    ''' <summary>
    ''' ia and angL are filled pairwise from index 1 by the view handlers and passed to rot3dp; a 0
    ''' in ia follows the last pair used, and entries beyond it keep older values.
    ''' </summary>
    Dim ia(6) As Integer
    Dim angL(6) As Double

    ''' <summary>
    ''' Passed to carln: 1 for the XY and oblique views, 2 for XZ, 3 for YZ.
    ''' </summary>
    Dim type As Integer
    ''' <summary>
    ''' Shared by the grid, center line and axes layers; CirclePlot sets its color and width before
    ''' each, so no layer inherits another's style.
    ''' </summary>
    Dim nxtPen As New Pen(System.Drawing.Color.Silver, 1)
    Dim myBrush As New SolidBrush(Color.Red)
    Dim Pwidth As Integer, Pheight As Integer

    ''' <summary>
    ''' theRectangle holds the screen-coordinate frame last drawn reversibly; drawing the same
    ''' rectangle again erases it, so it must always match what is on screen.
    ''' </summary>
    Dim isDrag As Boolean = False
    Dim theRectangle As New Rectangle(New Point(0, 0), New Size(0, 0))
    ''' <summary>
    ''' Screen coordinates of the drag corners; an endPoint of (0,0) means the mouse has not moved
    ''' since the press.
    ''' </summary>
    Dim startPoint As Point, endPoint As Point
    Dim Pos1 As Point, Pos2 As Point

#Region " 起動処理 "
    Private Sub FormGraphFigure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        icl = True
        ictr = True
        ixyz = True
        icir = True

        ' Buttons start checked to match the flags, since the toggle handlers read Checked rather
        ' than flipping the flags.
        ToolBtnCarline.Checked = True
        ToolBtnCentLine.Checked = True
        ToolBtnAxis.Checked = True
        ToolBtnDia.Checked = True

        ' Same initial view as ToolXY_Click: type 1 with a 0 at ia(1).
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)
        ' The origin is added before every vertex, so the extent found by MaxMinArea includes it
        ' as well as the contour.
        Area1.clear()
        Area1.pnt(0, 0, 0)
        For i As Integer = 1 To Num
            Area1.pnt(Xvv(i), Yvv(i))
        Next

        MaxMinArea(Area1)

        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height
        setscale(Pwidth, Pheight, 0.9)
        ' The scale is rejected above 1000 and the form is closed instead of drawn.
        If Scal > 1000 Then
            MsgBox("倍率：" & Scal & "　大きすぎて描画できません。")
            Me.Close()
        End If

        ' Captions are replaced only in English mode; otherwise the controls keep their own text.
        If English Then
            Me.Text = "Easy Profile  Draw figure ( grid interval 10mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnDia.Text = "Tool Dia "
            ToolEnd.Text = "Close"
        End If
    End Sub
#End Region

    '=========================================================================
    '   グラフ再描画ボタン
    '=========================================================================
#Region " ToolDisplay_click　すべて再描画 "
    Private Sub ToolDisplay_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click

        ' grp must be assigned before CirclePlot, because all drawing routines write through it.
        grp = PictureBox1.CreateGraphics()
        CirclePlot(0)
        grp.Dispose()

    End Sub
    ''' <summary>
    ''' reset = 1 recomputes the extent and scale, as after a view change; 0 keeps the current Scal,
    ''' so a zoom survives. Later layers paint over earlier ones, so the contour and tool circles
    ''' sit on top of the grid and axes.
    ''' </summary>
    Private Sub CirclePlot(ByVal reset As Integer)
        Dim cl As Double

        grp.Clear(System.Drawing.Color.Black)

        If reset = 1 Then
            MaxMinArea(Area1)
            Pwidth = PictureBox1.Width
            Pheight = PictureBox1.Height
            setscale(Pwidth, Pheight, 0.9)
        End If

        ' Grid interval handed to carln, matching the 10 mm stated in the English title.
        cl = 10
        If icl = True Then
            nxtPen.Color = Color.MediumBlue
            nxtPen.Width = 1
            carln(type, cl, nxtPen)
        End If

        If ictr = True Then
            nxtPen.Color = Color.GreenYellow
            nxtPen.Width = 2
            'センターライン
            cenln(nxtPen)
        End If

        If ixyz = True Then
            nxtPen.Color = Color.Red
            nxtPen.Width = 3
            'XYZ軸 
            zahyokei(nxtPen)
        End If

        Figure()

        If icir = True Then
            DispTool()
        End If

    End Sub
#End Region

#Region " Figure() "
    ''' <summary>
    ''' Draws the contour as a polyline, then the corner arcs. A positive Rvv(i) is an arc of that
    ''' radius between the two segments meeting at vertex i. A negative Rvv repeated at i and i+1,
    ''' with a point i+2 after them, is an arc tangent to three segments. Arcs are red where the
    ''' radius is below CutR + Nokoshi, else cyan.
    ''' </summary>
    Private Sub Figure()
        Dim i As Integer
        Dim p13(3), p24(3) As Double
        Dim cls As Double
        Dim Dn As Integer, jrl As Integer, jc As Integer
        Dim df1 As Double, df2 As Double
        Dim sarc(10) As Double
        Dim l1 As Line, l2 As Line, l3 As Line
        Dim L12 As New Line, L23 As New Line
        Dim q0 As New Pnt
        Dim rp As Pnt, rq As Pnt
        Dim arrc3 As New Arc

        ' The arc loop below changes myPen's color, so it is reset here for the polyline on each
        ' call.
        myPen.color = Color.Cyan
        myPen.width = 1

        ' The contour is drawn at a third coordinate of 0.
        p13(3) = 0
        p24(3) = 0

        ' Each consecutive pair of vertices is joined; with fewer than two vertices nothing is
        ' drawn.
        For i = 1 To Num
            If i = 1 Then
                p13(1) = Xvv(i)
                p13(2) = Yvv(i)
            Else
                p24(1) = Xvv(i)
                p24(2) = Yvv(i)
                GoLine(p13, p24)
                p13(1) = p24(1)
                p13(2) = p24(2)
            End If
        Next

        ' Entries 7 and 10 stay 0 for every arc; the others are set per arc before each dspArc
        ' call.
        sarc(7) = 0
        sarc(10) = 0
        '-----------  新ロジック  ------------
        i = 2
        While i < Num
            If Rvv(i) > 0 Then
                cls = Rvv(i)
                l1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                l2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                q0 = New Pnt(Xvv(i + 1), Yvv(i + 1))
                ' RorL gives which side of l1 the next vertex lies on; 0 skips the vertex, and
                ' Continue While bypasses the bottom increment, so i still advances by one.
                jrl = l1.RorL(q0)

                If jrl = 0 Then
                    i += 1
                    Continue While
                ElseIf jrl = 1 Then     ' L1は右オフセット
                    L12 = l1.Para(1, cls)
                    L23 = l2.Para(1, cls)
                    sarc(4) = 3
                    If cls < CutR + Nokoshi Then
                        Dn = 1
                    Else
                        Dn = 0
                    End If
                ElseIf jrl = 2 Then
                    L12 = l1.Para(2, cls)
                    L23 = l2.Para(2, cls)
                    sarc(4) = 2
                    Dn = 0
                End If

                ' Only a positive jc draws the arc; q0 is overwritten with the intersection point.
                L12.Intsec(L23, q0, jc, df1, df2)
                If jc > 0 Then
                    sarc(1) = q0.X
                    sarc(2) = q0.Y
                    sarc(3) = cls
                    rp = New Pnt
                    rq = New Pnt
                    ' The feet of the perpendiculars from the center to the original segments are
                    ' the arc's end points on l1 and l2.
                    l1.Perpen(q0, rp, df1)     ' 交点より直線に垂線の足の座標
                    l2.Perpen(q0, rq, df2)
                    sarc(5) = rp.X
                    sarc(6) = rp.Y
                    sarc(8) = rq.X
                    sarc(9) = rq.Y

                    If Dn = 1 Then
                        myPen.color = Color.Red
                    Else
                        myPen.color = Color.Cyan
                    End If
                    dspArc(sarc)

                End If

            ElseIf Rvv(i) < 0 Then
                ' Two equal negative radii at i and i+1 mark one arc tangent to the three segments
                ' i-1..i, i..i+1 and i+1..i+2; the i+1 < Num test ensures point i+2 exists.
                If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                    l1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                    l2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                    l3 = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))
                    If l1.Arc3Line(l2, l3, arrc3) = True Then
                        ' The color is chosen only when the arc center lies on side 1 of the
                        ' middle segment; otherwise myPen keeps the color it already has.
                        jrl = l2.RorL(arrc3.Cpt)
                        If jrl = 1 Then
                            If arrc3.R < (CutR + Nokoshi) Then
                                myPen.color = Color.Red
                            Else
                                myPen.color = Color.Cyan
                            End If
                        End If
                        arrc3.toArray3(0, sarc)
                        dspArc(sarc)
                        ' Both marked vertices belong to this arc, so with the bottom increment i
                        ' advances by two; if Arc3Line fails, i advances by one.
                        i += 1
                    End If
                End If
            End If
            i += 1
        End While
        '-------------------------------------
    End Sub
#End Region

#Region "工具半径の描画"
    ''' <summary>
    ''' For each sharp interior corner (Rvv = 0) turning to side 1, offsets both adjacent segments
    ''' by CutR and draws a CutR circle at their intersection, where a tool of that radius touches
    ''' both segments. Yellow marks jc = 4, red any other nonzero jc.
    ''' </summary>
    Private Sub DispTool()
        Dim i As Integer, jc As Integer
        Dim df1 As Double, df2 As Double
        Dim cir(5) As Double
        Dim l1 As Line, l2 As Line
        Dim L As Line
        Dim q0 As New Pnt

        ' cir(4) holds the circle radius CutR; cir(1) and cir(2) receive the center for each
        ' corner.
        cir(3) = 0
        cir(4) = CutR
        cir(5) = 1

        For i = 2 To Num - 1
            If Rvv(i) = 0 Then
                l1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                l2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))

                If l1.RorL(l2.EP) = 1 Then
                    Dim l01 As Line = l1.Para(1, CutR)
                    L = l2.Para(1, CutR)
                    l01.Intsec(L, q0, jc, df1, df2)
                    ' Any nonzero jc is drawn, negative values included.
                    If jc <> 0 Then     ' 以前はjc>0にしていた
                        If jc = 4 Then
                            myPenC.color = Color.Yellow
                        Else
                            myPenC.color = Color.Red
                        End If
                        cir(1) = q0.X
                        cir(2) = q0.Y
                        dspCir(cir)
                    End If
                End If

            End If
        Next

    End Sub
#End Region

    '=========================================================================
    '   表示方向の切替
    '=========================================================================
#Region " ToolXY_Click ほか　表示方向切替 "
    ''' <summary>
    ''' Each view handler rebuilds the rotation lists, calls rot3dp, then redraws with reset 1 so
    ''' the extent and scale fit the new projection, discarding any zoom.
    ''' </summary>
    Private Sub ToolXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXY.Click
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub
    ''' <summary>
    ''' A single rotation pair of (3, -90) before the terminating 0.
    ''' </summary>
    Private Sub ToolXZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXZ.Click
        type = 2
        ia(1) = 3
        angL(1) = -90
        ia(2) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' Two rotation pairs, (1, -90) then (3, -90).
    ''' </summary>
    Private Sub ToolYZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolYZ.Click
        type = 3
        ia(1) = 1
        angL(1) = -90
        ia(2) = 3
        angL(2) = -90
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub
    ''' <summary>
    ''' The oblique views share this pattern and differ only in the angles: 30, -30, -150 or 150 for
    ''' the first pair, -60 or -30 for the second.
    ''' </summary>
    Private Sub ToolView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1
        'rotation angle setting        
        ia(1) = 1
        angL(1) = -30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0

        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1
        ia(1) = 1
        angL(1) = 150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub

#End Region

    '=========================================================================
    '   カーラインボタン（トグルボタン）
    '=========================================================================
#Region " ToolCarline_Click　カーライン描画表示/非表示 (トグルボタン) "
    ''' <summary>
    ''' Toggles redraw with reset 0, so the current zoom and view are kept.
    ''' </summary>
    Private Sub ToolBtnCarline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.Click

        If ToolBtnCarline.Checked = True Then
            icl = True
        Else
            icl = False
        End If
        grp = PictureBox1.CreateGraphics()
        CirclePlot(0)
        grp.Dispose()
    End Sub
#End Region

    '=========================================================================
    '   センターラインボタン（トグルボタン）
    '=========================================================================
#Region " ToolCentLine_Click　センターライン描画表示/非表示 (トグルボタン) "
    Private Sub ToolBtnCentLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ToolBtnCentLine.Click

        If ToolBtnCentLine.Checked = True Then
            ictr = True
        Else
            ictr = False
        End If
        grp = PictureBox1.CreateGraphics()
        CirclePlot(0)
        grp.Dispose()
    End Sub
#End Region

    '=========================================================================
    '   ＸＹＺ軸ボタン（トグルボタン）
    '=========================================================================
#Region " ToolAxis_Click　ＸＹＺ軸描画表示/非表示 (トグルボタン) "
    Private Sub ToolBtnAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.Click
        If ToolBtnAxis.Checked = True Then
            ixyz = True
        Else
            ixyz = False
        End If
        grp = PictureBox1.CreateGraphics()
        CirclePlot(0)
        grp.Dispose()
    End Sub
#End Region

#Region " ToolBtnDia_Click　工具径描画表示/非表示 (トグルボタン) "
    Private Sub ToolBtnDia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ToolBtnDia.Click
        If ToolBtnDia.Checked = True Then
            icir = True
        Else
            icir = False
        End If
        grp = PictureBox1.CreateGraphics()
        CirclePlot(0)
        grp.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' The Graphics is owned by the Paint event, so it is not disposed here; reset 0 keeps the zoom
    ''' on repaints.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        grp = e.Graphics
        CirclePlot(0)
    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The start point is recorded for any button, but only the left button starts a drag frame.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender _
        As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles PictureBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isDrag = True
        End If
        ' マウスのダウン位置を保存する
        Dim ctl As Control = CType(sender, Control)
        startPoint = ctl.PointToScreen(New Point(e.X, e.Y))
        ' Cleared so that a release without movement is rejected in MouseUp.
        endPoint = New Point(0, 0)
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender _
        As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles PictureBox1.MouseMove
        If isDrag Then
            '前に描いた枠を消す
            ControlPaint.DrawReversibleFrame(theRectangle, _
                BackColor, FrameStyle.Dashed)
            '新しい枠を描く
            'End Pointを取得する
            endPoint = (CType(sender, Control)).PointToScreen( _
                New Point(e.X, e.Y))
            'Rectangleオブジェクトの作成
            Dim wid As Integer = endPoint.X - startPoint.X
            Dim hgt As Integer = endPoint.Y - startPoint.Y
            ' Width and height go negative when dragging up or left; the zoom uses absolute
            ' differences.
            theRectangle = New Rectangle( _
                startPoint.X, startPoint.Y, wid, hgt)
            '長方形を描く
            ControlPaint.DrawReversibleFrame(theRectangle, BackColor, FrameStyle.Dashed)
        End If
    End Sub

#Region "拡大操作"
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles PictureBox1.MouseUp
        Try
            Dim i As Integer
            isDrag = False
            'マウスドラッグが終わったときの後始末
            ControlPaint.DrawReversibleFrame( _
                theRectangle, BackColor, FrameStyle.Dashed)
            Dim r As Rectangle
            ' Every form control whose screen rectangle intersects the dragged frame is tinted.
            For i = 0 To Me.Controls.Count - 1
                '各コントロールのクライアントのRectangleを取得
                r = Me.Controls(i).RectangleToScreen( _
                    Me.Controls(i).ClientRectangle)
                If r.IntersectsWith(theRectangle) Then
                    Me.Controls(i).BackColor = Color.BurlyWood
                End If
            Next i
            '取得した領域に含まれるコントロールを
            'バックカラーをBurlyWoodに変更する
            '初期化
            theRectangle = New Rectangle(0, 0, 0, 0)
            ' A (0,0) start or end point means no frame was dragged; the end point is set back to
            ' (0,0) at each press, and both after each completed zoom.
            If startPoint.X = 0 And startPoint.Y = 0 Then
                Exit Sub
            End If
            If endPoint.X = 0 And endPoint.Y = 0 Then
                Exit Sub
            End If
            ' Frames under 10 pixels in either direction are ignored, so a plain click does not
            ' zoom.
            If Math.Abs(startPoint.X - endPoint.X) < 10 _
                Or Math.Abs(startPoint.Y - endPoint.Y) < 10 Then
                Exit Sub
            End If

            ' スクリーン座標をクライアント座標にに変換
            Pos1 = PictureBox1.PointToClient(startPoint)
            Pos2 = PictureBox1.PointToClient(endPoint)
            If Math.Abs(Pos1.X - Pos2.X) < 10 _
               Or Math.Abs(Pos1.Y - Pos2.Y) < 10 Then
                Exit Sub
            End If
            ' 描画域の大きさを取得
            Pwidth = PictureBox1.Width        ' 描画域の幅(pixcel)
            Pheight = PictureBox1.Height      ' 描画域の高さ(pixcel)

            Dim cp, cq As Integer

            '-------   新しい描画範囲の設定   -----
            Dim r_p As Double
            Dim r_q As Double
            Dim k As Double
            cp = CInt(Pwidth / 2)
            cq = CInt(Pheight / 2)
            ' k is the larger of the width and height ratios, so the whole frame fits after
            ' zooming. Example: 800x600 box, 200x100 frame: r_p = 0.25, r_q ≈ 0.167, k = 0.25, and
            ' Scal grows fourfold.
            r_p = Math.Abs(Pos2.X - Pos1.X) / Pwidth
            r_q = Math.Abs(Pos2.Y - Pos1.Y) / Pheight  '新枠高さの表示域高さとの比(0<r<1)
            If r_p > r_q Then
                k = r_p
            Else
                k = r_q
            End If
            'マウスの中点がグラフのどこにあるか
            Dim xk, xq As Double
            Dim yq As Integer
            ' Converts the frame center from pixels to graph units with the old Scal, the x axis
            ' to the right and the y axis pointing up.
            xk = (CInt((Pos1.X + Pos2.X) / 2) - xp) / Scal

            yq = CInt((Pos1.Y + Pos2.Y) / 2)
            xq = (yp - yq) / Scal
            'スケール変更
            Scal = Scal / k
            ' With the new Scal, the offsets are recomputed so the same graph point maps to the
            ' box center (cp, cq).
            xp = cp - xk * Scal
            yp = cq + xq * Scal

            grp = PictureBox1.CreateGraphics()
            CirclePlot(0)
            grp.Dispose()

            ' Both corners are reset so a later release without a new drag exits early.
            startPoint = New Point(0, 0)
            endPoint = New Point(0, 0)

        Catch ex As Exception
            ' Any error only shows its message; isDrag is already cleared and the frame erased by
            ' then.
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
