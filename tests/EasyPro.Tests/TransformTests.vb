''' <summary>
''' データ変換 (btnEdit): FormTranse で選んだ変換が輪郭の表に効くこと。
''' 輪郭は 4 点 (2,1) (20,1) (20,10) R5 (5,15)。
''' </summary>
Public Class TransformTests
    Implements IDisposable

    ''' <summary>
    ''' Each space-separated group is "x,y,r". A trailing comma leaves the radius empty, so only
    ''' (20,10) gets R 5. Rows() renders an empty R as an empty string, which is why an untouched
    ''' table reads back exactly as this string.
    ''' </summary>
    Private Const Typed As String = "2,1, 20,1, 20,10,5 5,15,"
    ' 四つの画面の btnEdit は別々に書かれている
    Private ReadOnly Screens() As String = {"R", "F", "RC", "FC"}
    ''' <summary>
    ''' Holds the profile form under test. Open closes the previous one and Dispose closes the last,
    ''' so only one screen is open at a time.
    ''' </summary>
    Private screen As Form

    ''' <summary>
    ''' xUnit builds a new instance per test, so every test starts with the settings and backup
    ''' files deleted and these shared module values reset.
    ''' </summary>
    Public Sub New()
        Ui.CleanIni()
        English = False
        CutR = 0
        Nokoshi = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If screen IsNot Nothing Then screen.Close()
        Ui.CleanIni()
    End Sub

    ' 画面を開いて輪郭を入れる
    Private Sub Open(ByVal name As String)
        If screen IsNot Nothing Then screen.Close()
        Select Case name
            Case "R" : screen = New FormProfileR
            Case "F" : screen = New FormProfileF
            Case "RC" : screen = New FormProfileRC
            Case Else : screen = New FormProfileFC
        End Select
        screen.Show()
        ' Columns 1, 2 and 3 take X, Y and R. Clearing first means each screen starts from exactly
        ' the four typed rows.
        Dim g As DataGridView = Grid()
        g.Rows.Clear()
        For Each p As String In Typed.Split(" "c)
            Dim v() As String = p.Split(","c)
            Dim i As Integer = g.Rows.Add()
            g.Item(1, i).Value = v(0)
            g.Item(2, i).Value = v(1)
            If v(2) <> "" Then g.Item(3, i).Value = v(2)
        Next
    End Sub

    Private Function Grid() As DataGridView
        ' Controls.Find searches nested containers. Indexing (0) throws if the screen has no
        ' DataGridView1.
        Return CType(screen.Controls.Find("DataGridView1", True)(0), DataGridView)
    End Function

    ' 表の X, Y, R を "x,y,r x,y,r ..." で
    Private Function Rows() As String
        Dim g As DataGridView = Grid()
        ' The placeholder new row is skipped. CStr of an empty cell gives "", so an unedited R
        ' cell appears as nothing after its comma.
        Return String.Join(" ", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) CStr(r.Cells(1).Value) & "," & CStr(r.Cells(2).Value) & "," & CStr(r.Cells(3).Value)))
    End Function

    ' btnEdit を押し、FormTranse で choice を選ぶ (0 は選ばずに閉じる)。開いた DialogMove /
    ' DialogRotate には values を入れて OK、values がなければ Cancel。
    Private Function Edit(ByVal choice As Integer, ByVal ParamArray values() As String) As List(Of String)
        ' With no values, Fill presses Cancel, so Edit(8) or Edit(9) alone cancels the move or
        ' rotate dialog.
        Return Edit(choice, Sub(w) Fill(w, values))
    End Function

    Private Function Edit(ByVal choice As Integer, ByVal dialog As Action(Of Form)) As List(Of String)
        ' Ui.Run clicks btnEdit and hands each newly shown non-message window to this handler.
        ' Message boxes are answered OK by Run, and their texts are what this returns.
        Return Ui.Run(Sub() CType(screen.Controls.Find("btnEdit", True)(0), Button).PerformClick(),
            Sub(w)
                If Not TypeOf w Is FormTranse Then
                    dialog(w)
                ElseIf choice = 0 Then
                    w.Close()
                Else
                    ' The choice is picked by the button whose Tag equals its number. First throws
                    ' if no button carries that tag.
                    CType(w.Controls.Cast(Of Control)().First(Function(c) CStr(c.Tag) = CStr(choice)), Button).PerformClick()
                End If
            End Sub)
    End Function

    ' DialogMove / DialogRotate に X, Y (, 角度) を入れて OK、値がなければ Cancel
    Private Sub Fill(ByVal w As Form, ByVal values() As String)
        ' Values map in order to X, Y and angle, so move takes two and rotate three.
        Dim boxes() As String = {"txtX", "txtY", "txtAngle"}
        For k As Integer = 0 To values.Length - 1
            w.Controls(boxes(k)).Text = values(k)
        Next
        CType(w.Controls(If(values.Length = 0, "Cancel_Button", "OK_Button")), Button).PerformClick()
    End Sub

    <Theory>
    <InlineData(1, "-5.000,15.000,0.000 -20.000,10.000,5.000 -20.000,1.000,0.000 -2.000,1.000,0.000")>
    <InlineData(2, "5.000,-15.000,0.000 20.000,-10.000,5.000 20.000,-1.000,0.000 2.000,-1.000,0.000")>
    Public Sub AddsMirroredCopyReversedAfterTheRows(ByVal choice As Integer, ByVal added As String)
        For Each name As String In Screens
            Open(name)
            Assert.Equal({"データは 4 行です。"}, Edit(choice))
            ' Choice 1 negates X and appends the copy in reverse. The last row (5,15) comes first
            ' as -5.000,15.000, and the empty R becomes 0.000. Choice 2 negates Y instead.
            Assert.Equal(Typed & " " & added, Rows())
        Next
    End Sub

    <Theory>
    <InlineData(3, "-5.000,15.000,0.000 -20.000,10.000,5.000 -20.000,1.000,0.000 -2.000,1.000,0.000")>
    <InlineData(4, "5.000,-15.000,0.000 20.000,-10.000,5.000 20.000,-1.000,0.000 2.000,-1.000,0.000")>
    <InlineData(5, "-2.000,1.000,0.000 -20.000,1.000,0.000 -20.000,10.000,5.000 -5.000,15.000,0.000")>
    <InlineData(6, "2.000,-1.000,0.000 20.000,-1.000,0.000 20.000,-10.000,5.000 5.000,-15.000,0.000")>
    <InlineData(7, "5.000,15.000,0.000 20.000,10.000,5.000 20.000,1.000,0.000 2.000,1.000,0.000")>
    Public Sub MirrorsOrReversesInPlace(ByVal choice As Integer, ByVal expected As String)
        ' Choices 3 and 4 negate X or Y and reverse the order. Choices 5 and 6 negate without
        ' reversing. Choice 7 only reverses, and R 5 stays with (20,10).
        For Each name As String In Screens
            Open(name)
            Edit(choice)
            Assert.Equal(expected, Rows())
        Next
    End Sub

    <Fact>
    Public Sub MovesByXAndY()
        For Each name As String In Screens
            Open(name)
            Edit(8, "3", "-1")
            ' Each point is shifted by (3,-1): (2,1) becomes (5,0) and (5,15) becomes (8,14).
            Assert.Equal("5.000,0.000,0.000 23.000,0.000,0.000 23.000,9.000,5.000 8.000,14.000,0.000", Rows())
        Next
    End Sub

    <Fact>
    Public Sub RotatesCounterclockwiseAboutTheCentre()
        For Each name As String In Screens
            Open(name)
            Edit(9, "20", "1", "90")
            ' Rotating by 90° about (20,1), offset (-18,0) becomes (0,-18), so (2,1) becomes
            ' (20,-17). (20,10) becomes (11,1), and (5,15) becomes (6,-14).
            Assert.Equal("20.000,-17.000,0.000 20.000,1.000,0.000 11.000,1.000,5.000 6.000,-14.000,0.000", Rows())
        Next
    End Sub

    ' 各画面の backup / restore (R, RC は EasyProBackup、F, FC は EasyProBackup2)
    <Theory>
    <InlineData("R")>
    <InlineData("F")>
    <InlineData("RC")>
    <InlineData("FC")>
    Public Sub UndoRestoresTheRowsBeforeTheLastChange(ByVal name As String)
        Open(name)
        ' The move stores the rows before it in the screen's backup file, which choice 10 reads
        ' back.
        Edit(8, "3", "-1")
        Assert.Equal({"データは 4 行です。", "4 件読み込みました。"}, Edit(10))
        Assert.Equal(Typed, Rows())
    End Sub

    <Theory>
    <InlineData("R")>
    <InlineData("F")>
    <InlineData("RC")>
    <InlineData("FC")>
    Public Sub UndoWithoutBackupSaysSoAndKeepsTheRows(ByVal name As String)
        Open(name)
        Assert.Equal({"データは 4 行です。", "元に戻すファイルが存在しません。"}, Edit(10))
        Assert.Equal(Typed, Rows())
    End Sub

    ' RC は Cancel で Exit Sub、他は If で飛ばす。取消しはバックアップも書かない。
    <Theory>
    <InlineData("R", 8)>
    <InlineData("R", 9)>
    <InlineData("RC", 8)>
    <InlineData("RC", 9)>
    Public Sub CancelInMoveOrRotateChangesNothing(ByVal name As String, ByVal choice As Integer)
        Open(name)
        Edit(choice)
        Assert.Equal(Typed, Rows())
        ' Only R and RC are checked here because, per the comment above, they write EasyProBackup.
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "EasyProBackup")))
    End Sub

    <Fact>
    Public Sub ClosingTheChoiceWithoutPickingChangesNothing()
        Open("R")
        Edit(0)
        ' Closing FormTranse without a pick should leave the shared SelectFlag at 0.
        Assert.Equal(0, SelectFlag)
        Assert.Equal(Typed, Rows())
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "EasyProBackup")))
    End Sub

    ' 空欄や数値でない値は OK でメッセージを出し、閉じずに待つ。直した値で OK すると効く。
    <Theory>
    <InlineData(8, ",-1", "3,-1", "5.000,0.000,0.000")>
    <InlineData(9, "20,a,90", "20,1,90", "20.000,-17.000,0.000")>
    Public Sub NonNumericEntryIsRefusedAndTheDialogStaysOpen(ByVal choice As Integer, ByVal bad As String, ByVal good As String, ByVal first As String)
        Open("R")
        Dim stillOpen As Boolean
        ' 後で押す: メッセージに答えるタイマーをここで止めないため
        Dim texts As List(Of String) = Edit(choice,
            Sub(w) w.BeginInvoke(Sub()
                                     Fill(w, bad.Split(","c))
                                     ' The refusal message is answered by Run's timer while this
                                     ' posted call waits on the OK click. The dialog must
                                     ' therefore still be visible before the corrected values are
                                     ' entered.
                                     stillOpen = w.Visible
                                     Fill(w, good.Split(","c))
                                 End Sub))
        Assert.True(stillOpen)
        ' The two texts are the row-count message and the single refusal.
        Assert.Equal(2, texts.Count)
        Assert.Contains("数値ではありません", texts(1))
        ' Only the first row is compared. It carries the effect of the corrected entry.
        Assert.StartsWith(first & " ", Rows())
    End Sub
End Class
