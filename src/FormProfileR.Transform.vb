' Applies mirror, reverse, move and rotate edits to the point list in DataGridView1, and saves or
' reloads the grid through the pipe-delimited file EasyProBackup in Curdr. btnEdit_Click calls
' analysis2(1), then opens FormTranse, which reports the chosen operation through the shared
' SelectFlag. The edits read Num and indices 1 to Num of Xvv, Yvv and Rvv, and write columns 1 to
' 3 as X, Y and R text with three decimals. Before an edit, backup overwrites the file with the
' current grid, so restore (SelectFlag 10) brings back the grid as it was before the most recent
' edit.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Partial Public Class FormProfileR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on SelectFlag: 1 and 2 append a mirrored copy, 3 to 7 replace the grid, 8 moves,
    ''' 9 rotates and 10 restores. Only columns 1 to 3 are written, so rebuilt rows have empty cells
    ''' in every other column.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim i, j As Integer
        Dim x, y, w As Double ' X座標、Y座標、R
        Dim mx, my2 As Double  ' 回転二転した座標
        Dim rad As Double
        ' These arrays hold indices 0 to 100, and the loops fill 1 to Num, so they cover at most
        ' 100 points.
        Dim xx(100) As Double
        Dim yy(100) As Double
        Dim rr(100) As Double
        Dim frmT As FormTranse
        frmT = New FormTranse

        analysis2(1)

        ' Resetting to 0 means a dialog closed without a choice matches no branch below, and
        ' nothing changes.
        SelectFlag = 0
        frmT.ShowDialog()

        ' Restore is checked before the Num test, so it works even when there are no points.
        If SelectFlag = 10 Then
            restore()
            Exit Sub
        End If

        If Num <> 0 Then

            ' Flags 1 to 7 back up at once, while 8 and 9 back up only after their dialog is
            ' confirmed, so cancelling those keeps the older backup file.
            If SelectFlag >= 1 And SelectFlag <= 7 Then
                backup()
            End If

            If SelectFlag = 1 Then

                For i = 1 To Num
                    xx(i) = Xvv(i) * -1
                    yy(i) = Yvv(i)
                    rr(i) = Rvv(i)
                Next

                ' Writing starts at the old RowCount - 1 index, and points go in reverse order.
                ' For example, with Num = 3 the rows get point 3, then 2, then 1, each with X
                ' negated: (2.5, 1, 0.5) becomes "-2.500", "1.000", "0.500".
                j = DataGridView1.RowCount - 1
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(xx(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(yy(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(rr(i), "0.000")
                    j = j + 1

                Next

            End If

            '---------------------------------

            If SelectFlag = 2 Then

                For i = 1 To Num
                    xx(i) = Xvv(i)
                    yy(i) = Yvv(i) * -1
                    rr(i) = Rvv(i)
                Next

                j = DataGridView1.RowCount - 1
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(xx(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(yy(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(rr(i), "0.000")
                    j = j + 1

                Next
            End If

            '---------------------------------

            If SelectFlag = 3 Then
                ' Unlike flag 1, this clears the grid and writes from row 0. The result is the
                ' X-mirrored points in reverse order, replacing the old rows.
                DataGridView1.Rows.Clear()

                For i = 1 To Num
                    xx(i) = Xvv(i) * -1
                    yy(i) = Yvv(i)
                    rr(i) = Rvv(i)
                Next

                j = 0
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(xx(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(yy(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(rr(i), "0.000")
                    j = j + 1

                Next

                Exit Sub
            End If

            If SelectFlag = 4 Then
                ' This works like flag 3 but negates Y instead of X.
                DataGridView1.Rows.Clear()

                For i = 1 To Num
                    xx(i) = Xvv(i)
                    yy(i) = Yvv(i) * -1
                    rr(i) = Rvv(i)
                Next

                j = 0
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(xx(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(yy(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(rr(i), "0.000")
                    j = j + 1

                Next

                Exit Sub
            End If

            If SelectFlag = 5 Then
                DataGridView1.Rows.Clear()

                ' Mirrors X while keeping the original point order, so row i - 1 takes point i.
                For i = 1 To Num
                    x = Xvv(i)
                    y = Yvv(i)
                    w = Rvv(i)
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, i - 1).Value = Format(x * -1, "0.000")
                    DataGridView1.Item(2, i - 1).Value = Format(y, "0.000")
                    DataGridView1.Item(3, i - 1).Value = Format(w, "0.000")
                Next

                Exit Sub
            End If

            '---------------------------------

            If SelectFlag = 6 Then
                DataGridView1.Rows.Clear()

                ' This works like flag 5 but mirrors Y.
                For i = 1 To Num
                    x = Xvv(i)
                    y = Yvv(i)
                    w = Rvv(i)
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, i - 1).Value = Format(x, "0.000")
                    DataGridView1.Item(2, i - 1).Value = Format(y * -1, "0.000")
                    DataGridView1.Item(3, i - 1).Value = Format(w, "0.000")
                Next

                Exit Sub
            End If

            '---------------------------------

            If SelectFlag = 7 Then
                DataGridView1.Rows.Clear()
                j = 0
                ' This only reverses the order, and the values are unchanged apart from
                ' three-decimal formatting.
                For i = Num To 1 Step -1
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = Format(Xvv(i), "0.000")
                    DataGridView1.Item(2, j).Value = Format(Yvv(i), "0.000")
                    DataGridView1.Item(3, j).Value = Format(Rvv(i), "0.000")
                    j = j + 1

                Next


                Exit Sub
            End If

            If SelectFlag = 8 Then
                If DialogMove.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    backup()

                    DataGridView1.Rows.Clear()
                    For i = 1 To Num
                        ' The R column is copied as it is, because a shift does not change corner
                        ' radii.
                        x = Xvv(i) + Xmove
                        y = Yvv(i) + Ymove
                        w = Rvv(i)
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(1, i - 1).Value = Format(x, "0.000")
                        DataGridView1.Item(2, i - 1).Value = Format(y, "0.000")
                        DataGridView1.Item(3, i - 1).Value = Format(w, "0.000")
                    Next

                End If
                Exit Sub

            ElseIf SelectFlag = 9 Then

                If DialogRotate.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    backup()

                    ' Angle is in degrees. For example, 90 gives rad = PI / 2.
                    rad = PI * Angle / 180

                    DataGridView1.Rows.Clear()
                    For i = 1 To Num
                        x = Xvv(i) - Xmove
                        y = Yvv(i) - Ymove
                        w = Rvv(i)

                        ' This is a standard rotation about (Xmove, Ymove), counterclockwise for
                        ' positive Angle when Y points up. For example, a center at (0, 0), point
                        ' (1, 0) and Angle 90 give mx ≈ 0 and my2 = 1, which are written as
                        ' "0.000" and "1.000".
                        mx = x * Cos(rad) - y * Sin(rad)
                        my2 = x * Sin(rad) + y * Cos(rad)

                        x = mx + Xmove
                        y = my2 + Ymove

                        DataGridView1.Rows.Add()
                        DataGridView1.Item(1, i - 1).Value = Format(x, "0.000")
                        DataGridView1.Item(2, i - 1).Value = Format(y, "0.000")
                        DataGridView1.Item(3, i - 1).Value = Format(w, "0.000")
                    Next

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Each call creates the file anew, so only one backup exists at a time.
    ''' </summary>
    Private Sub backup()      ' 1 / 2 Backup or Restore

        Dim swBack As StreamWriter

        Dim i As Integer

        Try
            swBack = New System.IO.StreamWriter(Curdr & "\EasyProBackup")

            ' All grid rows, including empty ones, are visited here. Num2 is set to the total row
            ' count, not to the number of rows saved.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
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

                ' A Nothing cell compares equal to "" in VB, so an empty row matches here. Such a
                ' row is not saved, and rows after it are kept.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Continue For

                ' Eleven fields are written in column order 0 to 10, joined by "|". A cell value
                ' containing "|" would split into extra fields when restore reads the file back.
                swBack.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)

            Next

            ' This is reached only when every row was written, because an exception jumps to the
            ' message box instead.
            swBack.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub restore()      ' 2 / 2 Backup or Restore

        Dim dataLine As String
        Dim itms() As String

        Dim i As Integer

        Try

            ' If there is no backup file, the grid is left as it is, and the message follows the
            ' English setting.
            If System.IO.File.Exists(Curdr & "\EasyProBackup") = False Then
                If English = True Then
                    MessageBox.Show("There is no Restore file.", "Confirmation")
                Else
                    MessageBox.Show("元に戻すファイルが存在しません。", "確認")
                End If
                Exit Sub
            End If

            Ssr = New System.IO.StreamReader(Curdr & "\EasyProBackup")
            i = 0


            ' The grid is cleared only after the file is found to exist.
            DataGridView1.Rows.Clear()


            Do

                dataLine = Ssr.ReadLine
                If dataLine Is Nothing Then Exit Do
                ' Columns 0 to 10 are taken from the first eleven fields. A line with fewer fields
                ' raises an exception, which is handled below.
                itms = dataLine.Split("|"c)

                DataGridView1.Rows.Add()
                DataGridView1.Item(0, i).Value = itms(0)
                DataGridView1.Item(1, i).Value = itms(1)
                DataGridView1.Item(2, i).Value = itms(2)
                DataGridView1.Item(3, i).Value = itms(3)
                DataGridView1.Item(4, i).Value = itms(4)
                DataGridView1.Item(5, i).Value = itms(5)
                DataGridView1.Item(6, i).Value = itms(6)
                DataGridView1.Item(7, i).Value = itms(7)
                DataGridView1.Item(8, i).Value = itms(8)
                DataGridView1.Item(9, i).Value = itms(9)
                DataGridView1.Item(10, i).Value = itms(10)

                i = i + 1

            Loop

            Ssr.Close()
            If English Then
                ' The count is the number of lines loaded, which equals the number of rows now in
                ' the grid.
                MsgBox(CStr(i) & " lines are read.")
            Else
                MsgBox(CStr(i) & " 件読み込みました。")
            End If


        Catch ex As Exception
            ' After an error partway through, the rows loaded so far stay in the grid.
            MsgBox(ex.Message)

            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub


End Class
