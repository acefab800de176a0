''' <summary>
''' ZukeiPlot と ncplotC が記録した輪郭とＮＣパスを FormGraphFigure と同じ形で描く。
''' 早送りは黄、切削は白、輪郭は水色。
''' </summary>
Public Class FormGraphCircle

    ''' <summary>
    ''' Show flags for the grid, centre lines and axes, read by CirclePlot.
    ''' </summary>
    Dim icl As Boolean, ictr As Boolean, ixyz As Boolean
    ''' <summary>
    ''' Rotation list for rot3dp; a 0 entry ends it.
    ''' </summary>
    Dim ia(6) As Integer
    Dim angL(6) As Double
    ''' <summary>
    ''' Grid plane for carln: 1 XY, 2 XZ, 3 YZ.
    ''' </summary>
    Dim type As Integer
    Dim nxtPen As New Pen(System.Drawing.Color.Silver, 1)

    Private Sub FormGraphCircle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        icl = True
        ictr = True
        ixyz = True
        type = 1
        ' A 0 first entry makes rot3dp give the XY top view.
        ia(1) = 0
        rot3dp(ia, angL)

        MaxMinArea(Area1)
        setscale(PictureBox1.Width, PictureBox1.Height, 0.9)
        ' A scale above 1000 means the range has no size or is too small to fit in the picture, so
        ' the form closes.
        If Scal > 1000 Then
            If English Then
                MsgBox("Scale : " & Scal & "  Too large to draw.", , "Error!")
            Else
                MsgBox("倍率：" & Scal & "　大きすぎて描画できません。", , "エラー！")
            End If
            Me.Close()
        End If

        If English Then
            Me.Text = "Easy Profile  Draw NC data ( grid interval 10mm  Rapid: yellow  Cutting: white  Contour: cyan )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolEnd.Text = "Close"
        End If
    End Sub

    '   grid, centre lines, axes, then the recorded contour and NC path. reset 1 fits the drawing
    '   to the picture again.
    Protected Sub CirclePlot(ByVal reset As Integer)
        ' grp must already be set by the caller.
        grp.Clear(System.Drawing.Color.Black)
        If reset = 1 Then
            MaxMinArea(Area1)
            setscale(PictureBox1.Width, PictureBox1.Height, 0.9)
        End If
        If icl Then
            nxtPen.Color = Color.MediumBlue
            nxtPen.Width = 1
            ' The grid spacing is fixed at 10 units.
            carln(type, 10, nxtPen)
        End If
        If ictr Then
            nxtPen.Color = Color.GreenYellow
            nxtPen.Width = 2
            cenln(nxtPen)
        End If
        If ixyz Then
            nxtPen.Color = Color.Red
            nxtPen.Width = 3
            zahyokei(nxtPen)
        End If
        PlotDraw()
    End Sub

    Private Sub ToolDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click
        ' Draws at once on a temporary Graphics and disposes it; repaints go through
        ' PictureBox1_Paint.
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub

    '   表示方向の切替（FormGraphFigure と同じ回転）
    Private Sub ToolView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ToolXY.Click, ToolXZ.Click, ToolYZ.Click, ToolView1.Click, ToolView1a.Click, ToolView2.Click, _
        ToolView3.Click, ToolView3a.Click, ToolView4.Click
        type = 1
        ' Clearing entry 3 makes rot3dp stop after at most two rotations.
        ia(3) = 0
        If sender Is ToolXY Then
            ia(1) = 0
        ElseIf sender Is ToolXZ Then
            type = 2
            ia(1) = 3 : angL(1) = -90 : ia(2) = 0
        ElseIf sender Is ToolYZ Then
            type = 3
            ' Z by -90 and then a tilt of -90 give u = y and v = z: Y to the right, Z up.
            ia(1) = 1 : angL(1) = -90 : ia(2) = 3 : angL(2) = -90
        Else
            ' Oblique views turn about Z by angL(1) and then tilt about the screen X axis by
            ' angL(2); type stays 1, so the grid lies in XY.
            ia(1) = 1 : ia(2) = 3
            If sender Is ToolView1 Then
                angL(1) = 30 : angL(2) = -60
            ElseIf sender Is ToolView1a Then
                angL(1) = 30 : angL(2) = -30
            ElseIf sender Is ToolView2 Then
                angL(1) = -30 : angL(2) = -60
            ElseIf sender Is ToolView3 Then
                angL(1) = -150 : angL(2) = -60
            ElseIf sender Is ToolView3a Then
                angL(1) = -150 : angL(2) = -30
            Else
                angL(1) = 150 : angL(2) = -60
            End If
        End If
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        CirclePlot(1)
        grp.Dispose()
    End Sub

    '   カーライン・センターライン・座標系の表示／非表示
    Private Sub ToolToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ToolBtnCarline.Click, ToolBtnCentLine.Click, ToolBtnAxis.Click
        ' All three states are read, whichever button was clicked.
        icl = ToolBtnCarline.Checked
        ictr = ToolBtnCentLine.Checked
        ixyz = ToolBtnAxis.Checked
        grp = PictureBox1.CreateGraphics()
        ' 0 keeps the current scale and placement.
        CirclePlot(0)
        grp.Dispose()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' The Graphics belongs to the paint event, so it is not disposed here.
        grp = e.Graphics
        CirclePlot(0)
    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()
    End Sub
End Class
