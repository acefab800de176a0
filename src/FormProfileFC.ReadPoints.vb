' Turns the rows of the profile grid into a list of cutting points, each with a corner radius.
' analysis2 reads the grid from the top and works out one point per row from whichever cells are
' filled. It writes a row number and a type code back into the grid and stores the point in the
' form-level arrays Xvv, Yvv and Rvv, counting from index 1 up to Num. Each input error it detects
' shows a message in English or Japanese and returns False at once. After all rows are read, inner
' corner radii are checked against CutR plus Nokoshi.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class FormProfileFC
    Inherits System.Windows.Forms.Form

#Region "Variable"
#End Region
#Region "Analysis"
    ''' <summary>
    ''' Returns True once at least one point has been read; an ist of 1 also reports how many. Grid
    ''' columns in order: number, X, Y, corner R, base X, base Y, angle, columns 7 and 8 (offsets or
    ''' a second point), second angle, type code.
    ''' </summary>
    Private Function analysis2(ByVal ist As Integer) As Boolean
        Dim col, i, k As Integer
        Dim cbx, cby, cang, cvx, bay, bax As Double
        Dim crot, corner, crot2, cvy As Double
        Dim csx, csy, d1, d2, cang2 As Double
        Dim sol As Pnt, line1, line2 As Line
        sol = New Pnt
        ' Num restarts at 0 on every call, so earlier contents of Xvv, Yvv and Rvv are overwritten
        ' from index 1.
        Num = 0
        Dim cornerR As Double
        Num2 = DataGridView1.RowCount
        For k = 0 To Num2 - 1
            txtNo = DataGridView1.Item(0, k).Value
            txtXV = DataGridView1.Item(1, k).Value
            txtYV = DataGridView1.Item(2, k).Value
            txtCorner = DataGridView1.Item(3, k).Value
            txtBX = DataGridView1.Item(4, k).Value
            txtBY = DataGridView1.Item(5, k).Value
            txtAng = DataGridView1.Item(6, k).Value
            txtBXV = DataGridView1.Item(7, k).Value
            txtBYV = DataGridView1.Item(8, k).Value
            txtAng2 = DataGridView1.Item(9, k).Value
            txtTYPE = DataGridView1.Item(10, k).Value
            ' The first row whose X, Y, base X, base Y and angle are all blank ends the list, even
            ' if later rows still hold data.
            If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Exit For
            ' A filled cell must hold a number before it is converted below.
            For Each cell As String In {txtXV, txtYV, txtCorner, txtBX, txtBY, txtAng, txtBXV, txtBYV, txtAng2}
                If cell <> "" And IsNumeric(cell) = False Then
                    If English = True Then
                        MsgBox("There is a value that is not a number.", , "Error!")
                    Else
                        MsgBox("数値でないデータがあります。", , "エラー！")
                    End If
                    analysis2 = False
                    Exit Function
                End If
            Next
            ' A blank corner cell means a sharp corner with radius 0.
            If txtCorner = "" Then
                corner = 0
            Else
                corner = CDbl(txtCorner)
            End If
            ' Renumbers column 0 so that row numbers stay continuous after rows are edited.
            DataGridView1.Item(0, k).Value = k + 1
            ' Type 1: when both X and Y are given, the base, angle and offset cells of the row are
            ' ignored.
            If txtXV <> "" And txtYV <> "" Then
                DataGridView1.Item(10, k).Value = 1
                Num = Num + 1
                Xvv(Num) = CDbl(txtXV)
                Yvv(Num) = CDbl(txtYV)
                Rvv(Num) = corner
                GoTo NextRow
            End If
            ' Without a full X and Y pair, the row needs base X, base Y and an angle to define a
            ' line to place the point on.
            If txtBX = "" Or txtBY = "" Or txtAng = "" Then
                If English Then
                    MsgBox("There is no value.", , "Error!")
                Else
                    MsgBox("主座標も補助座標もありません。", , "エラー！")
                End If
                analysis2 = False
                Exit Function
            Else
                cbx = CDbl(txtBX)
                cby = CDbl(txtBY)
                cang = CDbl(txtAng)
                crot = cang * PI / 180
                ' With only X given, the point is where the vertical x = X meets the line. Type 2
                ' example: base (0, 0), angle 45 and X 10 give Y = 10 * tan 45 = 10.
                If txtXV <> "" And txtYV = "" Then
                    cvx = CDbl(txtXV)
                    If txtBXV = "" And txtBYV = "" Then
                        DataGridView1.Item(10, k).Value = 2
                        Num = Num + 1
                        Xvv(Num) = cvx
                        Yvv(Num) = (cvx - cbx) * Tan(crot) + cby
                        Rvv(Num) = corner
                    Else
                        If txtBXV = "" And txtBYV <> "" Then
                            csx = 0
                            csy = CDbl(txtBYV)
                            ' Offsets rotate with the angle: csx runs along the line and csy across
                            ' it. Example: angle 0, base (10, 0) and csy 5 give (10, 5), so the
                            ' line moves parallel by 5.
                            bax = cbx + csx * Cos(crot) - csy * Sin(crot)
                            bay = cby + csx * Sin(crot) + csy * Cos(crot)
                            DataGridView1.Item(10, k).Value = 5
                            Num = Num + 1
                            Xvv(Num) = cvx
                            Yvv(Num) = (cvx - bax) * Tan(crot) + bay
                            Rvv(Num) = corner
                        Else
                            ' Type 7: the base slides csx along the line, and the point then lies
                            ' on the line through that spot turned by 90 degrees, which is
                            ' perpendicular to the first.
                            If txtBXV <> "" And txtBYV = "" Then
                                csx = CDbl(txtBXV)
                                csy = 0
                                bax = cbx + csx * Cos(crot) - csy * Sin(crot)
                                bay = cby + csx * Sin(crot) + csy * Cos(crot)
                                crot2 = crot - PI / 2
                                DataGridView1.Item(10, k).Value = 7
                                Num = Num + 1
                                Xvv(Num) = cvx
                                Yvv(Num) = (cvx - bax) * Tan(crot2) + bay
                                Rvv(Num) = corner
                            Else
                                ' Filling both offset cells while giving only X or only Y leaves
                                ' the row without a matching type.
                                If English Then
                                    MsgBox("Data type is unknown.", , "Error!")
                                Else
                                    MsgBox("データのタイプが決まりません。", , "エラー！")
                                End If
                                analysis2 = False
                                Exit Function
                            End If
                        End If
                    End If
                    GoTo NextRow
                End If
                ' With only Y given, the branch mirrors the X branch, with X = base X + (Y - base
                ' Y) / tan. Example: base (0, 0), angle 45 and Y 4 give X 4. Types 3, 6 and 8
                ' match types 2, 5 and 7.
                If txtXV = "" And txtYV <> "" Then
                    cvy = CDbl(txtYV)
                    If txtBXV = "" And txtBYV = "" Then
                        DataGridView1.Item(10, k).Value = 3
                        Num = Num + 1
                        Xvv(Num) = cbx + (cvy - cby) / Tan(crot)
                        Yvv(Num) = cvy
                        Rvv(Num) = corner
                    Else
                        If txtBXV = "" And txtBYV <> "" Then
                            csx = 0
                            csy = CDbl(txtBYV)
                            bax = cbx + csx * Cos(crot) - csy * Sin(crot)
                            bay = cby + csx * Sin(crot) + csy * Cos(crot)
                            DataGridView1.Item(10, k).Value = 6
                            Num = Num + 1
                            Xvv(Num) = bax + (cvy - bay) / Tan(crot)
                            Yvv(Num) = cvy
                            Rvv(Num) = corner
                        Else
                            If txtBXV <> "" And txtBYV = "" Then
                                csx = CDbl(txtBXV)
                                csy = 0
                                bax = cbx + csx * Cos(crot) - csy * Sin(crot)
                                bay = cby + csx * Sin(crot) + csy * Cos(crot)
                                crot2 = crot - PI / 2
                                DataGridView1.Item(10, k).Value = 8
                                Num = Num + 1
                                Xvv(Num) = bax + (cvy - bay) / Tan(crot2)
                                Yvv(Num) = cvy
                                Rvv(Num) = corner
                            Else
                                If English Then
                                    MsgBox("Data type is unknown.", , "Error!")
                                Else
                                    MsgBox("データのタイプが決まりません。", , "エラー！")
                                End If
                                analysis2 = False
                                Exit Function
                            End If
                        End If
                    End If
                    GoTo NextRow
                End If
                ' When neither X nor Y is given, columns 7 and 8 must both be filled.
                If txtXV = "" And txtYV = "" Then
                    If txtBXV = "" Or txtBYV = "" Then
                        If English Then
                            MsgBox("There is no Angle Coordinata.", , "Error!")
                        Else
                            MsgBox("角度座標Ｘ，Ｙがありません。", , "エラー！")
                        End If
                        analysis2 = False
                        Exit Function
                    End If
                    csx = CDbl(txtBXV)
                    csy = CDbl(txtBYV)
                    ' Num advances before the type 9 checks, but every failure after this point
                    ' exits the function.
                    Num = Num + 1
                    ' Type 9: here columns 7 and 8 are a second point, not an offset. The result
                    ' is where the line through the base at the angle crosses the line through
                    ' that point at the second angle.
                    If txtAng2 <> "" Then
                        DataGridView1.Item(10, k).Value = 9
                        cang2 = CDbl(txtAng2)
                        crot2 = cang2 * PI / 180
                        ' Angles are compared in degrees as directions, so 0 and 180 are the same
                        ' line. A col of 0 from Intsec below gets the same message.
                        If System.Math.Abs(System.Math.IEEERemainder(cang - cang2, 180)) < 1 Then
                            If English Then
                                MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", , "Error!")
                            Else
                                MsgBox("角度と角度２の差が１度より小さいです。", , "エラー！")
                            End If
                            analysis2 = False
                            Exit Function
                        End If
                        ' Each line is passed to Line as two points, the second one 100 units
                        ' further along X and following the line's slope.
                        bax = cbx + 100
                        bay = cby + 100 * Tan(crot)
                        line1 = New Line(cbx, cby, bax, bay)
                        bax = csx + 100
                        bay = csy + 100 * Tan(crot2)
                        line2 = New Line(csx, csy, bax, bay)
                        line1.Intsec(line2, sol, col, d1, d2)
                        If col = 0 Then
                            If English Then
                                MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", , "Error!")
                            Else
                                MsgBox("角度と角度２の差が１度より小さいです。", , "エラー！")
                            End If
                            analysis2 = False
                            Exit Function
                        End If
                        Xvv(Num) = sol.X
                        Yvv(Num) = sol.Y
                        Rvv(Num) = corner
                    Else
                        ' Type 4: the point is the base plus the offset rotated by the angle.
                        ' Example: angle 90, base (0, 0) and offset (10, 0) give (10 * cos 90, 10
                        ' * sin 90) = (0, 10).
                        DataGridView1.Item(10, k).Value = 4
                        Xvv(Num) = cbx + csx * Cos(crot) - csy * Sin(crot)
                        Yvv(Num) = cby + csx * Sin(crot) + csy * Cos(crot)
                        Rvv(Num) = corner
                    End If
                    GoTo NextRow
                End If
            End If
NextRow:
        Next k
        ' Num stays 0 when the very first row is blank, so there is nothing to cut.
        If Num = 0 Then
            If English Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            analysis2 = False
            Exit Function
        End If
        If ist = 1 Then
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If
        ' Only interior points have a segment on each side, so the first and last points are never
        ' checked. A positive radius is tested when RorL puts the next point on side 1 of the
        ' incoming segment, which the message calls an inner corner.
        For i = 2 To Num - 1
            If Rvv(i) > 0 Then
                cornerR = Rvv(i)
                line1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                line2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                sol = New Pnt(Xvv(i + 1), Yvv(i + 1))
                If line1.RorL(sol) = 1 Then
                    ' A radius that is too small only shows a message; the loop goes on and the
                    ' function still returns True.
                    If cornerR < (CutR + Nokoshi) Then
                        If English Then
                            MsgBox("Corner R is less than (cutter radius + Remainder).", , "Error!")
                        Else
                            MsgBox("内側コーナーＲが（工具半径＋残し量）より小さいです。", , "エラー！")
                        End If
                    End If
                End If
            End If
        Next i
        analysis2 = True
    End Function
#End Region

End Class
