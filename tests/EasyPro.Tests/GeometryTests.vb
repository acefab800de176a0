''' <summary>The Pnt/Line/Arc rules that the NC programs and the figure rest on.</summary>
Public Class GeometryTests
    ''' <summary>
    ''' Six decimal places absorb rounding in the trigonometry but still fail a point that is
    ''' misplaced.
    ''' </summary>
    Private Shared Sub Near(ByVal x As Double, ByVal y As Double, ByVal p As Pnt)
        Assert.Equal(x, p.X, 6)
        Assert.Equal(y, p.Y, 6)
    End Sub

    <Fact>
    Public Sub Para_side1_is_left_of_the_direction_and_RorL_agrees()
        Dim l As New Line(0, 0, 10, 0)
        ' For a line running along +X, side 1 moves both ends to Y = +2, left of the direction
        ' SP→EP, and side 2 moves them to Y = −2.
        Dim left As Line = l.Para(1, 2), right As Line = l.Para(2, 2)
        Near(0, 2, left.SP) : Near(10, 2, left.EP)
        Near(0, -2, right.SP) : Near(10, -2, right.EP)
        Assert.Equal(1, l.RorL(New Pnt(5, 1)))
        Assert.Equal(2, l.RorL(New Pnt(5, -1)))
        ' (20,0) lies past EP but on the line's extension and still gets 0, so RorL judges against
        ' the unbounded line.
        Assert.Equal(0, l.RorL(New Pnt(20, 0)))
    End Sub

    <Fact>
    Public Sub Intsec_codes_tell_parallel_and_which_segments_hold_the_point()
        Dim a As New Line(0, 0, 10, 0)
        Dim p As New Pnt(7, 7), keep As Pnt = p
        Dim col As Integer, d1 As Double, d2 As Double
        ' Parallel lines give code 0 and leave p as the very same object with its old (7,7), so p
        ' must not be read after a 0.
        a.Intsec(New Line(0, 5, 10, 5), p, col, d1, d2)
        Assert.Equal(0, col)
        Assert.Same(keep, p)
        Near(7, 7, p)
        ' Both segments hold (5,0), which gives code 4, and d1 comes out 5 for this point halfway
        ' along a.
        a.Intsec(New Line(5, -5, 5, 5), p, col, d1, d2)
        Assert.Equal(4, col)
        Near(5, 0, p)
        Assert.Equal(5, d1, 6)
        a.Intsec(New Line(5, 1, 5, 5), p, col, d1, d2)
        Assert.Equal(2, col)
        a.Intsec(New Line(20, -5, 20, 5), p, col, d1, d2)
        Assert.Equal(3, col)
        a.Intsec(New Line(20, 1, 20, 5), p, col, d1, d2)
        Assert.Equal(1, col)
        ' keep still reads (7,7) after three hits, so Intsec hands back a new Pnt rather than
        ' changing the one passed in.
        Near(7, 7, keep)
    End Sub

    <Fact>
    Public Sub Perpen_gives_a_new_foot_on_the_unbounded_line()
        Dim l As New Line(0, 0, 10, 10)
        Dim foot As Pnt = l.EP, d As Double
        ' The foot of (0,40) on y = x is (20,20), past EP, so the line is unbounded here; d =
        ' √(20²+20²) = √800, and EP stays (10,10) although it was passed as foot.
        l.Perpen(New Pnt(0, 40), foot, d)
        Near(20, 20, foot)
        Assert.Equal(Math.Sqrt(800), d, 6)
        Near(10, 10, l.EP)
    End Sub

    <Fact>
    Public Sub Arc3Line_is_tangent_to_three_lines_on_the_turning_side()
        Dim arc As New Arc
        ' Up x=50, left along y=30 and down x=30 make two left turns. The circle touching all
        ' three lies midway between x=50 and x=30, so R is 10, the centre is (40,20), and it
        ' touches at (50,20) and (30,20). Hko 3 is the counterclockwise G03.
        Dim l1 As New Line(50, 0, 50, 30), l2 As New Line(50, 30, 30, 30), l3 As New Line(30, 30, 30, 10)
        Assert.True(l1.Arc3Line(l2, l3, arc))
        Near(40, 20, arc.Cpt) : Near(50, 20, arc.Spt) : Near(30, 20, arc.Ept)
        Assert.Equal(10, arc.R, 6)
        Assert.Equal(3, arc.Hko)
        ' The same corners run the other way turn right: G02.
        Assert.True(New Line(30, 10, 30, 30).Arc3Line(New Line(30, 30, 50, 30), New Line(50, 30, 50, 0), arc))
        Near(40, 20, arc.Cpt) : Near(30, 20, arc.Spt) : Near(50, 20, arc.Ept)
        Assert.Equal(2, arc.Hko)
        ' Corners turning opposite ways, or a straight run, have no such arc.
        Assert.False(l1.Arc3Line(l2, New Line(30, 30, 30, 50), arc))
        Assert.False(l1.Arc3Line(New Line(50, 30, 50, 40), l3, arc))
    End Sub

    <Fact>
    Public Sub Rot_turns_counterclockwise_for_positive_degrees()
        Dim c As New Pnt(1, 1)
        ' Rot turns its argument about c: (2,1) sits (1,0) from c, +90° gives (0,1) and so (1,2),
        ' and −90° gives (0,−1) and so (1,0).
        Near(1, 2, c.Rot(New Pnt(2, 1), 90))
        Near(1, 0, c.Rot(New Pnt(2, 1), -90))
    End Sub
End Class
