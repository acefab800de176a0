' Applies a chosen geometric edit to the profile points shown in DataGridView1 and lets the
' previous table be brought back. The click handler runs analysis2(1), shows FormTranse, and then
' reads the shared SelectFlag to pick a branch. Each branch reads the points Num, Xvv, Yvv and Rvv
' and writes them back into grid columns 1 to 3 as text with three decimals. A branch can mirror X
' or Y (appending or replacing, reversed or not), reverse the point order, move, or rotate. Before
' each edit, backup saves every grid row to a pipe-delimited file in Curdr, and restore reads that
' file back when SelectFlag is 10.
Imports System.IO

Partial Public Class FormProfileRC
    Inherits System.Windows.Forms.Form

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim dlgTrn As New FormTranse
        Dim xarray(100), yarray(100), rarray(100) As Double
        Dim i, di As Integer
        Dim xp, yp, rr As Double
        Dim pxx, pyy, angr, xx2, yy2 As Double

        ' analysis2 runs before the dialog, and the point arrays and Num are read only after it,
        ' so the branches work on whatever it leaves in them.
        analysis2(1)
        SelectFlag = 0
        dlgTrn.ShowDialog()
        ' Restore is checked before the Num test, so the table can be restored even when there are
        ' no points.
        If SelectFlag = 10 Then
            restore()
            Exit Sub
        End If
        If Num = 0 Then Exit Sub
        ' Flags 8 and 9 back up later, only after their own dialog is accepted, so a cancelled
        ' move or rotation leaves the backup file unchanged. Any flag outside 1 to 10 falls
        ' through every branch and the grid is left unchanged.
        If SelectFlag >= 1 And SelectFlag <= 7 Then
            backup()
        End If

        ' Mirrors X and appends the mirrored points in reverse order after the existing rows,
        ' without clearing them. With Num = 3 and X values 1, 2, 3, the new rows read -3.000,
        ' -2.000, -1.000.
        If SelectFlag = 1 Then
            For i = 1 To Num
                xarray(i) = Xvv(i) * -1.0
                yarray(i) = Yvv(i)
                rarray(i) = Rvv(i)
            Next
            ' Writing starts at index RowCount - 1, and each Rows.Add grows the grid by one before
            ' di is used, so every written index exists.
            di = DataGridView1.RowCount - 1
            For i = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, di).Value = Format(xarray(i), "0.000")
                DataGridView1.Item(2, di).Value = Format(yarray(i), "0.000")
                DataGridView1.Item(3, di).Value = Format(rarray(i), "0.000")
                di = di + 1
            Next i
        ElseIf SelectFlag = 2 Then
            For i = 1 To Num
                xarray(i) = Xvv(i)
                yarray(i) = Yvv(i) * -1.0
                rarray(i) = Rvv(i)
            Next
            di = DataGridView1.RowCount - 1
            For i = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, di).Value = Format(xarray(i), "0.000")
                DataGridView1.Item(2, di).Value = Format(yarray(i), "0.000")
                DataGridView1.Item(3, di).Value = Format(rarray(i), "0.000")
                di = di + 1
            Next i
        ElseIf SelectFlag = 3 Then
            ' Flags 3 and 4 clear the grid first, so the table holds only the mirrored, reversed
            ' points, starting at row 0. Columns 0 and 4 to 10 of these new rows stay empty.
            DataGridView1.Rows.Clear()
            For i = 1 To Num
                xarray(i) = Xvv(i) * -1.0
                yarray(i) = Yvv(i)
                rarray(i) = Rvv(i)
            Next
            di = 0
            For i = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, di).Value = Format(xarray(i), "0.000")
                DataGridView1.Item(2, di).Value = Format(yarray(i), "0.000")
                DataGridView1.Item(3, di).Value = Format(rarray(i), "0.000")
                di = di + 1
            Next i
        ElseIf SelectFlag = 4 Then
            DataGridView1.Rows.Clear()
            For i = 1 To Num
                xarray(i) = Xvv(i)
                yarray(i) = Yvv(i) * -1.0
                rarray(i) = Rvv(i)
            Next
            di = 0
            For i = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, di).Value = Format(xarray(i), "0.000")
                DataGridView1.Item(2, di).Value = Format(yarray(i), "0.000")
                DataGridView1.Item(3, di).Value = Format(rarray(i), "0.000")
                di = di + 1
            Next i
        ElseIf SelectFlag = 5 Then
            ' Flags 5 and 6 mirror in place and keep the original point order. Row i - 1 holds
            ' point i because the arrays are 1-based and the grid is 0-based.
            DataGridView1.Rows.Clear()
            For i = 1 To Num
                xp = Xvv(i) : yp = Yvv(i) : rr = Rvv(i)
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, i - 1).Value = Format(xp * -1.0, "0.000")
                DataGridView1.Item(2, i - 1).Value = Format(yp, "0.000")
                DataGridView1.Item(3, i - 1).Value = Format(rr, "0.000")
            Next
        ElseIf SelectFlag = 6 Then
            DataGridView1.Rows.Clear()
            For i = 1 To Num
                xp = Xvv(i) : yp = Yvv(i) : rr = Rvv(i)
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, i - 1).Value = Format(xp, "0.000")
                DataGridView1.Item(2, i - 1).Value = Format(yp * -1.0, "0.000")
                DataGridView1.Item(3, i - 1).Value = Format(rr, "0.000")
            Next
        ElseIf SelectFlag = 7 Then
            ' Only reverses the point order. Coordinates are copied unchanged.
            DataGridView1.Rows.Clear()
            di = 0
            For i = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, di).Value = Format(Xvv(i), "0.000")
                DataGridView1.Item(2, di).Value = Format(Yvv(i), "0.000")
                DataGridView1.Item(3, di).Value = Format(Rvv(i), "0.000")
                di = di + 1
            Next i
        ElseIf SelectFlag = 8 Then
            If DialogMove.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            backup()
            DataGridView1.Rows.Clear()
            For i = 1 To Num
                ' Translates each point by the Xmove and Ymove values that are in place once
                ' DialogMove is accepted. The corner value R is carried over unchanged.
                xp = Xvv(i) + Xmove : yp = Yvv(i) + Ymove : rr = Rvv(i)
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, i - 1).Value = Format(xp, "0.000")
                DataGridView1.Item(2, i - 1).Value = Format(yp, "0.000")
                DataGridView1.Item(3, i - 1).Value = Format(rr, "0.000")
            Next
        ElseIf SelectFlag = 9 Then
            If DialogRotate.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            backup()
            ' Angle is in degrees. It is turned into radians for Math.Cos and Math.Sin.
            angr = (Math.PI * Angle) / 180.0
            DataGridView1.Rows.Clear()
            For i = 1 To Num
                ' Rotates each point about the center (Xmove, Ymove): shift the point to the
                ' origin, apply the standard rotation matrix, then shift it back. For example,
                ' point (1, 0) with center (0, 0) and Angle 90 becomes (0.000, 1.000).
                pxx = Xvv(i) - Xmove : pyy = Yvv(i) - Ymove : rr = Rvv(i)
                xx2 = pxx * Math.Cos(angr) - pyy * Math.Sin(angr)
                yy2 = pxx * Math.Sin(angr) + pyy * Math.Cos(angr)
                pxx = xx2 + Xmove
                pyy = yy2 + Ymove
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, i - 1).Value = Format(pxx, "0.000")
                DataGridView1.Item(2, i - 1).Value = Format(pyy, "0.000")
                DataGridView1.Item(3, i - 1).Value = Format(rr, "0.000")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes one line per grid row holding the 11 cells in column order, joined by "|". The file
    ''' is overwritten on each call, so only the latest snapshot is kept.
    ''' </summary>
    Private Sub backup()
        Try
            Dim i As Integer

            Dim writer As New System.IO.StreamWriter(Curdr & "\EasyProBackup")

            ' Num2 is set to the full row count, which includes any rows that the empty-row test
            ' below skips.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                txtNo = CStr(DataGridView1.Item(0, i).Value)
                txtXV = CStr(DataGridView1.Item(1, i).Value)
                txtYV = CStr(DataGridView1.Item(2, i).Value)
                txtCorner = CStr(DataGridView1.Item(3, i).Value)
                txtBX = CStr(DataGridView1.Item(4, i).Value)
                txtBY = CStr(DataGridView1.Item(5, i).Value)
                txtAng = CStr(DataGridView1.Item(6, i).Value)
                txtBXV = CStr(DataGridView1.Item(7, i).Value)
                txtBYV = CStr(DataGridView1.Item(8, i).Value)
                txtAng2 = CStr(DataGridView1.Item(9, i).Value)
                txtTYPE = CStr(DataGridView1.Item(10, i).Value)
                ' A row whose X, Y, BX, BY and angle cells are all empty is not backed up; the rows
                ' after it are.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Continue For
                writer.WriteLine(txtNo + "|" + txtXV + "|" + txtYV + "|" + txtCorner + "|" + txtBX + "|" + txtBY + "|" + txtAng + "|" + txtBXV + "|" + txtBYV + "|" + txtAng2 + "|" + txtTYPE)
            Next
            writer.Close()
        Catch ex As System.Exception
            ' A failure is reported in a message box and is not passed on, so the edit that called
            ' backup still goes ahead.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid with the saved snapshot, filling cells 0 to 10 from each line in order.
    ''' The file is not deleted, so restoring again gives the same table.
    ''' </summary>
    Private Sub restore()
        Dim dataLine As String
        Dim row As Integer
        Dim itms() As String

        Try
            If File.Exists(Curdr & "\EasyProBackup") = False Then
                If English Then
                    MessageBox.Show("There is no Restore file.", "Confirmation")
                Else
                    MessageBox.Show("元に戻すファイルが存在しません。", "確認")
                End If
                Exit Sub
            End If

            Ssr = New StreamReader(Curdr & "\EasyProBackup")
            row = 0
            ' The grid is cleared before reading starts. If a line fails part-way, the grid keeps
            ' only the rows loaded before that line.
            DataGridView1.Rows.Clear()
            Do
                dataLine = Ssr.ReadLine()
                If dataLine Is Nothing Then Exit Do
                ' Each line must split into at least 11 fields. A shorter line raises an index
                ' error, which the Catch below reports.
                itms = dataLine.Split("|"c)
                DataGridView1.Rows.Add()
                DataGridView1.Item(0, row).Value = itms(0)
                DataGridView1.Item(1, row).Value = itms(1)
                DataGridView1.Item(2, row).Value = itms(2)
                DataGridView1.Item(3, row).Value = itms(3)
                DataGridView1.Item(4, row).Value = itms(4)
                DataGridView1.Item(5, row).Value = itms(5)
                DataGridView1.Item(6, row).Value = itms(6)
                DataGridView1.Item(7, row).Value = itms(7)
                DataGridView1.Item(8, row).Value = itms(8)
                DataGridView1.Item(9, row).Value = itms(9)
                DataGridView1.Item(10, row).Value = itms(10)
                row = row + 1
            Loop
            Ssr.Close()
            If English Then
                ' The count shown is the number of lines read, which is the number of rows that
                ' are now in the grid.
                MsgBox(CStr(row) + " lines are read.")
            Else
                MsgBox(CStr(row) + " 件読み込みました。")
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message)
            ' Ssr is a shared field, so it is closed here on failure. The Nothing check keeps this
            ' safe when the error happened before Ssr was assigned.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub
End Class
