' Turns the rows of DataGridView1 into a list of profile points for cutting. Each row is read top
' to bottom into the form's shared txt fields. The row is turned into one absolute point, either
' from X,Y directly or from a base point, an angle and an offset. Column 10 gets a type code for
' the form that was used. Points go into Xvv, Yvv and Rvv from index 1, and Num holds the count.
' Num is reset on each call, so the arrays are only valid after a call returns True.
Option Strict On

Partial Public Class FormProfileRC
    Inherits Form

    ''' <summary>
    ''' Returns True once every row up to the first blank row has been converted. A bad row shows a
    ''' message and returns False at once. Pass ist = 1 to also show the point count.
    ''' </summary>
    Private Function analysis2(ByVal ist As Integer) As Boolean
        Dim Yv As Double
        Dim ip As Integer
        Dim kp, jp As Double
        Dim Xv, Rad, Rad2, Rx, Ry As Double
        Dim Bx, By, Ang, Ra, H, V, Ang2, Ra2 As Double
        Dim Txvv, Tyvv As Double
        Dim La As Line
        Dim Wp As New Pnt

        ' Every Exit Function below returns this False.
        analysis2 = False 'ver3.7.5 add
        Num = 0
        Num2 = DataGridView1.RowCount
        ' Num2 counts grid rows, but Num counts only points stored, so the two can differ.
        For i As Integer = 0 To Num2 - 1
            txtNo = CStr(DataGridView1.Item(0, i).Value)
            txtXV = CStr(DataGridView1.Item(1, i).Value)
            txtYV = CStr(DataGridView1.Item(2, i).Value)
            txtCorner = CStr(DataGridView1.Item(3, i).Value)
            txtBX = CStr(DataGridView1.Item(4, i).Value)
            txtBY = CStr(DataGridView1.Item(5, i).Value)
            txtAng = CStr(DataGridView1.Item(6, i).Value)
            txtBXV = CStr(DataGridView1.Item(7, i).Value)
            txtBYV = CStr(DataGridView1.Item(8, i).Value)
            txtAng2 = CStr(DataGridView1.Item(9, i).Value) 'ver 8.1.6 add
            txtTYPE = CStr(DataGridView1.Item(10, i).Value)

            ' A row with X, Y, base X, base Y and angle all blank ends the list, so rows after it
            ' are ignored.
            If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Exit For
            ' A filled cell must hold a number before it is converted below.
            For Each cell As String In {txtXV, txtYV, txtCorner, txtBX, txtBY, txtAng, txtBXV, txtBYV, txtAng2}
                ' Blank cells pass here. Only non-blank text must be numeric, so CDbl below cannot
                ' fail on these cells.
                If cell <> "" And IsNumeric(cell) = False Then
                    If English = True Then
                        MsgBox("There is a value that is not a number.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("数値でないデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Exit Function
                End If
            Next
            ' A blank corner radius means a sharp corner (0).
            If txtCorner = "" Then
                Rad = 0 'ver 2.8 add
            Else
                Rad = CDbl(txtCorner)
            End If

            ' Renumbers the first column 1, 2, 3… in row order, whatever was typed there.
            DataGridView1.Item(0, i).Value = (i + 1) 'ver 1.7 add
            If txtXV <> "" And txtYV <> "" Then 'ver 3.0 add

                ' Type 1: both coordinates given, so base point, angle and offsets are ignored.
                DataGridView1.Item(10, i).Value = 1
                Num = Num + 1
                Xvv(Num) = CDbl(txtXV)
                Yvv(Num) = CDbl(txtYV)
                'ver 2.8 code change
                Rvv(Num) = Rad

            Else
                'ver 8.1.6 code change
                If txtBX = "" Or txtBY = "" Or txtAng = "" Then
                    If English Then
                        MsgBox("There is no value.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("主座標も補助座標もありません。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Exit Function
                End If

                ' Every remaining type needs a base point and an angle.
                Bx = CDbl(txtBX)
                By = CDbl(txtBY)
                Ang = CDbl(txtAng)

                Ra = Ang * Math.PI / 180

                If txtXV <> "" And txtYV = "" Then 'ver3.0 add

                    Xv = CDbl(txtXV)
                    ' Type 2: Y is read off the line through (Bx,By) at angle Ang. With Bx=0,
                    ' By=0, Ang=45, XV=10 this gives Y = 10·tan45° = 10.
                    If txtBXV = "" And txtBYV = "" Then
                        DataGridView1.Item(10, i).Value = 2
                        Num = Num + 1
                        Xvv(Num) = Xv
                        Yvv(Num) = (Xv - Bx) * Math.Tan(Ra) + By
                        Rvv(Num) = Rad

                    ElseIf txtBXV = "" And txtBYV <> "" Then
                        H = 0
                        V = CDbl(txtBYV)
                        ' The base point is moved by (H,V) in a frame rotated by Ang. With H = 0
                        ' this shifts the line sideways by V. For Ang=0, V=5 and XV=10, Rx=0 and
                        ' Ry=5, so Y = 5.
                        Rx = Bx + H * Math.Cos(Ra) - V * Math.Sin(Ra)
                        Ry = By + H * Math.Sin(Ra) + V * Math.Cos(Ra)
                        DataGridView1.Item(10, i).Value = 5
                        Num = Num + 1
                        Xvv(Num) = Xv
                        Yvv(Num) = (Xv - Rx) * Math.Tan(Ra) + Ry
                        Rvv(Num) = Rad

                    ElseIf txtBXV <> "" And txtBYV = "" Then
                        H = CDbl(txtBXV)
                        V = 0

                        Rx = Bx + H * Math.Cos(Ra) - V * Math.Sin(Ra)
                        Ry = By + H * Math.Sin(Ra) + V * Math.Cos(Ra)
                        ' The base point is moved along the angle by H, and the line is then
                        ' turned 90°. The point lies on the perpendicular through (Rx,Ry).
                        Ra = Ra - Math.PI / 2 'ver 2.9 ad
                        DataGridView1.Item(10, i).Value = 7
                        Num = Num + 1
                        Xvv(Num) = Xv
                        Yvv(Num) = (Xv - Rx) * Math.Tan(Ra) + Ry
                        Rvv(Num) = Rad

                    Else

                        ' Giving both offsets together with a single coordinate matches no type.
                        If English Then
                            MsgBox("Data type is unknown.", MsgBoxStyle.OkOnly, "Error!")
                        Else
                            MsgBox("データのタイプが決まりません。", MsgBoxStyle.OkOnly, "エラー！")
                        End If
                        Exit Function
                    End If
                ElseIf txtXV = "" And txtYV <> "" Then

                    Yv = CDbl(txtYV)

                    If txtBXV = "" And txtBYV = "" Then
                        DataGridView1.Item(10, i).Value = 3
                        Num = Num + 1
                        ' Type 3 is type 2 solved for X, dividing by tan(Ra).
                        Xvv(Num) = Bx + (Yv - By) / Math.Tan(Ra)
                        Yvv(Num) = Yv
                        Rvv(Num) = Rad

                    ElseIf txtBXV = "" And txtBYV <> "" Then
                        H = 0
                        V = CDbl(txtBYV)
                        Rx = Bx + H * Math.Cos(Ra) - V * Math.Sin(Ra)
                        Ry = By + H * Math.Sin(Ra) + V * Math.Cos(Ra)
                        DataGridView1.Item(10, i).Value = 6
                        Num = Num + 1
                        ' Type 6 uses the same sideways-shifted line as type 5, solved for X.
                        Xvv(Num) = Rx + (Yv - Ry) / Math.Tan(Ra)
                        Yvv(Num) = Yv
                        Rvv(Num) = Rad

                    ElseIf txtBXV <> "" And txtBYV = "" Then
                        H = CDbl(txtBXV)
                        V = 0
                        Rx = Bx + H * Math.Cos(Ra) - V * Math.Sin(Ra)
                        Ry = By + H * Math.Sin(Ra) + V * Math.Cos(Ra)
                        ' Type 8: for Ang=0, H=4 and YV=3, Rx=4 and Ry=0. Tan(-90°) is huge, so X
                        ' ≈ 4 and the point is about (4,3) on the perpendicular.
                        Ra = Ra - Math.PI / 2
                        DataGridView1.Item(10, i).Value = 8
                        Num = Num + 1
                        Xvv(Num) = Rx + (Yv - Ry) / Math.Tan(Ra)
                        Yvv(Num) = Yv
                        Rvv(Num) = Rad

                    Else

                        If English Then
                            MsgBox("Data type is unknown.", MsgBoxStyle.OkOnly, "Error!")
                        Else
                            MsgBox("データのタイプが決まりません。", MsgBoxStyle.OkOnly, "エラー！")
                        End If
                        Exit Function
                    End If

                ElseIf txtXV = "" And txtYV = "" Then
                    'ver 8.1.6 code change
                    If txtBXV = "" Or txtBYV = "" Then
                        If English Then
                            MsgBox("There is no Angle Coordinata.", MsgBoxStyle.OkOnly, "Error!")
                        Else
                            MsgBox("角度座標Ｘ，Ｙがありません。", MsgBoxStyle.OkOnly, "エラー！")
                        End If
                        Exit Function
                    Else
                        ' With neither coordinate given, both offsets are required. They are read
                        ' as H and V for types 4 and 9.
                        H = CDbl(txtBXV)
                        V = CDbl(txtBYV)
                        ' Num is counted before the type 9 checks, but those checks leave the
                        ' function, so the count is never used then.
                        Num = Num + 1
                        If txtAng2 <> "" Then 'ver 8.1.6 add

                            DataGridView1.Item(10, i).Value = 9

                            Ang2 = CDbl(txtAng2)
                            Ra2 = Ang2 * Math.PI / 180
                            ' IEEERemainder maps the angle difference into -90…90. Lines under 1°
                            ' from parallel are refused. For example, Ang=30 with Ang2=210 gives
                            ' remainder 0.
                            If Math.Abs(Math.IEEERemainder(Ang - Ang2, 180)) < 1 Then
                                If English Then
                                    MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", MsgBoxStyle.OkOnly, "Error!")
                                Else
                                    MsgBox("角度と角度２の差が１度より小さいです。", MsgBoxStyle.OkOnly, "エラー！")
                                End If
                                Exit Function
                            End If
                            ' Each line is given a second point 100 units to the right, rising by
                            ' 100·tan of its own angle. The first line starts at (Bx,By) and the
                            ' second at (H,V).
                            Txvv = Bx + 100
                            Tyvv = By + 100 * Math.Tan(Ra)
                            La = New Line(Bx, By, Txvv, Tyvv)
                            Txvv = H + 100
                            Tyvv = V + 100 * Math.Tan(Ra2)
                            Dim LB As New Line(H, V, Txvv, Tyvv)
                            La.Intsec(LB, Wp, ip, kp, jp)
                            ' Wp holds the intersection, and ip = 0 from Intsec is treated like
                            ' near-parallel lines.
                            If ip = 0 Then
                                If English Then
                                    MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", MsgBoxStyle.OkOnly, "Error!")
                                Else
                                    MsgBox("角度と角度２の差が１度より小さいです。", MsgBoxStyle.OkOnly, "エラー！")
                                End If
                                Exit Function
                            End If
                            Xvv(Num) = Wp.X
                            Yvv(Num) = Wp.Y
                            Rvv(Num) = Rad
                        Else
                            DataGridView1.Item(10, i).Value = 4
                            ' Type 4: (H,V) are local coordinates in a frame at (Bx,By) rotated by
                            ' Ang. With Bx=10, By=5, Ang=90, H=2, V=3 the point is (10-3, 5+2) =
                            ' (7,7).
                            Xvv(Num) = Bx + H * Math.Cos(Ra) - V * Math.Sin(Ra)
                            Yvv(Num) = By + H * Math.Sin(Ra) + V * Math.Cos(Ra)

                            Rvv(Num) = Rad
                        End If
                    End If
                End If
            End If
        Next i
        ' Having no stored points is an error even when the grid has rows.
        If Num = 0 Then
            If English Then
                MsgBox("There is no data for cutting.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Function
        Else
            If ist = 1 Then
                If English Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
        End If
        'ver 2.8 add------------
        For i As Integer = 2 To Num - 1
            ' Only points with a neighbour on each side are checked, so the first and last corner
            ' radii are never tested.
            If Rvv(i) > 0 Then
                Rad2 = Rvv(i)
                La = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                Dim LB As New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                Wp = New Pnt(Xvv(i + 1), Yvv(i + 1))
                ' The corner is checked only when La.RorL returns 1 for the next point. The
                ' message calls that an inside corner.
                If La.RorL(Wp) = 1 Then
                    ' The message is a warning only: the loop goes on and the function still
                    ' returns True.
                    If Rad2 < CutR + Nokoshi Then
                        If English Then
                            MsgBox("Corner R is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                        Else
                            MsgBox("内側コーナーＲが（工具半径＋残し量）より小さいです。", MsgBoxStyle.OkOnly, "エラー！")
                        End If
                    End If
                End If
            End If
        Next i

        ' Success is reported only after every row has been converted and the corner check has
        ' run.
        analysis2 = True
        'ver 2.8----------
    End Function

End Class
