' Applies geometric edits to the point table in DataGridView1, where columns 1 to 3 hold X, Y and
' R, and keeps a one-file undo for them. The click handler takes points from Xvv, Yvv and Rvv with
' count Num. FormTranse picks an operation through SelectFlag, and the handler rewrites the grid
' as a mirror, a reversal, a move or a rotation. Before an edit, backup writes each non-blank row,
' with all eleven columns, as one pipe-separated line to EasyProBackup2 in Curdr, replacing the
' file. restore reads that file back, so only the state before the latest backed-up edit can be
' recovered.
Imports System.IO

Partial Public Class FormProfileF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SelectFlag is reset to 0 before the dialog, so a dialog closed without a choice matches no
    ''' case and the grid is left as it was.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim frmT As New FormTranse
        ' Index 0 is unused because the loops fill 1 to Num, so cases 1 to 4 hold at most 100
        ' points.
        Dim XX(100) As Double
        Dim YY(100) As Double
        Dim RR(100) As Double

        analysis2(1)
        SelectFlag = 0
        frmT.ShowDialog()
        ' Restore is handled before the Num check, so it runs even when there are no points.
        If SelectFlag = 10 Then  'Restore2
            restore()
            Exit Sub
        End If
        If Num = 0 Then Exit Sub
        ' Cases 1 to 7 back up at once. Cases 8 and 9 back up only after their dialog is
        ' confirmed, so a cancelled move or rotation keeps the earlier backup.
        If SelectFlag >= 1 And SelectFlag <= 7 Then
            backup()
        End If
        Dim flag As Integer
        Dim I As Integer
        Dim X, Y, R As Double
        Dim Xn, Yn, Temp As Double
        '-----------------------------------------------------------------
        If SelectFlag = 1 Then     'X axis mirror
            ' Cases 1 and 2 append instead of replacing. For points P1, P2 and P3, the grid gains
            ' P3', P2' and P1' after the existing rows, so the outline runs out and back. Only
            ' columns 1 to 3 are filled in the added rows.
            For I = 1 To Num
                XX(I) = Xvv(I) * -1
                YY(I) = Yvv(I)
                RR(I) = Rvv(I)
            Next
            ' With the grid's blank new row at index RowCount - 1, each Rows.Add inserts ahead of
            ' it, so flag tracks the index of the row just added.
            flag = DataGridView1.RowCount - 1
            For I = Num To 1 Step -1
                DataGridView1.Rows.Add()
                ' Format keeps three decimals, so an X of 2.5 is negated and written as "-2.500".
                DataGridView1.Item(1, flag).Value = Format(XX(I), "0.000")
                DataGridView1.Item(2, flag).Value = Format(YY(I), "0.000")
                DataGridView1.Item(3, flag).Value = Format(RR(I), "0.000")
                flag = flag + 1
            Next

            Exit Sub
        End If
        '-----------------------------------------------------------------
        If SelectFlag = 2 Then     'Y axis mirror

            ' Same as case 1, but Y is negated instead of X.
            For I = 1 To Num
                XX(I) = Xvv(I)
                YY(I) = Yvv(I) * -1
                RR(I) = Rvv(I)
            Next
            flag = DataGridView1.RowCount - 1
            For I = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, flag).Value = Format(XX(I), "0.000")
                DataGridView1.Item(2, flag).Value = Format(YY(I), "0.000")
                DataGridView1.Item(3, flag).Value = Format(RR(I), "0.000")
                flag = flag + 1
            Next

            Exit Sub
        End If
        '-----------------------------------------------------------------
        If SelectFlag = 3 Then
            'X axis mirror transformation
            DataGridView1.Rows.Clear()
            ' Cases 3 and 4 replace the table. Rows.Clear drops every column, including No and
            ' columns 4 to 10, and the mirrored points are written in reverse order from row 0.
            For I = 1 To Num
                XX(I) = Xvv(I) * -1
                YY(I) = Yvv(I)
                RR(I) = Rvv(I)
            Next
            flag = 0
            For I = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, flag).Value = Format(XX(I), "0.000")
                DataGridView1.Item(2, flag).Value = Format(YY(I), "0.000")
                DataGridView1.Item(3, flag).Value = Format(RR(I), "0.000")
                flag = flag + 1
            Next

            Exit Sub
        End If
        '-----------------------------------------------------------------
        If SelectFlag = 4 Then
            'Y axis mirror tranformation
            DataGridView1.Rows.Clear()
            For I = 1 To Num
                XX(I) = Xvv(I)
                YY(I) = Yvv(I) * -1
                RR(I) = Rvv(I)
            Next
            flag = 0
            For I = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, flag).Value = Format(XX(I), "0.000")
                DataGridView1.Item(2, flag).Value = Format(YY(I), "0.000")
                DataGridView1.Item(3, flag).Value = Format(RR(I), "0.000")
                flag = flag + 1
            Next

            Exit Sub
        End If
        '-----------------------------------------------------------------
        If SelectFlag = 5 Then
            'X axis mirror
            DataGridView1.Rows.Clear()
            For I = 1 To Num
                X = Xvv(I)
                Y = Yvv(I)
                R = Rvv(I)
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, I - 1).Value = Format(X * -1, "0.000")
                DataGridView1.Item(2, I - 1).Value = Format(Y, "0.000")
                DataGridView1.Item(3, I - 1).Value = Format(R, "0.000")
            Next

            Exit Sub
        End If
        '-----------------------------------------------------------------
        If SelectFlag = 6 Then
            'Y axis mirror
            DataGridView1.Rows.Clear()
            For I = 1 To Num
                X = Xvv(I)
                Y = Yvv(I)
                R = Rvv(I)
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, I - 1).Value = Format(X, "0.000")
                DataGridView1.Item(2, I - 1).Value = Format(Y * -1, "0.000")
                DataGridView1.Item(3, I - 1).Value = Format(R, "0.000")
            Next

            Exit Sub
        End If
        '-----------------------------------------------------------------
        If SelectFlag = 7 Then               'Reverse the order
            DataGridView1.Rows.Clear()
            flag = 0
            ' Point Num goes to row 0 and point 1 to row Num - 1. Values are unchanged apart from
            ' the three-decimal formatting.
            For I = Num To 1 Step -1
                DataGridView1.Rows.Add()
                DataGridView1.Item(1, flag).Value = Format(Xvv(I), "0.000")
                DataGridView1.Item(2, flag).Value = Format(Yvv(I), "0.000")
                DataGridView1.Item(3, flag).Value = Format(Rvv(I), "0.000")
                flag = flag + 1
            Next

            Exit Sub
        End If
        '----------------------------------------------------------------------------
        If SelectFlag = 8 Then
            ' Each point is shifted by Xmove and Ymove. For example, (1, 2) moved by (3, -1)
            ' becomes 4.000 and 1.000.
            If DialogMove.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                backup()
                DataGridView1.Rows.Clear()
                For I = 1 To Num
                    Xn = Xvv(I) + Xmove
                    Yn = Yvv(I) + Ymove
                    Temp = Rvv(I)
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, I - 1).Value = Format(Xn, "0.000")
                    DataGridView1.Item(2, I - 1).Value = Format(Yn, "0.000")
                    DataGridView1.Item(3, I - 1).Value = Format(Temp, "0.000")
                Next
                Exit Sub
            End If

            '----------------------------------------------------------------------------
        ElseIf SelectFlag = 9 Then
            If DialogRotate.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                backup()
                Dim Theta As Double
                ' Angle is in degrees, and Math.Cos and Math.Sin need radians.
                Theta = 3.141592653589793 * Angle / 180

                DataGridView1.Rows.Clear()
                For I = 1 To Num
                    ' The point is shifted so the pivot (Xmove, Ymove) is the origin, rotated with
                    ' the standard rotation formulas, then shifted back. With Angle 90 and pivot
                    ' (0, 0), point (1, 0) gives xk of about 6e-17 and yk of 1, shown as 0.000 and
                    ' 1.000.
                    Xn = Xvv(I) - Xmove
                    Yn = Yvv(I) - Ymove
                    ' R is carried through unchanged by both the move and the rotation.
                    Temp = Rvv(I)
                    Dim xk, yk, kxk, kyk As Double
                    xk = Xn * Math.Cos(Theta) - Yn * Math.Sin(Theta)
                    yk = Xn * Math.Sin(Theta) + Yn * Math.Cos(Theta)
                    kxk = xk + Xmove
                    kyk = yk + Ymove


                    Xn = kxk
                    Yn = kyk

                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, I - 1).Value = Format(Xn, "0.000")
                    DataGridView1.Item(2, I - 1).Value = Format(Yn, "0.000")
                    DataGridView1.Item(3, I - 1).Value = Format(Temp, "0.000")
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' The file is overwritten on each call, so it holds a single snapshot. Num2 counts every grid
    ''' row, including a blank new row if there is one.
    ''' </summary>
    Private Sub backup()

        Try

            Dim i As Integer
            Dim Writer As New StreamWriter(Curdr & "\EasyProBackup2")
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1

                ' Columns 0 to 10 are read into string fields shared by the class, one field per
                ' column, in the order they are written below.
                txtNo = DataGridView1(0, i).Value
                txtXV = DataGridView1(1, i).Value
                txtYV = DataGridView1(2, i).Value
                txtCorner = DataGridView1(3, i).Value
                txtBX = DataGridView1(4, i).Value
                txtBY = DataGridView1(5, i).Value
                txtAng = DataGridView1(6, i).Value
                txtBXV = DataGridView1(7, i).Value
                txtBYV = DataGridView1(8, i).Value
                txtAng2 = DataGridView1(9, i).Value
                txtTYPE = DataGridView1(10, i).Value

                ' An empty cell gives Nothing, which equals "" in Visual Basic. A row with no XV,
                ' YV, BX, BY and Ang is left out of the backup. This skips the blank new row, and
                ' the rows after any blank row are still kept.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                    Continue For
                Else
                    ' Fields are joined with "|", the separator restore splits on, in column order
                    ' 0 to 10.
                    Writer.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
                End If
            Next

            Writer.Close()

            Exit Sub

        Catch ex As Exception
            ' A failed backup only shows the message. The caller then goes on with the edit.
            MsgBox(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Replaces the whole grid with the backup's rows. The file is kept, so running restore again
    ''' gives the same rows.
    ''' </summary>
    Private Sub restore()
        Try
            If IO.File.Exists(Curdr & "\EasyProBackup2") = False Then
                If English = True Then
                    MessageBox.Show("There is no Restore file.", "Confirmation")
                Else
                    MessageBox.Show("元に戻すファイルが存在しません。", "確認")
                End If
                Exit Sub
            End If


            ' Ssr is a class-level field, which lets the Catch block close it.
            Ssr = New StreamReader(Curdr & "\EasyProBackup2")
            Dim dataLine As String, itms() As String
            Dim K As Integer
            K = 0
            ' The grid is cleared only after the file is found, so a missing backup leaves the
            ' table untouched.
            DataGridView1.Rows.Clear()
            Do
                dataLine = Ssr.ReadLine()
                If dataLine Is Nothing Then Exit Do
                ' Each line needs at least eleven fields. A shorter line throws, the Catch shows
                ' the message, and rows read before it stay in the grid.
                itms = dataLine.Split(New Char() {"|"c})

                DataGridView1.Rows.Add()
                DataGridView1.Item(0, K).Value = itms(0)  'No
                DataGridView1.Item(1, K).Value = itms(1)  'XV
                DataGridView1.Item(2, K).Value = itms(2)  'YV
                DataGridView1.Item(3, K).Value = itms(3)  'R
                DataGridView1.Item(4, K).Value = itms(4)  'BX
                DataGridView1.Item(5, K).Value = itms(5)  'BY
                DataGridView1.Item(6, K).Value = itms(6)  'Ang1
                DataGridView1.Item(7, K).Value = itms(7)  'BXV
                DataGridView1.Item(8, K).Value = itms(8)  'BYV
                DataGridView1.Item(9, K).Value = itms(9)  'Ang2
                DataGridView1.Item(10, K).Value = itms(10)  'TYPE
                K = K + 1

            Loop

            Ssr.Close()
            If English = True Then
                ' K equals the number of rows added to the grid.
                MsgBox(K & " lines are read.")
            Else
                MsgBox(K & " 件読み込みました。")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub

End Class
