Partial Public Class FormProfileF
    Inherits System.Windows.Forms.Form

#Region "Variables and Properties"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Reads grid rows in order into Xvv, Yvv and Rvv starting at index 1, and sets Num to the
    ''' point count. Shows a message and returns False at the first bad row. When ist is 1, it also
    ''' shows how many points were read.
    ''' </summary>
    Private Function analysis2(ByVal ist As Integer) As Boolean

        Dim X2, Y2 As Double
        Dim angl As Double
        Dim i, m As Integer

        Dim ptx As New Pnt

        Dim m1, m2 As Double
        Dim a, b As Double
        Dim l1, l2 As Line

        Dim angl2 As Double
        Dim R3 As Double
        Dim e4, e5, e6, e7 As Double
        Dim c1, c2, c3, c4 As Double
        Dim flg As Integer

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

            ' The first row with no X, Y, base X, base Y or angle ends the input, so any rows
            ' below it are ignored. A corner radius or offset alone does not keep a row in.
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

            ' An empty corner means no radius; such points are skipped by the inner corner check
            ' below.
            If txtCorner = "" Then
                R3 = 0.0#
            Else
                R3 = CDbl(txtCorner)
            End If

            ' Renumbers column 0 so the row numbers always run 1, 2, 3 with no gaps.
            DataGridView1.Item(0, i).Value = i + 1

            If txtXV <> "" And txtYV <> "" Then

                'ＴＹＰＥ１（Ｘ１，Ｙ１）

                DataGridView1.Item(10, i).Value = 1

                Num = Num + 1
                Xvv(Num) = CDbl(txtXV)
                Yvv(Num) = CDbl(txtYV)
                Rvv(Num) = R3

                GoTo label_d90

            End If

            ' Every row without both X and Y is built from a base point and an angle, so all three
            ' are required.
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

            m1 = CDbl(txtBX)
            m2 = CDbl(txtBY)

            angl = CDbl(txtAng)

            ' The angle is entered in degrees; the math functions use radians.
            a = angl * Math.PI / 180.0

            If txtXV <> "" And txtYV = "" Then

                'ＴＹＰＥ２

                X2 = CDbl(txtXV)

                If txtBXV = "" And txtBYV = "" Then

                    'ＴＹＰＥ２（Ｘ２）

                    DataGridView1.Item(10, i).Value = 2

                    Num = Num + 1
                    Xvv(Num) = X2
                    ' Y on the line through the base point at the given angle. For example, base
                    ' (0,0), angle 45 and X 10 give Y 10.
                    Yvv(Num) = (X2 - m1) * Math.Tan(a) + m2
                    Rvv(Num) = R3

                    GoTo label_10

                ElseIf txtBXV = "" And txtBYV <> "" Then

                    'ＴＹＰＥ５

                    e4 = 0.0#
                    e5 = CDbl(txtBYV)

                    ' Rotates the offset (e4, e5) by the angle and adds it to the base point. This
                    ' gives a point on a line parallel to the base line, shifted sideways by e5.
                    ' For example, base (10,0), angle 90 and e5 5 give about (5,0).
                    e6 = m1 + e4 * Math.Cos(a) - e5 * Math.Sin(a)
                    e7 = m2 + e4 * Math.Sin(a) + e5 * Math.Cos(a)

                    DataGridView1.Item(10, i).Value = 5

                    Num = Num + 1
                    Xvv(Num) = X2
                    Yvv(Num) = (X2 - e6) * Math.Tan(a) + e7
                    Rvv(Num) = R3

                    GoTo label_10

                ElseIf txtBXV <> "" And txtBYV = "" Then

                    'ＴＹＰＥ７

                    e4 = CDbl(txtBXV)
                    e5 = 0.0#

                    e6 = m1 + e4 * Math.Cos(a) - e5 * Math.Sin(a)
                    e7 = m2 + e4 * Math.Sin(a) + e5 * Math.Cos(a)

                    ' Type 7 uses the line at right angles to the angle direction, through the
                    ' point e4 along the base line.
                    angl2 = a - Math.PI / 2.0

                    DataGridView1.Item(10, i).Value = 7

                    Num = Num + 1
                    Xvv(Num) = X2
                    Yvv(Num) = (X2 - e6) * Math.Tan(angl2) + e7
                    Rvv(Num) = R3

                    GoTo label_10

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

                Y2 = CDbl(txtYV)

                If txtBXV = "" And txtBYV = "" Then

                    'ＴＹＰＥ３（Ｙ２）

                    DataGridView1.Item(10, i).Value = 3

                    Num = Num + 1
                    ' X on the same base line, solved from the given Y.
                    Xvv(Num) = m1 + (Y2 - m2) / Math.Tan(a)
                    Yvv(Num) = Y2
                    Rvv(Num) = R3

                    GoTo label_10

                ElseIf txtBXV = "" And txtBYV <> "" Then

                    'ＴＹＰＥ６

                    e4 = 0.0#
                    e5 = CDbl(txtBYV)

                    e6 = m1 + e4 * Math.Cos(a) - e5 * Math.Sin(a)
                    e7 = m2 + e4 * Math.Sin(a) + e5 * Math.Cos(a)

                    DataGridView1.Item(10, i).Value = 6

                    Num = Num + 1
                    Xvv(Num) = e6 + (Y2 - e7) / Math.Tan(a)
                    Yvv(Num) = Y2
                    Rvv(Num) = R3

                    GoTo label_10


                ElseIf txtBXV <> "" And txtBYV = "" Then

                    'ＴＹＰＥ８

                    e4 = CDbl(txtBXV)
                    e5 = 0.0#

                    e6 = m1 + e4 * Math.Cos(a) - e5 * Math.Sin(a)
                    e7 = m2 + e4 * Math.Sin(a) + e5 * Math.Cos(a)

                    angl2 = a - Math.PI / 2.0

                    DataGridView1.Item(10, i).Value = 8

                    Num = Num + 1
                    Xvv(Num) = e6 + (Y2 - e7) / Math.Tan(angl2)
                    Yvv(Num) = Y2
                    Rvv(Num) = R3

                    GoTo label_10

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


                e4 = CDbl(txtBXV)
                e5 = CDbl(txtBYV)
                Num = Num + 1

                If txtAng2 <> "" Then
                    'ＴＹＰＥ９

                    DataGridView1.Item(10, i).Value = 9

                    angl2 = CDbl(txtAng2)

                    b = angl2 * Math.PI / 180.0

                    ' Compares the degree values as directions, so 0 and 180 are the same line. A
                    ' flg of 0 from Intsec is handled below with the same message.
                    If Math.Abs(Math.IEEERemainder(angl - angl2, 180.0)) < 1.0 Then

                        'エラー（角度と角度２の差が１度より小さい）

                        If English = True Then
                            MsgBox("Difference of Angle1 and Angle2 is less than 1 degree.", , "Error!")
                        Else
                            MsgBox("角度と角度２の差が１度より小さいです。", , "エラー！")
                        End If

                        analysis2 = False
                        Exit Function

                    End If

                    ' Each line's second point is 100 along X, so the line's slope follows its
                    ' angle.
                    c1 = m1 + 100.0
                    c2 = m2 + 100.0 * Math.Tan(a)
                    l1 = New Line(m1, m2, c1, c2)

                    c1 = e4 + 100.0
                    c2 = e5 + 100.0 * Math.Tan(b)
                    l2 = New Line(e4, e5, c1, c2)

                    l1.Intsec(l2, ptx, flg, c3, c4)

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

                    Xvv(Num) = ptx.X
                    Yvv(Num) = ptx.Y
                    Rvv(Num) = R3

                Else
                    ' ＴＹＰＥ４

                    DataGridView1.Item(10, i).Value = 4

                    ' Type 4 is the base point plus the offsets rotated by the angle. For example,
                    ' base (0,0), angle 90 and offsets (10,0) give about (0,10).
                    Xvv(Num) = m1 + e4 * Math.Cos(a) - e5 * Math.Sin(a)
                    Yvv(Num) = m2 + e4 * Math.Sin(a) + e5 * Math.Cos(a)
                    Rvv(Num) = R3

                End If

            End If

label_10:


            '#####################################################################
label_d90:

        Next

        '###########################################################################

        '切削データがない場合

        If Num = 0 Then
            ' Reached when the first grid row is already blank.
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
            If English = True Then
                MsgBox("Data is " & CStr(Num) & " Lines.")
            Else
                MsgBox("データは " & CStr(Num) & " 行です。")
            End If
        End If

        'Rvv 内側の角Ｒが工具半径より小さい場合のチェック

        For i = 2 To Num - 1

            If Rvv(i) > 0.0# Then

                R3 = Rvv(i)

                l1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                l2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))

                ptx = New Pnt(Xvv(i + 1), Yvv(i + 1))

                ' A RorL result of 1 is the side treated here as an inner corner.
                m = l1.RorL(ptx)

                If m = 1 Then
                    ' This only warns: the function still returns True.
                    If R3 < CutR Then
                        If English = True Then
                            MsgBox("Corner R is less than cutter radius.", , "Error!")
                        Else
                            MsgBox("内側コーナーＲが工具半径より小さいです。", , "エラー！")
                        End If
                    End If
                End If


            End If

        Next

        analysis2 = True

    End Function

#End Region

End Class
