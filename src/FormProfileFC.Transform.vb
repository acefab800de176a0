' Mirrors, reverses, shifts and rotates the profile points in DataGridView1, and keeps a one-level
' undo copy of the grid in a file. btnEdit_Click calls analysis2(1), shows FormTranse and acts on
' the shared SelectFlag it leaves. Choices 1 to 9 read the point arrays Xvv, Yvv and Rvv (indexed
' 1 to Num) and rewrite grid columns 1 to 3 as three-decimal text. Before a change, backup writes
' every non-blank grid row to EasyProBackup2 under Curdr as pipe-separated fields, overwriting the
' previous copy. restore, chosen with SelectFlag 10, clears the grid and refills it from that
' file, so only the state before the latest change can be brought back.
Imports System.Math
Imports System.IO
Partial Public Class FormProfileFC
    Inherits System.Windows.Forms.Form

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim dlg As New FormTranse
        ' Index 0 is unused; points are held at 1 to Num, matching Xvv, Yvv and Rvv.
        Dim X(100) As Double, Y(100) As Double, R(100) As Double
        Dim i, j As Integer
        Dim x3, y3, r3 As Double
        Dim x4, y4 As Double
        Dim ang, cosang, sinang As Double

        analysis2(1)

        ' Reset so that a dialog closed without setting SelectFlag matches no branch and nothing
        ' changes.
        SelectFlag = 0
        dlg.ShowDialog()
        If SelectFlag = 10 Then
            Call restore() '復帰
            Exit Sub
        End If

        ' Restore is tested before this check, so it works with no points loaded; every other
        ' choice does nothing when Num is 0.
        If Num <> 0 Then

            ' Choices 1 to 7 need no further input, so the grid is saved before it changes; 8 and
            ' 9 back up only after their own dialog is confirmed, so cancelling keeps the previous
            ' backup.
            If SelectFlag >= 1 And SelectFlag <= 7 Then
                Call backup() '変更前バックアップ
            End If

            If SelectFlag = 1 Then '左右反転 X
                For i = 1 To Num
                    X(i) = Xvv(i) * (-1)
                    Y(i) = Yvv(i)
                    R(i) = Rvv(i)
                Next

                ' Appends instead of replacing: j starts at RowCount - 1, the row each Rows.Add
                ' fills when the blank new-entry row sits last, and points run from Num down to 1.
                ' For (1,0),(3,2) the grid gains (-3,2),(-1,0), so the path goes out and comes
                ' back along its mirror; only columns 1 to 3 of the added rows are filled.
                j = DataGridView1.RowCount - 1
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(X(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(Y(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(R(i), "0.000")
                    j = j + 1
                Next
            ElseIf SelectFlag = 2 Then '上下反転  Y
                For i = 1 To Num
                    X(i) = Xvv(i)
                    Y(i) = Yvv(i) * (-1)
                    R(i) = Rvv(i)
                Next

                ' Same appending as choice 1 with Y negated: (1,1),(3,2) gains (3,-2),(1,-1).
                j = DataGridView1.RowCount - 1
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(X(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(Y(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(R(i), "0.000")
                    j = j + 1
                Next
            ElseIf SelectFlag = 3 Then '左右反転　
                ' Replaces the table instead of appending: old rows are cleared and the X-mirrored
                ' points are written in reverse order from row 0.
                DataGridView1.Rows.Clear()

                For i = 1 To Num
                    X(i) = Xvv(i) * (-1)
                    Y(i) = Yvv(i)
                    R(i) = Rvv(i)
                Next

                j = 0
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(X(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(Y(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(R(i), "0.000")
                    j = j + 1
                Next
            ElseIf SelectFlag = 4 Then '上下反転　 
                ' Same as choice 3 but mirrored in Y.
                DataGridView1.Rows.Clear()
                For i = 1 To Num
                    X(i) = Xvv(i)
                    Y(i) = Yvv(i) * (-1)
                    R(i) = Rvv(i)
                Next
                j = 0
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(X(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(Y(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(R(i), "0.000")
                    j = j + 1
                Next
            ElseIf SelectFlag = 5 Then '左右反転 頂点
                ' Mirrors in place keeping point order; point i goes to row i - 1 because grid
                ' rows start at 0.
                DataGridView1.Rows.Clear()
                For i = 1 To Num
                    x3 = Xvv(i)
                    y3 = Yvv(i)
                    r3 = Rvv(i)
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, i - 1).Value = Format(x3 * (-1), "0.000")
                    DataGridView1.Item(2, i - 1).Value = Format(y3, "0.000")
                    DataGridView1.Item(3, i - 1).Value = Format(r3, "0.000")
                Next
            ElseIf SelectFlag = 6 Then '上下反転 頂点
                DataGridView1.Rows.Clear()
                For i = 1 To Num
                    x3 = Xvv(i)
                    y3 = Yvv(i)
                    r3 = Rvv(i)
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, i - 1).Value = Format(x3, "0.000")
                    DataGridView1.Item(2, i - 1).Value = Format(y3 * (-1), "0.000")
                    DataGridView1.Item(3, i - 1).Value = Format(r3, "0.000")
                Next
            ElseIf SelectFlag = 7 Then '復帰

                ' Writes the points unchanged but in reverse order, so the last point becomes row
                ' 0.
                DataGridView1.Rows.Clear()

                    j = 0
                    For i = Num To 1 Step -1
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(1, j).Value = Format(Xvv(i), "0.000")
                        DataGridView1.Item(2, j).Value = Format(Yvv(i), "0.000")
                        DataGridView1.Item(3, j).Value = Format(Rvv(i), "0.000")
                        j = j + 1
                    Next

            ElseIf SelectFlag = 8 Then '←→↑↓移動
                ' Xmove and Ymove are used only after the move dialog closes with anything but
                ' Cancel; each point is shifted by them and its radius kept.
                If DialogMove.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    Call backup() '変更前バックアップ


                    DataGridView1.Rows.Clear()
                    For i = 1 To Num
                        x3 = Xvv(i) + Xmove
                        y3 = Yvv(i) + Ymove
                        r3 = Rvv(i)
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(1, i - 1).Value = Format(x3, "0.000")
                        DataGridView1.Item(2, i - 1).Value = Format(y3, "0.000")
                        DataGridView1.Item(3, i - 1).Value = Format(r3, "0.000")
                    Next

                End If
            ElseIf SelectFlag = 9 Then '回転
                If DialogRotate.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    Call backup() '変更前バックアップ


                    ' Rotates each point by Angle degrees about (Xmove, Ymove): move to the
                    ' centre, apply the rotation matrix, move back, radius unchanged. For Angle
                    ' 90, centre (0,0) and point (1,0): x4 = 1·cos − 0·sin ≈ 0, y4 = 1·sin + 0·cos
                    ' = 1, shown as 0.000 and 1.000, so positive angles turn counterclockwise.
                    ang = PI * Angle / 180.0#
                    cosang = Cos(ang) : sinang = Sin(ang)
                    DataGridView1.Rows.Clear()
                    For i = 1 To Num
                        x3 = Xvv(i) - Xmove
                        y3 = Yvv(i) - Ymove
                        r3 = Rvv(i)
                        x4 = x3 * cosang - y3 * sinang
                        y4 = x3 * sinang + y3 * cosang
                        x3 = x4 + Xmove : y3 = y4 + Ymove
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(1, i - 1).Value = Format(x3, "0.000")
                        DataGridView1.Item(2, i - 1).Value = Format(y3, "0.000")
                        DataGridView1.Item(3, i - 1).Value = Format(r3, "0.000")
                    Next
                End If

            End If



        End If
    End Sub


    ''' <summary>
    ''' StreamWriter opened without append replaces the file on each call, so one level of undo
    ''' exists. All 11 columns are saved, not just X, Y and R, so restore brings back the whole
    ''' table.
    ''' </summary>
    Private Sub backup() 'バックアップ作成

        Try
            Dim fs As StreamWriter
            fs = New StreamWriter(Curdr & "\EasyProBackup2")

            Num2 = DataGridView1.RowCount
            Dim i As Integer
            For i = 0 To Num2 - 1

                ' The txt variables are class members, so after the loop they still hold the last
                ' row's values.
                txtNo = DataGridView1.Item(0, i).Value
                txtXV = DataGridView1.Item(1, i).Value
                txtYV = DataGridView1.Item(2, i).Value
                txtCorner = DataGridView1.Item(3, i).Value
                txtBX = DataGridView1.Item(4, i).Value
                txtBY = DataGridView1.Item(5, i).Value
                txtAng = DataGridView1.Item(6, i).Value
                txtBXV = DataGridView1.Item(7, i).Value
                txtBYV = DataGridView1.Item(8, i).Value
                txtAng2 = DataGridView1.Item(9, i).Value

                txtTYPE = DataGridView1.Item(10, i).Value
                ' Skips a row whose X, Y, BX, BY and Ang are all empty. An empty cell gives
                ' Nothing, which VB treats as equal to "", so the blank new-entry row is not
                ' saved, while rows after any blank row are.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                    Continue For
                End If
                ' Fields are joined in column order 0 to 10, the layout restore splits back; an
                ' empty cell is written as an empty field.
                fs.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)

            Next
            fs.Close()

        Catch ex As Exception
            ' The error is only shown, so the edit that called backup still goes ahead without a
            ' fresh copy.
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub restore()
        Try
            ' With no file, a message in English or Japanese, chosen by the English flag, is shown
            ' and the grid is left as it is.
            If System.IO.File.Exists(Curdr & "\EasyProBackup2") = False Then

                If English = True Then
                    MessageBox.Show("There is no Restore file.", "Confirmation")
                Else
                    MessageBox.Show("元に戻すファイルが存在しません。", "確認")
                End If
                Exit Sub
            End If
            Ssr = New System.IO.StreamReader(Curdr & "\EasyProBackup2") '読込ファイルを開く

            Dim sLine As String
            Dim strArray() As String
            Dim i As Integer
            i = 0

            ' Cleared before reading, so the file replaces the whole table; i is both the next row
            ' index and the count reported at the end.
            DataGridView1.Rows.Clear()
            Do

                sLine = Ssr.ReadLine()
                If sLine Is Nothing Then
                    Exit Do
                End If

                ' Each line must split into at least 11 fields; a shorter one throws on indexing,
                ' the Catch reports it, and the rows already loaded stay in the grid.
                strArray = sLine.Split("|"c)

                DataGridView1.Rows.Add()
                DataGridView1.Item(0, i).Value = strArray(0)
                DataGridView1.Item(1, i).Value = strArray(1)
                DataGridView1.Item(2, i).Value = strArray(2)
                DataGridView1.Item(3, i).Value = strArray(3)
                DataGridView1.Item(4, i).Value = strArray(4)
                DataGridView1.Item(5, i).Value = strArray(5)
                DataGridView1.Item(6, i).Value = strArray(6)
                DataGridView1.Item(7, i).Value = strArray(7)
                DataGridView1.Item(8, i).Value = strArray(8)
                DataGridView1.Item(9, i).Value = strArray(9)
                DataGridView1.Item(10, i).Value = strArray(10)
                i = i + 1

            Loop
            Ssr.Close() 'ファイルを閉じる

            If English = True Then
                MsgBox(CStr(i) & " lines are read.")
            Else
                MsgBox(CStr(i) & " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Ssr is a class-level reader, so it is closed here when the failure came after it was
            ' opened.
            If Ssr IsNot Nothing Then Ssr.Close() 'ファイルを閉じる
            Exit Sub
        End Try
    End Sub


End Class
