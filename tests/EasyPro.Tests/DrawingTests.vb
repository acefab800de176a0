''' <summary>
''' The figure, the NC path views and the multi-file NC display, driven through the screens, then
''' the drawing rules of DrawModule.
''' </summary>
Public Class DrawingTests

    ' Contour: a sharp left corner at (50,0) and a corner R10 at (50,30). Approach and escape by
    ' coordinates, away from the contour; passes at Z -2 and -4, back to the rapid height.
    Private Shared Function Screen(ByVal f As Form, ByVal dir As String) As Form
        ' Shown first so the screen's Load has already run and the values set below overwrite
        ' whatever it restored, not the other way round.
        f.Show()
        For Each kv In New Dictionary(Of String, String) From {
            {"txtZrapid", "10"}, {"txtZFchange", "0"}, {"txtHeight", "0"}, {"txtDepth", "4"},
            {"txtDia", "10"}, {"txtD", "1"}, {"txtFeed", "300"}, {"txtSpeed", "1000"},
            {"txtPitch", "2"}, {"txtKaisu", "2"}, {"txtX1", "-20"}, {"txtY1", "-20"},
            {"txtX2", "-20"}, {"txtY2", "40"}, {"txtDir", dir}, {"txtFile", "r.nc"}, {"txtFile3", "c.nc"}}
            ' The four screens do not share every field, so a name a screen lacks is skipped
            ' instead of indexed.
            Dim c() As Control = f.Controls.Find(kv.Key, True)
            If c.Length > 0 Then c(0).Text = kv.Value
        Next
        ' Unlike the fields, these five option buttons are indexed directly, so every screen
        ' passed in must have all of them or Find(...)(0) throws.
        For Each n As String In {"rbnCood1", "rbnLine1", "rbnCood2", "rbnLine2", "rbnRapid"}
            CType(f.Controls.Find(n, True)(0), RadioButton).Checked = True
        Next
        Dim g As DataGridView = CType(f.Controls.Find("DataGridView1", True)(0), DataGridView)
        ' Clearing drops rows restored from an earlier close, so the contour is exactly the four
        ' rows below.
        g.Rows.Clear()
        g.Rows.Add("", "0", "0")
        g.Rows.Add("", "50", "0")
        ' The fourth cell, 10, is the corner radius at (50,30) that the figure test expects to see
        ' drawn as an arc.
        g.Rows.Add("", "50", "30", "10")
        g.Rows.Add("", "0", "30")
        Return f
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' A fresh bitmap per call, so a view is captured again after it changes (as after ToolXZ).
    ''' </summary>
    Private Shared Function Render(ByVal pb As PictureBox) As Bitmap
        Dim bmp As New Bitmap(pb.Width, pb.Height)
        pb.DrawToBitmap(bmp, New Rectangle(0, 0, pb.Width, pb.Height))
        Return bmp
    End Function

    ' True when colour c is within 2 pixels of the drawing point (u across, v up) of the view shown.
    Private Shared Function At(ByVal bmp As Bitmap, ByVal c As Color, ByVal u As Double, ByVal v As Double) As Boolean
        ' xp, yp and Scal are the shared mapping of the view drawn last; screen rows grow
        ' downward, so v is subtracted. With Scal 1.8, xp 10 and yp 145, the point (50,25) lands
        ' on pixel (100,100).
        Dim px As Integer = CInt(xp + u * Scal), py As Integer = CInt(yp - v * Scal)
        For i As Integer = px - 2 To px + 2
            For j As Integer = py - 2 To py + 2
                ' Pixels outside the bitmap are skipped rather than read, and a match must be the
                ' exact ARGB value.
                If i >= 0 And j >= 0 And i < bmp.Width And j < bmp.Height AndAlso bmp.GetPixel(i, j).ToArgb() = c.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub Figure_ShowsContourArcAndToolCircle()
        Ui.CleanIni()
        Dim f As Form = Screen(New FormProfileR, Ui.TempDir())
        Dim ok As New List(Of Boolean)
        Ui.Run(Sub() Click(f, "btnDisp"),
               Sub(w)
                   Dim fg As FormGraphFigure = CType(w, FormGraphFigure)
                   Dim bmp As Bitmap = Render(fg.PictureBox1)
                   ' (25,0) is the middle of the first edge, from (0,0) to (50,0).
                   ok.Add(At(bmp, Color.Cyan, 25, 0))                     ' contour
                   ' The R10 corner has its centre at (40,20); its 45 degree point is
                   ' (40+10·0.7071, 20+10·0.7071), which a sharp corner at (50,30) would not pass
                   ' through.
                   ok.Add(At(bmp, Color.Cyan, 40 + 7.071, 20 + 7.071))    ' corner R10 as an arc
                   ' Diameter 10 gives radius 5, so (40,5) is on the circle around (45,5), five in
                   ' from both edges of the corner at (50,0).
                   ok.Add(At(bmp, Color.Yellow, 40, 5))                   ' tool circle at (45,5)
                   ' Closing inside the handler lets Ui.Run return; the results are only asserted
                   ' after f.Close so a failed check leaves no window open.
                   fg.Close()
               End Sub)
        f.Close()
        Assert.Equal({True, True, True}, ok)
    End Sub

    <Fact>
    Public Sub NcPath_RapidAndCuttingColours_ArcsAndDepthInXZ()
        Ui.CleanIni()
        Dim f As Form = Screen(New FormProfileR, Ui.TempDir())
        ' btnExe writes r.nc and c.nc into the temp folder, which BtnDispR then reads.
        Ui.Run(Sub() Click(f, "btnExe"), Nothing)
        Dim ok As New List(Of Boolean)
        Ui.Run(Sub() Click(f, "BtnDispR"),
               Sub(w)
                   Dim fc As FormGraphCircle = CType(w, FormGraphCircle)
                   Dim bmp As Bitmap = Render(fc.PictureBox1)
                   ' (-20,10) lies on the line X -20 between the escape point (-20,40) and the
                   ' approach point (-20,-20).
                   ok.Add(At(bmp, Color.Yellow, -20, 10))                 ' rapid back to the approach point
                   ok.Add(At(bmp, Color.White, 25, 0))                    ' cutting along the contour
                   ok.Add(At(bmp, Color.White, 40 + 7.071, 20 + 7.071))   ' G03 corner drawn as an arc
                   ' ToolXZ redraws with a new mapping, so the bitmap is captured again before At
                   ' is used.
                   fc.ToolXZ.PerformClick()
                   bmp = Render(fc.PictureBox1)
                   ' Pitch 2 and depth 4 give passes at Z -2 and Z -4; at Z +4 the assertion
                   ' expects no cutting colour.
                   ok.Add(At(bmp, Color.White, 25, -4))                   ' last pass below Z 0
                   ok.Add(At(bmp, Color.White, 25, 4))                    ' (nothing cut above)
                   fc.Close()
               End Sub)
        f.Close()
        Assert.Equal({True, True, True, True, False}, ok)
    End Sub

    <Fact>
    Public Sub NcPath_MissingOrUnreadableFile_MessageAndNoWindow()
        Ui.CleanIni()
        Dim d As String = Ui.TempDir()
        Dim f As Form = Screen(New FormProfileR, d)
        Dim opened As Integer = 0
        ' All three clicks run in one Ui.Run, so msgs holds their messages in click order, and
        ' every window that opens is counted.
        Dim msgs As List(Of String) = Ui.Run(Sub()
                                                 Click(f, "BtnDispR")
                                                 Click(f, "btnKakunin")
                                                 ' A Q word is one that ncplotC cannot interpret (see
                                                 ' the last test), so the file now exists but is
                                                 ' refused.
                                                 File.WriteAllText(Path.Combine(d, "r.nc"), "%" & vbCrLf & "G01X10.0Q5" & vbCrLf)
                                                 Click(f, "BtnDispR")
                                             End Sub, Sub(w) opened += 1)
        f.Close()
        Assert.Equal({"荒取りファイル名が存在しません。", "確認ファイル名が存在しません。", "エラーがあるので描画できません。"}, msgs)
        Assert.Equal(0, opened)
    End Sub

    ' Each screen writes its programs, and both of its NC views show rapid and cutting moves.
    <Fact>
    Public Sub DisplayButtons_AllFourScreens()
        Dim shown As New List(Of String)
        ' A new instance per screen, with CleanIni before each, so fields saved when one screen
        ' closes are not restored into the next.
        For Each f As Form In New Form() {New FormProfileR, New FormProfileF, New FormProfileRC, New FormProfileFC}
            Ui.CleanIni()
            Screen(f, Ui.TempDir())
            Ui.Run(Sub() Click(f, "btnExe"), Nothing)
            For Each b As String In {"btnDisp", "BtnDispR", "btnKakunin"}
                Ui.Run(Sub() Click(f, b),
                       Sub(w)
                           Dim s As String = f.Name & " " & w.Name
                           If TypeOf w Is FormGraphCircle Then
                               Dim bmp As Bitmap = Render(CType(w, FormGraphCircle).PictureBox1)
                               Dim seen As New HashSet(Of Integer)
                               ' Only even columns are sampled; all that is collected is the set
                               ' of colours present.
                               For i As Integer = 0 To bmp.Width - 1 Step 2
                                   For j As Integer = 0 To bmp.Height - 1
                                       seen.Add(bmp.GetPixel(i, j).ToArgb())
                                   Next
                               Next
                               ' Any appended tag makes that entry differ from the expected list
                               ' below.
                               If Not seen.Contains(Color.Yellow.ToArgb()) Then s &= " no rapid"
                               If Not seen.Contains(Color.White.ToArgb()) Then s &= " no cut"
                           End If
                           shown.Add(s)
                           w.Close()
                       End Sub)
            Next
            f.Close()
        Next
        ' For each screen, btnDisp opens the figure and both NC buttons open the path view, with
        ' both yellow and white present.
        Assert.Equal({"FormProfileR FormGraphFigure", "FormProfileR FormGraphCircle", "FormProfileR FormGraphCircle",
                      "FormProfileF FormGraphFigure", "FormProfileF FormGraphCircle", "FormProfileF FormGraphCircle",
                      "FormProfileRC FormGraphFigure", "FormProfileRC FormGraphCircle", "FormProfileRC FormGraphCircle",
                      "FormProfileFC FormGraphFigure", "FormProfileFC FormGraphCircle", "FormProfileFC FormGraphCircle"}, shown)
    End Sub

    <Fact>
    Public Sub NcDisp_DrawsTwoFilesOverEachOther()
        Dim d As String = Ui.TempDir()
        ' a.nc cuts along Y 0 and b.nc along Y 30, both from X 0 to X 40, so (20,0) and (20,30)
        ' are their midpoints.
        File.WriteAllText(Path.Combine(d, "a.nc"), "%" & vbCrLf & "G90G00X0Y0Z5." & vbCrLf & "G01Z-1.F100" & vbCrLf & "X40." & vbCrLf & "%" & vbCrLf)
        File.WriteAllText(Path.Combine(d, "b.nc"), "G00X0Y30.Z5." & vbCrLf & "G01Z-1." & vbCrLf & "G01X40." & vbCrLf)
        Dim ok As New List(Of Boolean)
        Dim nd As New FormNCdisp
        ' The file names typed below are plain names, resolved against this folder.
        nd.OpenFileDialog1.InitialDirectory = d
        Ui.Run(Sub() nd.ShowDialog(),
               Sub(w)
                   ' The handler is called for each window in turn: first the file dialog, then
                   ' FormNCdisp once it draws.
                   If TypeOf w Is FormNCdisp Then
                       Dim bmp As Bitmap = Render(nd.PictureBox1)
                       ok.Add(At(bmp, Color.White, 20, 0))
                       ok.Add(At(bmp, Color.White, 20, 30))
                       ' Yellow is expected at (0,15), on X 0 between the two cut lines.
                       ok.Add(At(bmp, Color.Yellow, 0, 15))
                       w.Close()
                   Else
                       ' Mono's file dialog: the file name box, then Open
                       For Each c As Control In w.Controls
                           ' Two quoted names in the file name box choose both files; the DropDown
                           ' style tells that box apart from the dialog's other combo boxes.
                           If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = """a.nc"" ""b.nc"""
                       Next
                       ' AcceptButton is the dialog's Open button.
                       CType(w, Form).AcceptButton.PerformClick()
                   End If
               End Sub)
        Assert.Equal({True, True, True}, ok)
    End Sub

    '--------------------------------------------------------------------- drawing rules

    ' Draws with DrawModule onto a 200 x 200 bitmap after fitting the points given.
    Private Shared Function Draw(ByVal ia() As Integer, ByVal angL() As Double, ByVal act As Action, ParamArray pts()() As Double) As Bitmap
        Dim bmp As New Bitmap(200, 200)
        ' grp is the shared surface DrawModule draws on; it is disposed before returning, so only
        ' the bitmap is used afterwards.
        grp = Graphics.FromImage(bmp)
        grp.Clear(Color.Black)
        ' The order matters: the view angles, then the points to fit, then setscale into 200 x 200
        ' at 0.9, and only then act, so the drawing uses the new mapping.
        rot3dp(ia, angL)
        ' Cleared so points from an earlier call do not widen the fit.
        Area1.clear()
        For Each p As Double() In pts
            Area1.pnt(p(0), p(1), p(2))
        Next
        MaxMinArea(Area1)
        setscale(200, 200, 0.9)
        myPen.Color = Color.White
        act()
        grp.Dispose()
        Return bmp
    End Function

    ' White within a pixel of (x, y)
    Private Shared Function Px(ByVal bmp As Bitmap, ByVal x As Integer, ByVal y As Integer) As Boolean
        ' Clamped to 0..199, the size of Draw's bitmaps.
        For i As Integer = Math.Max(x - 1, 0) To Math.Min(x + 1, 199)
            For j As Integer = Math.Max(y - 1, 0) To Math.Min(y + 1, 199)
                If bmp.GetPixel(i, j).ToArgb() = Color.White.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub Views_XZShowsZUp_YZShowsYAcrossZUp()
        ' The box 0..10 on each axis fills 10..190 pixels; lines along the far half of +Z and +Y.
        Dim box()() As Double = {New Double() {0, 0, 0}, New Double() {10, 10, 10}}
        Dim zLine As Action = Sub() GoLine(New Double() {0, 0, 0, 5}, New Double() {0, 0, 0, 10})
        Dim yLine As Action = Sub() GoLine(New Double() {0, 0, 5, 0}, New Double() {0, 0, 10, 0})
        ' XZ: Z from the bottom row (190) up to the top (10), on the left edge.
        Dim xz As Bitmap = Draw({0, 3, 0}, {0, -90, 0}, zLine, box)
        Assert.Equal({True, False}, {Px(xz, 10, 50), Px(xz, 10, 150)})
        ' YZ: Y to the right along the bottom row, Z up on the left edge.
        Dim yz As Bitmap = Draw({0, 1, 3, 0}, {0, -90, -90, 0}, yLine, box)
        ' Columns 100..190 hold Y 5..10, so column 150 (Y 7.8) is drawn and column 50 (Y 2.2) is
        ' not.
        Assert.Equal({True, False}, {Px(yz, 150, 190), Px(yz, 50, 190)})
        Dim yzz As Bitmap = Draw({0, 1, 3, 0}, {0, -90, -90, 0}, zLine, box)
        Assert.Equal({True, False}, {Px(yzz, 10, 50), Px(yzz, 10, 150)})
    End Sub

    <Fact>
    Public Sub Setscale_FitsNinetyPercentCentred()
        Draw({0, 0}, {0, 0}, Sub()
                             End Sub, New Double() {0, 0, 0}, New Double() {100, 50, 0})
        ' 100 x 50 in a 200 x 200 box: 1.8 pixels per mm, the centre (50, 25) at the box centre.
        Assert.Equal(1.8, Scal, 6)
        ' Scal is the smaller of 180/100 and 180/50, so the wider side decides. xp = 10 puts X 50
        ' at column 100, and yp = 145 puts Y 25 at row 145 - 45 = 100.
        Assert.Equal(100 - 50 * 1.8, xp, 6)
        Assert.Equal(100 + 25 * 1.8, yp, 6)
    End Sub

    <Fact>
    Public Sub DspArc_G03AndG02TakeOppositeHalves()
        Dim box()() As Double = {New Double() {-10, -10, 0}, New Double() {10, 10, 0}}
        ' Centre (0,0), R10, from (10,0) to (-10,0): counterclockwise passes the top, clockwise the bottom.
        Dim ccw As Bitmap = Draw({0, 0}, {0, 0}, Sub() dspArc(New Double() {0, 0, 0, 10, 3, 10, 0, 0, -10, 0, 0}), box)
        Dim cw As Bitmap = Draw({0, 0}, {0, 0}, Sub() dspArc(New Double() {0, 0, 0, 10, 2, 10, 0, 0, -10, 0, 0}), box)
        ' The box -10..10 gives 9 pixels per mm about the centre 100, so Y 10 is row 10 and Y -10
        ' is row 190.
        Assert.Equal({True, False}, {Px(ccw, 100, 10), Px(ccw, 100, 190)})
        Assert.Equal({False, True}, {Px(cw, 100, 10), Px(cw, 100, 190)})
    End Sub

    <Fact>
    Public Sub NcplotC_ReturnsOneOnlyForUnreadableOrUninterpretable()
        Dim d As String = Ui.TempDir()
        Dim res As New List(Of Integer)
        ' A missing file gives 1.
        res.Add(ncplotC(Path.Combine(d, "none.nc")))
        For Each txt As String In {
            "%" & vbCrLf & "(TOOL 10.00 PAI  D1)" & vbCrLf & "G90G92X0Y0Z10.000" & vbCrLf & "S1000" & vbCrLf & "F300" & vbCrLf & "M03" & vbCrLf &
                "G01G41X10.000Y0.000Z-1.000D1" & vbCrLf & "G03X0.000Y10.000I-10.000J0.000" & vbCrLf & "G01G40X0Y0" & vbCrLf & "M05" & vbCrLf & "%",
            "O1000" & vbCrLf & "N10 G90 G17 G21 G40 G49 G80" & vbCrLf & "N20 T01 M06" & vbCrLf & "N30 G54 G00 X0 Y0" & vbCrLf &
                "N40 G43 Z10. H01" & vbCrLf & "N50 G01 X10. Y5. F300",
            "G01X10.000Q1",
            "G01XA",
            "G91X10.000",
            "G02X10.000Y0.000"}
            File.WriteAllText(Path.Combine(d, "t.nc"), txt)
            res.Add(ncplotC(Path.Combine(d, "t.nc")))
        Next
        ' A missing file, a Q word, a bad X value, G91 and G02 without I/J give 1; the two
        ' complete programs give 0.
        Assert.Equal({1, 0, 0, 1, 1, 1, 1}, res)
    End Sub
End Class
