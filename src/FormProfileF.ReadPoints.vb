' Turns the rows of DataGridView1 into a list of profile points, kept in the form's Num, Xvv, Yvv
' and Rvv with a corner radius for each point. Each row gives a point either directly by X and Y,
' or by one coordinate plus a base point and angle, with optional offsets or a second angle. The
' method writes the row number into column 0 and the type number it chose into column 10. Reading
' stops at the first row whose main, base and angle cells are all empty; a bad row stops the work
' with a message, in English or Japanese by the English flag, and a False result. After reading,
' each point that has a radius is checked against CutR.
Partial Public Class FormProfileF
    Inherits System.Windows.Forms.Form

#Region "Variables and Properties"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Stores points at indexes 1 to Num, so index 0 of Xvv, Yvv and Rvv is never written. Returns
    ''' False on the first bad row or when no point results, and True otherwise, even after a corner
    ''' warning.
    ''' </summary>
    Private Function analysis2(ByVal ist As Integer) As Boolean

        Dim cvx, cvy As Double
        Dim cang As Double
        Dim i, m As Integer

        Dim ptx As New Pnt

        Dim cbx, cby As Double
        Dim crot, crot2 As Double
        Dim l1, l2 As Line

        Dim ang2 As Double
        Dim corner As Double
        Dim csx, csy, bax, bay As Double
        Dim px2, py2, d1, d2 As Double
        Dim flg As Integer

        ' Num is reset here and rises by one for each accepted row; array entries past the new Num
        ' are not cleared.
        Num = 0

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

            ' Only the X, Y, base and angle cells mark the end of data, so a row holding just a
            ' corner, an offset or a second angle also ends the loop.
            If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                Exit For
            End If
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

            ' An empty corner cell means radius 0, which the corner check at the end skips.
            If txtCorner = "" Then
                corner = 0.0#
            Else
                corner = CDbl(txtCorner)
            End If

            ' Column 0 is rewritten with the 1-based row index, whatever was typed there.
            DataGridView1.Item(0, i).Value = i + 1

            ' When both X and Y are given, the base point and angle are neither needed nor
            ' checked.
            If txtXV <> "" And txtYV <> "" Then

                'ＴＹＰＥ１（Ｘ１，Ｙ１）

                DataGridView1.Item(10, i).Value = 1

                Num = Num + 1
                Xvv(Num) = CDbl(txtXV)
                Yvv(Num) = CDbl(txtYV)
                Rvv(Num) = corner

                GoTo NextRow

            End If

            ' Every other type builds its point from the base point and angle, so all three must
            ' be present.
            If txtBX = "" Or txtBY = "" Or txtAng = "" Then

                'エラー（主座標、角度ありません）

                If English = True Then
                    MsgBox("There is no value.", , "Error!")
                Else
                    MsgBox("主座標も補助座標もありません。", , "エラー！")
                End If

                analysis2 = False
                Exit Function
            End If

            cbx = CDbl(txtBX)
            cby = CDbl(txtBY)

            cang = CDbl(txtAng)

            ' Degrees are turned into radians for Math.Tan, Math.Sin and Math.Cos.
            crot = cang * Math.PI / 180.0

            If txtXV <> "" And txtYV = "" Then

                'ＴＹＰＥ２

                cvx = CDbl(txtXV)

                ' The offset cells choose the line: no offset uses the base line, a sideways
                ' offset uses a parallel line, and a distance along the base line uses a
                ' perpendicular line. Both offsets together are rejected.
                If txtBXV = "" And txtBYV = "" Then

                    'ＴＹＰＥ２（Ｘ２）

                    DataGridView1.Item(10, i).Value = 2

                    Num = Num + 1
                    Xvv(Num) = cvx
                    ' Y is read off the base line at the given X. For example, base (0,0), angle
                    ' 45 and X 10 give Y = 10 * 1 + 0 = 10.
                    Yvv(Num) = (cvx - cbx) * Math.Tan(crot) + cby
                    Rvv(Num) = corner

                    GoTo NextRow

                ElseIf txtBXV = "" And txtBYV <> "" Then

                    'ＴＹＰＥ５

                    csx = 0.0#
                    csy = CDbl(txtBYV)

                    ' Rotates the offset (csx, csy) by the angle and adds it to the base point. This
                    ' gives a point on a line parallel to the base line, shifted sideways by csy.
                    ' For example, base (10,0), angle 90 and csy 5 give about (5,0).
                    bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                    bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)

                    DataGridView1.Item(10, i).Value = 5

                    Num = Num + 1
                    Xvv(Num) = cvx
                    ' The shifted point takes the place of the base point, so the same slope now
                    ' gives Y on the parallel line.
                    Yvv(Num) = (cvx - bax) * Math.Tan(crot) + bay
                    Rvv(Num) = corner

                    GoTo NextRow

                ElseIf txtBXV <> "" And txtBYV = "" Then

                    'ＴＹＰＥ７

                    csx = CDbl(txtBXV)
                    csy = 0.0#

                    bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                    bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)

                    ' Type 7 uses the line at right angles to the angle direction, through the
                    ' point csx along the base line.
                    ang2 = crot - Math.PI / 2.0

                    DataGridView1.Item(10, i).Value = 7

                    Num = Num + 1
                    Xvv(Num) = cvx
                    ' For example, base (0,0), angle 45, along-distance 10 and X 10 give (bax,
                    ' bay) of about (7.07, 7.07) and tan(-45) = -1, so Y = (10 - 7.07) * -1 +
                    ' 7.07, about 4.14.
                    Yvv(Num) = (cvx - bax) * Math.Tan(ang2) + bay
                    Rvv(Num) = corner

                    GoTo NextRow

                Else

                    'エラー（データタイプ不明）

                    If English = True Then
                        MsgBox("Data type is unknown.", , "Error!")
                    Else
                        MsgBox("データのタイプが決まりません。", , "エラー！")
                    End If

                    analysis2 = False
                    Exit Function

                End If


            ElseIf txtXV = "" And txtYV <> "" Then

                'ＴＹＰＥ３

                cvy = CDbl(txtYV)

                If txtBXV = "" And txtBYV = "" Then

                    'ＴＹＰＥ３（Ｙ２）

                    DataGridView1.Item(10, i).Value = 3

                    Num = Num + 1
                    ' Solves the base line for X at the given Y. For example, base (0,0), angle 45
                    ' and Y 5 give X = 0 + 5 / 1 = 5.
                    Xvv(Num) = cbx + (cvy - cby) / Math.Tan(crot)
                    Yvv(Num) = cvy
                    Rvv(Num) = corner

                    GoTo NextRow

                ElseIf txtBXV = "" And txtBYV <> "" Then

                    'ＴＹＰＥ６

                    csx = 0.0#
                    csy = CDbl(txtBYV)

                    bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                    bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)

                    DataGridView1.Item(10, i).Value = 6

                    Num = Num + 1
                    ' Same as type 3, but on the line shifted sideways by csy.
                    Xvv(Num) = bax + (cvy - bay) / Math.Tan(crot)
                    Yvv(Num) = cvy
                    Rvv(Num) = corner

                    GoTo NextRow


                ElseIf txtBXV <> "" And txtBYV = "" Then

                    'ＴＹＰＥ８

                    csx = CDbl(txtBXV)
                    csy = 0.0#

                    bax = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                    bay = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)

                    ang2 = crot - Math.PI / 2.0

                    DataGridView1.Item(10, i).Value = 8

                    Num = Num + 1
                    ' Same as type 3, but on the perpendicular line through the point csx along
                    ' the base line.
                    Xvv(Num) = bax + (cvy - bay) / Math.Tan(ang2)
                    Yvv(Num) = cvy
                    Rvv(Num) = corner

                    GoTo NextRow

                Else

                    'エラー（データタイプ不明）

                    If English = True Then
                        MsgBox("Data type is unknown.", , "Error!")
                    Else
                        MsgBox("データのタイプが決まりません。", , "エラー！")
                    End If

                    analysis2 = False
                    Exit Function

                End If


            ElseIf txtXV = "" And txtYV = "" Then

                'ＴＹＰＥ４，９

                If txtBXV = "" Or txtBYV = "" Then

                    'エラー（角度座標Ｘ,Ｙがありません）

                    If English = True Then
                        MsgBox("There is no Angle Coordinata.", , "Error!")
                    Else
                        MsgBox("角度座標Ｘ，Ｙがありません。", , "エラー！")
                    End If

                    analysis2 = False
                    Exit Function

                End If


                ' The two offsets mean different things below. Type 9 takes them as an absolute
                ' point on the second line, and type 4 takes them as distances along and across
                ' the base direction.
                csx = CDbl(txtBXV)
                csy = CDbl(txtBYV)
                ' The count rises before the branch, and both branches write at this index; each
                ' error exit below returns False.
                Num = Num + 1

                If txtAng2 <> "" Then
                    'ＴＹＰＥ９

                    DataGridView1.Item(10, i).Value = 9

                    ' For example, angles 10 and 189.5 differ by -179.5, whose remainder against
                    ' 180 is 0.5, so the pair is rejected as nearly parallel.
                    ang2 = CDbl(txtAng2)

                    crot2 = ang2 * Math.PI / 180.0

                    ' Compares the degree values as directions, so 0 and 180 are the same line. A
                    ' flg of 0 from Intsec is handled below with the same message.
                    If Math.Abs(Math.IEEERemainder(cang - ang2, 180.0)) < 1.0 Then

                        'エラー（角度と角度２の差が１度より小さい）

                        If English = True Then
                            MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", , "Error!")
                        Else
                            MsgBox("角度と角度２の差が１度より小さいです。", , "エラー！")
                        End If

                        analysis2 = False
                        Exit Function

                    End If

                    ' Each line is given by its start point and a second point 100 further in X,
                    ' placed along its slope. For example, base (0,0) at 45 and (10,0) at 135 give
                    ' the lines y = x and y = 10 - x, whose crossing is (5,5).
                    px2 = cbx + 100.0
                    py2 = cby + 100.0 * Math.Tan(crot)
                    l1 = New Line(cbx, cby, px2, py2)

                    px2 = csx + 100.0
                    py2 = csy + 100.0 * Math.Tan(crot2)
                    l2 = New Line(csx, csy, px2, py2)

                    l1.Intsec(l2, ptx, flg, d1, d2)

                    If flg = 0 Then

                        'エラー（角度と角度２の差が１度より小さい）

                        If English = True Then
                            MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", , "Error!")
                        Else
                            MsgBox("角度と角度２の差が１度より小さいです。", , "エラー！")
                        End If

                        analysis2 = False
                        Exit Function

                    End If

                    ' The point that Intsec returns in ptx becomes the stored point.
                    Xvv(Num) = ptx.X
                    Yvv(Num) = ptx.Y
                    Rvv(Num) = corner

                Else
                    ' ＴＹＰＥ４

                    DataGridView1.Item(10, i).Value = 4

                    ' (BXV, BYV) are rotated by the angle and added to the base point. For
                    ' example, base (10,0), angle 90, BXV 2 and BYV 3 give about (10 - 3, 0 + 2) =
                    ' (7, 2).
                    Xvv(Num) = cbx + csx * Math.Cos(crot) - csy * Math.Sin(crot)
                    Yvv(Num) = cby + csx * Math.Sin(crot) + csy * Math.Cos(crot)
                    Rvv(Num) = corner

                End If

            End If

' Each accepted type jumps here, which skips the remaining type tests for that row.
NextRow:


            '#####################################################################

        Next

        '###########################################################################

        '切削データがない場合

        If Num = 0 Then
            ' Reached when the first row is already empty, so no point was stored.
            If English = True Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            analysis2 = False
            Exit Function
        End If

        '###########################################################################

        If ist = 1 Then
            ' ist = 1 reports how many points were read; any other value shows nothing.
            If English = True Then
                MsgBox("Data is " & CStr(Num) & " Lines.")
            Else
                MsgBox("データは " & CStr(Num) & " 行です。")
            End If
        End If

        'Rvv 内側の角Ｒが工具半径より小さい場合のチェック

        For i = 2 To Num - 1

            ' Only points with both a previous and a next point form a corner, so the first and
            ' last points are skipped, and so are points with radius 0.
            If Rvv(i) > 0.0# Then

                corner = Rvv(i)

                l1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                l2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))

                ptx = New Pnt(Xvv(i + 1), Yvv(i + 1))

                ' RorL places the next point against the incoming segment, and the code treats a
                ' result of 1 as an inner corner.
                m = l1.RorL(ptx)

                If m = 1 Then
                    ' A radius below CutR only shows a warning; the loop goes on and the result
                    ' stays True.
                    If corner < CutR Then
                        If English = True Then
                            MsgBox("Corner R is less than cutter radius.", , "Error!")
                        Else
                            MsgBox("内側コーナーＲが工具半径より小さいです。", , "エラー！")
                        End If
                    End If
                End If


            End If

        Next

        ' At this point Num is at least 1 and the arrays hold the points in row order.
        analysis2 = True

    End Function

#End Region

End Class
