' Turns the profile rows typed into DataGridView1 into a list of points with corner radii. The
' points are stored in CommonModule.Xvv, Yvv and Rvv from index 1 upward, and CommonModule.Num
' holds the count. analysis2 works out which mix of coordinates, base point, angle and offsets
' each row holds, computes the point, and writes a type code from 1 to 9 back into column 10. A
' bad row stops the scan with a message and a False result, leaving the shared arrays partly
' filled. After a full scan it checks the corner radii against CommonModule.CutR and returns True
' when at least one point was stored.
Partial Public Class FormProfileR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When ist is 1, the number of stored points is also shown in a message box. The columns read
    ''' are: 0 number, 1–2 X and Y, 3 corner radius, 4–5 base point, 6 angle in degrees, 7–8 offset
    ''' or second point, 9 second angle, 10 type.
    ''' </summary>
    Private Function analysis2(ByVal ist As Integer) As Boolean
        Dim i As Integer, cbx As Double, cby As Double, cang As Double, crot As Double
        Dim cvx As Double, cvy As Double, csx As Double, csy As Double
        Dim corner As Double
        Dim bpx As Double, bpy As Double, bax As Double, bay As Double
        Dim line1 As Line, crot2 As Double, sol As New Pnt
        Dim col As Integer, d1 As Double, d2 As Double, cang2 As Double, line2 As Line

        ' Num is reset here and raised before each store, so the first point lands at index 1 and
        ' Num equals the last filled index.
        CommonModule.Num = 0
        CommonModule.Num2 = DataGridView1.RowCount
        For i = 0 To CommonModule.Num2 - 1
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

            ' A row with no X, Y, base point or angle ends the scan, so every row below the first
            ' such row is ignored; a corner, offsets or a second angle alone do not keep a row
            ' alive.
            If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                Exit For
            End If
            ' A filled cell must hold a number before it is converted below.
            For Each cell As String In {txtXV, txtYV, txtCorner, txtBX, txtBY, txtAng, txtBXV, txtBYV, txtAng2}
                If cell <> "" And IsNumeric(cell) = False Then
                    If English = True Then
                        MsgBox("There is a value that is not a number.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("数値でないデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            Next

            ' An empty corner cell means no rounding; only radii above zero are checked after the
            ' scan.
            If txtCorner = "" Then
                corner = 0
            Else
                ' This is an implicit conversion; non-numeric text was refused above.
                corner = txtCorner
            End If

            ' The number column is rewritten from the row index, so it matches the grid order
            ' whatever was typed there.
            DataGridView1.Item(0, i).Value = i + 1

            ' Type 1: when both X and Y are given they are stored as typed, and no base point is
            ' needed.
            If txtXV <> "" And txtYV <> "" Then
                DataGridView1.Item(10, i).Value = 1
                CommonModule.Num = CommonModule.Num + 1
                CommonModule.Xvv(CommonModule.Num) = txtXV
                CommonModule.Yvv(CommonModule.Num) = txtYV
                CommonModule.Rvv(CommonModule.Num) = corner
            Else

                ' Every other type derives its point from the base line through (BX, BY) at the
                ' given angle, so all three cells are required.
                If txtBX = "" Or txtBY = "" Or txtAng = "" Then
                    If CommonModule.English Then
                        MsgBox("There is no value.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("主座標も補助座標もありません。", MsgBoxStyle.OkOnly, "エラー！")
                    End If

                    Return False
                End If
                cbx = txtBX
                cby = txtBY
                cang = txtAng
                ' The angle is typed in degrees and converted to radians for the Math trig calls.
                crot = cang * Math.PI / 180

                If txtXV <> "" And txtYV = "" Then
                    cvx = txtXV
                    If txtBXV = "" And txtBYV = "" Then
                        DataGridView1.Item(10, i).Value = 2
                        CommonModule.Num = CommonModule.Num + 1
                        CommonModule.Xvv(CommonModule.Num) = cvx
                        ' Type 2: Y is read off the base line at the given X. Example: base (0,
                        ' 0), angle 45 and X 10 give Y = 10 × tan 45° = 10.
                        CommonModule.Yvv(CommonModule.Num) = (cvx - cbx) * Math.Tan(crot) + cby
                        CommonModule.Rvv(CommonModule.Num) = corner

                    ElseIf txtBXV = "" And txtBYV <> "" Then
                        ' Type 5: the base point is moved BYV across the line by rotating the
                        ' offset (0, BYV) through the angle, and Y comes from the parallel line
                        ' through the moved point. Example: base (0, 0), angle 0, BYV 3 and X 10
                        ' give the moved point (0, 3) and Y = 3.
                        csx = 0
                        csy = txtBYV
                        bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                        bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)
                        DataGridView1.Item(10, i).Value = 5
                        CommonModule.Num = CommonModule.Num + 1
                        CommonModule.Xvv(CommonModule.Num) = cvx
                        CommonModule.Yvv(CommonModule.Num) = (cvx - bax) * Math.Tan(crot) + bay
                        CommonModule.Rvv(CommonModule.Num) = corner

                    ElseIf txtBXV <> "" And txtBYV = "" Then
                        ' Type 7: the base point is moved BXV along the line, then the angle is
                        ' turned back 90 degrees, so Y comes from the line through the moved point
                        ' that is perpendicular to the base line.
                        csx = txtBXV
                        csy = 0
                        bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                        bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)
                        DataGridView1.Item(10, i).Value = 7
                        crot = crot - Math.PI / 2
                        CommonModule.Num = CommonModule.Num + 1
                        CommonModule.Xvv(CommonModule.Num) = cvx
                        CommonModule.Yvv(CommonModule.Num) = (cvx - bax) * Math.Tan(crot) + bay
                        CommonModule.Rvv(CommonModule.Num) = corner

                    Else
                        ' A row with only X given and both offsets filled matches no type.
                        If CommonModule.English Then
                            MsgBox("Data type is unknown.", MsgBoxStyle.OkOnly, "Error!")
                        Else
                            MsgBox("データのタイプが決まりません。", MsgBoxStyle.OkOnly, "エラー！")
                        End If

                        Return False
                    End If

                ElseIf txtXV = "" And txtYV <> "" Then
                    ' Types 3, 6 and 8 mirror types 2, 5 and 7, solving the same lines for X at
                    ' the given Y instead.
                    cvy = txtYV
                    If txtBXV = "" And txtBYV = "" Then
                        DataGridView1.Item(10, i).Value = 3
                        CommonModule.Num = CommonModule.Num + 1
                        CommonModule.Xvv(CommonModule.Num) = cbx + (cvy - cby) / Math.Tan(crot)
                        CommonModule.Yvv(CommonModule.Num) = cvy
                        CommonModule.Rvv(CommonModule.Num) = corner

                    ElseIf txtBXV = "" And txtBYV <> "" Then
                        csx = 0
                        csy = txtBYV
                        bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                        bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)
                        DataGridView1.Item(10, i).Value = 6
                        CommonModule.Num = CommonModule.Num + 1
                        CommonModule.Xvv(CommonModule.Num) = bax + (cvy - bay) / Math.Tan(crot)
                        CommonModule.Yvv(CommonModule.Num) = cvy
                        CommonModule.Rvv(CommonModule.Num) = corner

                    ElseIf txtBXV <> "" And txtBYV = "" Then
                        csx = txtBXV
                        csy = 0
                        bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                        bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)
                        DataGridView1.Item(10, i).Value = 8
                        ' Example: base (0, 0), angle 0, BXV 4 and Y 2 move the point to (4, 0).
                        ' The turned angle is -90 degrees, whose tangent is huge, so X comes out
                        ' as about 4, on the vertical line x = 4.
                        crot = crot - Math.PI / 2
                        CommonModule.Num = CommonModule.Num + 1
                        CommonModule.Xvv(CommonModule.Num) = bax + (cvy - bay) / Math.Tan(crot)
                        CommonModule.Yvv(CommonModule.Num) = cvy
                        CommonModule.Rvv(CommonModule.Num) = corner

                    Else
                        If CommonModule.English Then
                            MsgBox("Data type is unknown.", MsgBoxStyle.OkOnly, "Error!")
                        Else
                            MsgBox("データのタイプが決まりません。", MsgBoxStyle.OkOnly, "エラー！")
                        End If

                        Return False
                    End If

                ElseIf txtXV = "" And txtYV = "" Then
                    ' A row with neither X nor Y needs both BXV and BYV, either as a second point
                    ' (type 9) or as an offset (type 4).
                    If txtBXV = "" Or txtBYV = "" Then
                        If CommonModule.English Then
                            MsgBox("There is no Angle Coordinata.", MsgBoxStyle.OkOnly, "Error!")
                        Else
                            MsgBox("角度座標Ｘ，Ｙがありません。", MsgBoxStyle.OkOnly, "エラー！")
                        End If

                        Return False
                    End If
                    csx = txtBXV
                    csy = txtBYV

                    CommonModule.Num = CommonModule.Num + 1
                    ' Type 9: the point is where the base line meets a second line through (BXV,
                    ' BYV) at Ang2; this second point is used as typed, not rotated.
                    If txtAng2 <> "" Then
                        DataGridView1.Item(10, i).Value = 9
                        cang2 = txtAng2
                        crot2 = cang2 * Math.PI / 180
                        ' The two angles are compared in degrees as directions, so 0 and 180 are the
                        ' same line.
                        If Math.Abs(Math.IEEERemainder(cang - cang2, 180)) < 1 Then
                            If CommonModule.English Then
                                MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", MsgBoxStyle.OkOnly, "Error!")
                            Else
                                MsgBox("角度と角度２の差が１度より小さいです。", MsgBoxStyle.OkOnly, "エラー！")
                            End If

                            Return False
                        End If

                        ' Each line is given by its point plus a second point 100 units further
                        ' along X, with the rise set by the tangent of its angle.
                        bpx = cbx + 100
                        bpy = cby + 100 * Math.Tan(crot)
                        line1 = New Line(cbx, cby, bpx, bpy)
                        bpx = csx + 100
                        bpy = csy + 100 * Math.Tan(crot2)
                        line2 = New Line(csx, csy, bpx, bpy)
                        line1.Intsec(line2, sol, col, d1, d2)
                        ' A zero col from Intsec gets the same message as nearly equal angles, and
                        ' the row is refused.
                        If col = 0 Then
                            If CommonModule.English Then
                                MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", MsgBoxStyle.OkOnly, "Error!")
                            Else
                                MsgBox("角度と角度２の差が１度より小さいです。", MsgBoxStyle.OkOnly, "エラー！")
                            End If

                            Return False
                        End If
                        CommonModule.Xvv(CommonModule.Num) = sol.X
                        CommonModule.Yvv(CommonModule.Num) = sol.Y
                        CommonModule.Rvv(CommonModule.Num) = corner
                    Else
                        DataGridView1.Item(10, i).Value = 4
                        ' Type 4: the offset (BXV, BYV) is rotated by the angle and added to the
                        ' base point. Example: base (10, 0), angle 90 and offset (5, 0) give (10,
                        ' 5).
                        CommonModule.Xvv(CommonModule.Num) = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                        CommonModule.Yvv(CommonModule.Num) = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)
                        CommonModule.Rvv(CommonModule.Num) = corner
                    End If

                End If
            End If
        Next

        ' A scan that stored nothing fails, and that includes a grid whose first row is blank.
        If CommonModule.Num = 0 Then
            If CommonModule.English Then
                MsgBox("There is no data for cutting.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            analysis2 = False

        Else
            If ist = 1 Then
                If CommonModule.English Then
                    MsgBox("Data is " & CommonModule.Num & " Lines.")
                Else
                    MsgBox("データは " & CommonModule.Num & " 行です。")
                End If

            End If

            Dim onl As Line, onl2 As Line, intpnt As Pnt
            ' Only interior points have a neighbour on each side, so the first and last points are
            ' never checked. For each corner with a radius, RorL tells on which side of the
            ' incoming segment the next point lies; a result of 1 marks the corner as the inside
            ' one named in the message, where the radius must reach CutR.
            For i = 2 To CommonModule.Num - 1
                If CommonModule.Rvv(i) > 0 Then
                    Dim CornerR As Double = CommonModule.Rvv(i)
                    onl = New Line(CommonModule.Xvv(i - 1), CommonModule.Yvv(i - 1), _
                                    CommonModule.Xvv(i), CommonModule.Yvv(i))
                    onl2 = New Line(CommonModule.Xvv(i), CommonModule.Yvv(i), _
                                    CommonModule.Xvv(i + 1), CommonModule.Yvv(i + 1))
                    intpnt = New Pnt(CommonModule.Xvv(i + 1), CommonModule.Yvv(i + 1))
                    Dim rl As Integer = onl.RorL(intpnt)
                    If rl = 1 Then
                        ' This message is only a warning: the loop goes on and the function still
                        ' returns True.
                        If CornerR < CommonModule.CutR Then
                            If CommonModule.English Then
                                MsgBox("Corner R is less than cutter radius.", MsgBoxStyle.OkOnly, "Error!")
                            Else
                                MsgBox("内側コーナーＲが工具半径より小さいです。", MsgBoxStyle.OkOnly, "エラー！")
                            End If

                        End If
                    End If
                End If
            Next

            analysis2 = True
        End If

    End Function
End Class
