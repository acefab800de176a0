''' <summary>
''' 実行 / START on the four contour screens, created directly behind the licence check, filled
''' in as a user would. The contour: (0,0), (50,0) with corner R 8, (50,30) and (30,30) with the
''' pair R -10 (the arc tangent to three lines, centre (40,20)), (30,10).
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test writes its NC files into its own
    ''' temporary folder through txtDir.
    ''' </summary>
    Private ReadOnly dir As String = Ui.TempDir()
    ''' <summary>
    ''' The screen under test; Open replaces it, and Dispose closes whichever one is left.
    ''' </summary>
    Private f As Form

    Public Sub New()
        ' English is a shared global that Non_numeric_entries_give_a_message sets True, so it is
        ' reset to keep the expected messages Japanese.
        English = False
        Ui.CleanIni()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The close runs through Ui.Messages so that a message raised on closing is collected
        ' instead of left waiting.
        If f IsNot Nothing AndAlso Not f.IsDisposed Then Ui.Messages(Sub() f.Close())
        Ui.CleanIni()
    End Sub

    Private Function C(ByVal name As String) As Control
        ' The search reaches nested controls; a name that matches nothing throws on the (0) index.
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Sub Fill(ByVal ParamArray pairs() As String)
        ' Arguments come as name and text pairs, so an odd count throws on pairs(k + 1).
        For k As Integer = 0 To pairs.Length - 1 Step 2
            C(pairs(k)).Text = pairs(k + 1)
        Next
    End Sub

    Private Sub Check(ByVal ParamArray names() As String)
        For Each n As String In names
            CType(C(n), RadioButton).Checked = True
        Next
    End Sub

    Private Function Press(ByVal name As String, ByVal ParamArray answers() As DialogResult) As List(Of String)
        Return Ui.Messages(Sub() CType(C(name), Button).PerformClick(), answers)
    End Function

    Private ReadOnly Property Grid As DataGridView
        Get
            Return CType(C("DataGridView1"), DataGridView)
        End Get
    End Property

    ''' <summary>Opens a screen filled for a 10 mm tool (D 1, or stock 1 on the tool-centre screens).</summary>
    Private Sub Open(ByVal kind As String)
        ' Any kind other than R, F or RC opens FormProfileFC.
        Select Case kind
            Case "R" : f = New FormProfileR
            Case "F" : f = New FormProfileF
            Case "RC" : f = New FormProfileRC
            Case Else : f = New FormProfileFC
        End Select
        Ui.Messages(Sub() f.Show())
        ' R and RC are the roughing screens, with surface height 0 and depth passes of txtPitch; F
        ' and FC finish at height −3 and repeat txtKaisu times.
        Dim rough As Boolean = kind.StartsWith("R")
        ' A diameter of 10 gives a tool radius of 5; with D (stock) 1 the tool-centre screens
        ' offset the contour by 5 + 1 = 6.
        Fill("txtDia", "10", "txtD", "1", "txtFeed", "500", "txtSpeed", "1000", "txtZrapid", "50", "txtZFchange", "0",
             "txtHeight", If(rough, "0", "-3"), "txtDepth", "3", "txtLeng1", "20", "txtX1", "-20", "txtY1", "0", "txtR1", "10",
             "txtLeng2", "20", "txtX2", "60", "txtY2", "10", "txtR2", "10", "txtDir", dir, "txtFile", "a.nc", "txtFile3", "c.nc")
        Fill(If(rough, "txtPitch", "txtKaisu"), "2")
        Check("rbnRapid")
        Grid.Rows.Clear()
        ' The grid columns are No, X, Y and R; No is left blank for the screen to number.
        Grid.Rows.Add("", "0", "0")
        Grid.Rows.Add("", "50", "0", "8")
        Grid.Rows.Add("", "50", "30", "-10")
        Grid.Rows.Add("", "30", "30", "-10")
        Grid.Rows.Add("", "30", "10")
    End Sub

    Private Function Nc(ByVal name As String) As String
        ' CRLF is turned into LF so that the block matching works however the file ends its lines.
        Return File.ReadAllText(Path.Combine(dir, name)).Replace(vbCrLf, vbLf)
    End Function

    Private Shared Sub HasBlock(ByVal text As String, ByVal ParamArray lines() As String)
        ' The trailing LF makes the last expected line match whole, not as the prefix of a longer
        ' line.
        Assert.Contains(String.Join(vbLf, lines) & vbLf, text)
    End Sub

    Private Shared Function Count(ByVal text As String, ByVal part As String) As Integer
        ' The characters removed, divided by the length of part, give the number of
        ' non-overlapping occurrences.
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

    <Fact>
    Public Sub Roughing_G41_programs_the_contour_in_depth_passes()
        Open("R")
        Check("rbnAuto1", "rbnArc1", "rbnCood2", "rbnLine2")
        ' Two messages follow the press: the row count of 5, then completion.
        Assert.Equal({"データは 5 行です。", "完了！"}, Press("btnExe"))
        ' The approach arc G03 from (−7.071, 2.929) with I7.071 J7.071 has centre (0,10) and
        ' radius 10 (txtR1) and ends tangent at (0,0). The R 8 corner stops the line at 50 − 8 =
        ' 42 and turns about (42,8). The R −10 pair becomes the half circle about (40,20).
        Dim body() As String = {"G01G41X-7.071Y2.929Z-2.000D1", "G03X0.000Y0.000I7.071J7.071",
            "G01X42.000Y0.000", "G03X50.000Y8.000I0.000J8.000",
            "G01X50.000Y20.000", "G03X30.000Y20.000I-10.000J0.000", "G01X30.000Y10.000",
            "G01G40X60.000Y10.000", "G00Z50.000"}
        Dim prog As String = Nc("a.nc")
        HasBlock(prog, {"G00X0.000Y20.000", "G00Z0.000", "(--- Z -2.000 ---)"}.Concat(body).ToArray())
        ' Depth 3 with pitch 2 gives passes at −2 and then −3, clipped to the depth. Each pass
        ' first rapids to its Z plus the pitch: 0 before −2, and −1 before −3.
        HasBlock(prog, "G00X0.000Y20.000", "G00Z-1.000", "(--- Z -3.000 ---)", "G01G41X-7.071Y2.929Z-3.000D1")
        Assert.Equal(2, Count(prog, "(--- Z "))
        ' The c.nc file carries the same path once, at the height of Z 0.000.
        HasBlock(Nc("c.nc"), {"(--- Z 0.000 ---)", "G01G41X-7.071Y2.929Z0.000D1"}.Concat(body.Skip(1)).ToArray())
    End Sub

    <Theory>
    <InlineData("R")>
    <InlineData("RC")>
    Public Sub Roughing_passes_stop_at_the_depth_and_cut_it_once(ByVal kind As String)
        Open(kind)
        Check("rbnAuto1", "rbnArc1", "rbnCood2", "rbnLine2")
        ' Depth 1 with pitch 2 gives a single pass at −1, after a rapid to −1 + 2 = 1.
        Fill("txtDepth", "1")
        Press("btnExe")
        Dim prog As String = Nc("a.nc")
        HasBlock(prog, "G00X0.000Y20.000", "G00Z1.000", "(--- Z -1.000 ---)")
        Assert.Equal(1, Count(prog, "(--- Z "))
        ' 0.9 with pitch 0.3 gives −0.3, −0.6 and −0.9; exactly one −0.900 pass shows that summing
        ' 0.3 three times neither adds a fourth pass nor repeats the depth.
        Fill("txtDepth", "0.9", "txtPitch", "0.3")
        Press("btnExe")
        prog = Nc("a.nc")
        Assert.Equal(3, Count(prog, "(--- Z "))
        Assert.Equal(1, Count(prog, "(--- Z -0.900 ---)"))
    End Sub

    <Fact>
    Public Sub Finishing_G41_repeats_the_contour_kaisu_times()
        Open("F")
        ' The typed approach point (−20,0) leads to a straight G41 line into (0,0). The automatic
        ' escape arc G03 with I10 J0 turns about (40,10) to (40 − 7.071, 10 − 7.071), then G40
        ' leaves to (50,10). Kaisu 2 gives two G01G41 entries.
        Check("rbnCood1", "rbnLine1", "rbnAuto2", "rbnArc2")
        Press("btnExe")
        Dim prog As String = Nc("a.nc")
        HasBlock(prog, "(----- 1 TIMES -----)", "G00X-20.000Y0.000", "G00Z-3.000", "G01G41X0.000Y0.000D1",
            "G01X42.000Y0.000", "G03X50.000Y8.000I0.000J8.000",
            "G01X50.000Y20.000", "G03X30.000Y20.000I-10.000J0.000", "G01X30.000Y10.000",
            "G03X32.929Y2.929I10.000J0.000", "G01G40X50.000Y10.000", "G00Z50.000", "(----- 2 TIMES -----)")
        Assert.Equal(2, Count(prog, "G01G41"))
    End Sub

    <Fact>
    Public Sub Roughing_tool_centre_offsets_by_radius_and_stock()
        Open("RC")
        Check("rbnAuto1", "rbnArc1", "rbnCood2", "rbnLine2")
        Press("btnExe")
        Dim prog As String = Nc("a.nc")
        ' With no G41, the path is the contour moved 6 to its left. Corner radii shrink by 6: 8
        ' becomes 2 and 10 becomes 4. The approach arc about (0,10) has radius 10 − 6 = 4, which
        ' gives 2.828 = 4/√2.
        HasBlock(prog, "G00X0.000Y20.000", "G00Z0.000", "(--- Z -2.000 ---)",
            "G01X-2.828Y7.172Z-2.000", "G03X0.000Y6.000I2.828J2.828",
            "G01X42.000Y6.000", "G03X44.000Y8.000I0.000J2.000",
            "G01X44.000Y20.000", "G03X36.000Y20.000I-4.000J0.000", "G01X36.000Y10.000",
            "G01X60.000Y10.000", "G00Z50.000", "G00X0.000Y20.000", "G00Z-1.000", "(--- Z -3.000 ---)")
        Assert.Equal(2, Count(prog, "(--- Z "))
        HasBlock(Nc("c.nc"), "(--- Z 0.000 ---)", "G01X-2.828Y7.172Z0.000")
    End Sub

    <Fact>
    Public Sub Finishing_tool_centre_offsets_by_radius_and_stock()
        Open("FC")
        Check("rbnCood1", "rbnLine1", "rbnAuto2", "rbnArc2")
        Press("btnExe")
        ' The escape arc about (40,10) also shrinks to radius 4, ending at 40 − 2.828 and 10 −
        ' 2.828.
        HasBlock(Nc("a.nc"), "G00X-20.000Y0.000", "G00Z-3.000", "G01X0.000Y6.000",
            "G01X42.000Y6.000", "G03X44.000Y8.000I0.000J2.000",
            "G01X44.000Y20.000", "G03X36.000Y20.000I-4.000J0.000", "G01X36.000Y10.000",
            "G03X37.172Y7.172I4.000J0.000", "G01X50.000Y10.000", "G00Z50.000")
    End Sub

    ''' <summary>Rows of types 1 to 9 give their points and their type number, on every screen.</summary>
    <Theory>
    <InlineData("R")>
    <InlineData("F")>
    <InlineData("RC")>
    <InlineData("FC")>
    Public Sub Point_rows_of_every_type_give_their_coordinates(ByVal kind As String)
        Open(kind)
        Grid.Rows.Clear()
        '               No  X     Y     R   BX    BY   Ang   BXV   BYV   Ang2
        Grid.Rows.Add("", "0", "0")
        Grid.Rows.Add("", "10", "", "", "0", "0", "45")
        Grid.Rows.Add("", "", "20", "", "0", "0", "45")
        Grid.Rows.Add("", "", "", "", "10", "0", "90", "5", "0")
        Grid.Rows.Add("", "10", "", "", "0", "0", "45", "", "5")
        Grid.Rows.Add("", "", "10", "", "0", "0", "45", "", "5")
        Grid.Rows.Add("", "4", "", "", "0", "0", "45", "10")
        Grid.Rows.Add("", "", "4", "", "0", "0", "45", "10")
        Grid.Rows.Add("", "", "", "", "0", "0", "0", "10", "-5", "45")
        Press("btnExe")
        ' The 45° rows bring in √2: 17.071 = 10 + 5√2, 2.929 = 10 − 5√2 and 10.142 = 10√2 − 4.
        Dim expect(,) As Double = {{0, 0}, {10, 10}, {20, 20}, {10, 5}, {10, 17.071}, {2.929, 10}, {4, 10.142}, {10.142, 4}, {15, 0}}
        ' Num, Xvv and Yvv are globals the screen fills, and Xvv and Yvv are indexed from 1.
        Assert.Equal(9, Num)
        For i As Integer = 1 To 9
            Assert.Equal({expect(i - 1, 0), expect(i - 1, 1)}, {Math.Round(Xvv(i), 3), Math.Round(Yvv(i), 3)})
            ' Indexing that array at i yields i, so row i must carry type i in column 10 and
            ' number i in column 0.
            Assert.Equal({i, 1, 2, 3, 4, 5, 6, 7, 8, 9}(i), CInt(Grid.Item(10, i - 1).Value))
            Assert.Equal(i, CInt(Grid.Item(0, i - 1).Value))
        Next
    End Sub

    <Fact>
    Public Sub Right_turns_are_G02_on_both_sides_of_the_contour()
        For Each kind As String In {"R", "RC"}
            Open(kind)
            Check("rbnCood1", "rbnLine1", "rbnCood2", "rbnLine2")
            Grid.Rows.Clear()
            Grid.Rows.Add("", "0", "0")
            ' The turn at (50,0) now goes down, to the right, so the corner is G02 about (42,−8).
            Grid.Rows.Add("", "50", "0", "8")
            Grid.Rows.Add("", "50", "-30")
            Press("btnExe", DialogResult.OK, DialogResult.OK)
            If kind = "R" Then
                HasBlock(Nc("a.nc"), "G01X42.000Y0.000", "G02X50.000Y-8.000I0.000J-8.000", "G01X50.000Y-30.000")
            Else
                ' On the tool-centre screen the left offset lies outside this turn, so the corner
                ' radius grows to 8 + 6 = 14 about the same centre, running from (42,6) to
                ' (56,−8).
                HasBlock(Nc("a.nc"), "G01X42.000Y6.000", "G02X56.000Y-8.000I0.000J-14.000", "G01X56.000Y-30.000")
            End If
            Ui.Messages(Sub() f.Close())
        Next
    End Sub

    ''' <summary>
    ''' A pair of equal negative R that fits no arc, on the last two points or on corners that turn
    ''' opposite ways, is cut as two sharp corners.
    ''' </summary>
    <Theory>
    <InlineData("R", "G01X50.000Y30.000", "G01X30.000Y30.000", "G01X50.000Y0.000", "G01X50.000Y30.000")>
    <InlineData("F", "G01X50.000Y30.000", "G01X30.000Y30.000", "G01X50.000Y0.000", "G01X50.000Y30.000")>
    <InlineData("RC", "G01X44.000Y24.000", "G01X30.000Y24.000", "G01X44.000Y6.000", "G01X44.000Y36.000")>
    <InlineData("FC", "G01X44.000Y24.000", "G01X30.000Y24.000", "G01X44.000Y6.000", "G01X44.000Y36.000")>
    Public Sub A_three_line_pair_without_an_arc_is_cut_sharp(ByVal kind As String, ByVal last1 As String, ByVal last2 As String, ByVal first As String, ByVal second As String)
        Open(kind)
        Press("btnExe")
        ' Removing the fifth point, (30,10), leaves the R −10 pair on the last two points with no
        ' third line to touch.
        Grid.Rows.RemoveAt(4)
        Press("btnExe")
        HasBlock(Nc("a.nc"), last1, last2)
        Grid.Rows.Clear()
        Grid.Rows.Add("", "0", "0")
        ' The path turns left at (50,0) and then right at (50,30), so the −5 pair fits no arc. The
        ' offset corners come out at (44,6) and at (44,36), where x = 44 meets y = 36.
        Grid.Rows.Add("", "50", "0", "-5")
        Grid.Rows.Add("", "50", "30", "-5")
        Grid.Rows.Add("", "80", "30")
        Press("btnExe")
        HasBlock(Nc("a.nc"), first, second)
        HasBlock(Nc("c.nc"), first, second)
    End Sub

    <Fact>
    Public Sub A_single_line_on_the_tool_centre_screens_ends_on_its_offset()
        For Each kind As String In {"RC", "FC"}
            Open(kind)
            Check("rbnCood1", "rbnLine1", "rbnCood2", "rbnLine2")
            Grid.Rows.Clear()
            Grid.Rows.Add("", "0", "0")
            Grid.Rows.Add("", "50", "0")
            Press("btnExe", DialogResult.OK, DialogResult.OK)
            ' Only RC feeds down to Z −2 on its first cut. Both screens run along y = 0 + 6 and
            ' then straight to the escape point.
            HasBlock(Nc("a.nc"), If(kind = "RC", "G01X0.000Y6.000Z-2.000", "G01X0.000Y6.000"), "G01X50.000Y6.000", "G01X60.000Y10.000")
            Ui.Messages(Sub() f.Close())
        Next
    End Sub

    <Fact>
    Public Sub Select_puts_the_chosen_folder_in_the_folder_field()
        Open("R")
        Dim chosen As String = Ui.TempDir()
        For Each answer As DialogResult In {DialogResult.Cancel, DialogResult.OK}
            Ui.Run(Sub() CType(C("btnSelect"), Button).PerformClick(),
                   Sub(d As Form)
                       ' The folder dialog's window is reached through its private owner field to
                       ' set the chosen path; Cancel leaves txtDir as it was, and OK replaces it.
                       Dim owner As Object = d.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
                       CType(owner, FolderBrowserDialog).SelectedPath = chosen
                       d.DialogResult = answer
                   End Sub)
            Assert.Equal(If(answer = DialogResult.OK, chosen, dir), C("txtDir").Text)
        Next
    End Sub

    <Fact>
    Public Sub Bad_entries_give_the_screens_message_and_write_nothing()
        Open("R")
        Fill("txtPitch", "")
        Assert.Equal({"空白のデータがあります。"}, Press("btnExe"))
        Fill("txtPitch", "-1")
        Assert.Equal({"切込ピッチが０かマイナスです。"}, Press("btnExe"))
        ' A diameter of 0 is refused with the same message as a negative one.
        Fill("txtPitch", "2", "txtDia", "0")
        Assert.Equal({"直径が入っていないか、マイナス値が入っています。"}, Press("btnExe"))
        ' With a radius of 5, approach and escape lengths of exactly 5 are refused as shorter, so
        ' a length must exceed the tool radius.
        Fill("txtDia", "10", "txtLeng1", "5")
        Assert.Equal({"アプローチ長さが工具半径より短いです。"}, Press("btnExe"))
        Fill("txtLeng1", "20", "txtR2", "5")
        Check("rbnArc2")
        Assert.Equal({"エスケープ半径が工具半径より短いです。"}, Press("btnExe"))
        ' No refused run writes a file.
        Assert.Empty(Directory.GetFiles(dir))
    End Sub

    ''' <summary>Text that is not a number, in a box or a grid cell, gets a message where the figure is shown.</summary>
    <Theory>
    <InlineData("R")>
    <InlineData("F")>
    <InlineData("RC")>
    <InlineData("FC")>
    Public Sub Non_numeric_entries_give_a_message(ByVal kind As String)
        Open(kind)
        Check("rbnAuto1")
        Fill("txtFeed", "5OO")
        Assert.Equal({"数値でないデータがあります。"}, Press("btnDisp"))
        Fill("txtFeed", "500", "txtLeng1", "2O")
        Assert.Equal({"アプローチ点の長さがありません。"}, Press("btnDisp"))
        Fill("txtLeng1", "20")
        Grid.Item(3, 1).Value = "8a"
        Assert.Equal({"数値でないデータがあります。"}, Press("btnDisp"))
        English = True
        Assert.Equal({"There is a value that is not a number."}, Press("btnDisp"))
    End Sub

    <Fact>
    Public Sub Tool_centre_lengths_must_pass_radius_plus_stock()
        Open("RC")
        ' On RC, 6 equals the radius plus stock (5 + 1) and is still refused.
        Fill("txtLeng1", "6")
        Assert.Equal({"アプローチ長さが（工具半径＋残し量）より短いです。"}, Press("btnExe"))
        Open("FC")
        Fill("txtKaisu", "0")
        Assert.Equal({"切込回数が０かマイナスです。"}, Press("btnExe"))
        Assert.Empty(Directory.GetFiles(dir))
    End Sub

    <Fact>
    Public Sub An_existing_file_is_overwritten_only_after_OK()
        Open("R")
        File.WriteAllText(Path.Combine(dir, "a.nc"), "old")
        ' Answering Cancel to the overwrite question leaves the old a.nc and writes no c.nc
        ' either.
        Assert.Equal({"データは 5 行です。", "ファイル名が既に存在します。上書きしますか？"}, Press("btnExe", DialogResult.OK, DialogResult.Cancel))
        Assert.Equal("old", Nc("a.nc"))
        Assert.False(File.Exists(Path.Combine(dir, "c.nc")))
        Press("btnExe")
        ' Without answers the second run overwrites, and a new program begins with "%".
        Assert.StartsWith("%", Nc("a.nc"))
    End Sub

    <Fact>
    Public Sub Cancel_closes_the_screen_and_saves_fields_and_grid()
        For Each kind As String In {"R", "F", "RC", "FC"}
            Open(kind)
            Press("btnCancel")
            Assert.True(f.IsDisposed)
            Dim ini As String = Path.Combine(Application.StartupPath, New Dictionary(Of String, String) From {
                {"R", "EasyProfile.ini"}, {"F", "EasyProfile2.ini"}, {"RC", "EasyProfileC.ini"}, {"FC", "EasyProfileC2.ini"}}(kind))
            ' Each screen saves its fields to its own ini file, whose first line is the diameter
            ' 10.
            Assert.Equal("10", File.ReadAllLines(ini)(0))
            ' All four screens share EasyProfileData.ini; line index 1 is the second grid row,
            ' with its 11 columns joined by "|" and the blank No first.
            Assert.Equal("|50|0|8|||||||", File.ReadAllLines(Path.Combine(Application.StartupPath, "EasyProfileData.ini"))(1))
        Next
    End Sub
End Class
