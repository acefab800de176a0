Imports System.IO

Partial Public Class FormProfileFC
    Inherits System.Windows.Forms.Form

    '計算・出力ボタン
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i, j As Integer
        Dim L1, L2, L7 As Line
        Dim L3, L4, L5, L6 As New Line
        Dim P1, P4 As Pnt
        Dim P2, P3, P5, E0 As New Pnt
        Dim ARC1, ARC2, ARC3 As New Arc
        Dim Zcut, kyori As Double
        Dim flag1 As Integer
        Dim r1 As Double
        Dim x2, y11 As Double
        Dim kaku As Integer
        Dim HEN As Double
        Dim gnr As String = ""

        Try


            ' When analysis fails, no file is opened or written.
            If analysis(1) = False Then Exit Sub

            ' If either output file exists, one confirmation covers both. Cancel writes neither
            ' file.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        'キャンセルのとき処理を中止
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            swr = New StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(" & "EASY PROFILE FINISH -TOOL CENTER" & ")")

            If ReturnHeight = 1 Then
                swr.WriteLine("(" & "RETURN UP TO RAPID HEIGHT" & ")")
            Else
                swr.WriteLine("(" & "RETURN BY SAME HEIGHT" & ")")
            End If
            swr.WriteLine("(" & "------------------------------------------" & ")")
            swr.WriteLine("(" & "TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(" & "RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(" & "Z VALUE " & Format(FinishH, "0.00") & "  " & Format(kaisu, "0") & " TIMES" & " )")

            If G92 = 1 Then
                ' G92 declares the current tool position as X0 Y0 at the rapid height. The other
                ' branch raises Z first, then moves in XY.
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If

            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            ' The tool center runs this far from the drawn contour: cutter radius plus the stock
            ' left for finishing. For example, CutR 5 and Nokoshi 0.2 give an offset of 5.2. Every
            ' offset line below uses side 1 at this distance.
            kyori = CutR + Nokoshi
            L1 = New Line(Xvv(1), Yvv(1), Xvv(2), Yvv(2))
            L4 = L1.Para(1, kyori)
            If APflag = 1 Then
                ' With automatic approach, the start point lies APLeng off the first segment, at
                ' its start. Otherwise the typed X and Y are used.
                L2 = L1.Para(1, APLeng)
                P1 = L2.SP
            Else
                P1 = New Pnt(APX, APY)
            End If

            '最初の円弧
            If ARCflag1 = 1 Then
                L2 = L1.Para(1, APR)
                ARC1.Cpt = L2.SP
                ' The entry arc's center lies APR off the first segment, and its radius is APR
                ' minus the offset, so the arc ends on the tool-center path. APR 10 with an offset
                ' of 5.2 gives radius 4.8. An APR at or below the offset gives a zero or negative
                ' radius.
                ARC1.R = APR - kyori
                ARC1.Hko = 3
                ARC1.Ept = L4.SP
                ' The arc start is the end point rotated 45 degrees about the center, so the entry
                ' arc always spans 45 degrees and is written as G03.
                ARC1.Spt = ARC1.Cpt.Rot(ARC1.Ept, -45)
            Else
                ARC1.Ept = L4.SP
            End If

            ' Num points define Num-1 segments, so the last segment runs from point Num-1 to point
            ' Num.
            L1 = New Line(Xvv(Num - 1), Yvv(Num - 1), Xvv(Num), Yvv(Num))
            L4 = L1.Para(1, kyori)
            P3 = L4.EP

            If ESflag = 1 Then
                L2 = L1.Para(1, ESLeng)
                P4 = L2.EP
            Else
                P4 = New Pnt(ESX, ESY)
            End If

            '終わりの円弧
            If ARCflag2 = 1 Then
                L2 = L1.Para(1, ESR)
                ARC3.Cpt = L2.EP
                ARC3.R = ESR - kyori
                ARC3.Hko = 3
                ARC3.Spt = L4.EP
                ' The exit arc mirrors the entry: it starts at the end of the last offset segment
                ' and turns 45 degrees about a center ESR off the last segment.
                ARC3.Ept = ARC3.Cpt.Rot(ARC3.Spt, 45)
            Else
                ARC3.Spt = L4.EP
            End If
            ' Zcut never changes inside the loop, so every pass runs at the same finish height.
            Zcut = FinishH

            For i = 1 To kaisu
                swr.WriteLine("(" & "----- " & Format(i, "0") & " TIMES" & " -----" & ")")

                ' On the first pass, or when retracting after each pass, the tool comes down from
                ' rapid height. Otherwise it is still at cut depth at the exit point and feeds
                ' straight back to the approach point.
                If i = 1 Or ReturnHeight = 1 Then
                    swr.WriteLine("G00X" & Format(P1.X, "0.000") & "Y" & Format(P1.Y, "0.000"))

                    ' With ZFchange set, the rapid stops ZFchange above the cut depth and the rest
                    ' of the descent is fed.
                    If ZFchange = 0 Then
                        swr.WriteLine("G00Z" & Format(Zcut, "0.000"))
                    Else
                        swr.WriteLine("G00Z" & Format(Zcut + ZFchange, "0.000"))
                        swr.WriteLine("G01Z" & Format(Zcut, "0.000"))
                    End If
                Else
                    swr.WriteLine("G01X" & Format(P1.X, "0.000") & "Y" & Format(P1.Y, "0.000"))
                End If
                For j = 1 To Num

                    If j = 1 Then

                        If ARCflag1 = 1 Then
                            swr.WriteLine("G01X" & Format(ARC1.Spt.X, "0.000") & "Y" & Format(ARC1.Spt.Y, "0.000"))
                            swr.WriteLine("G03X" & Format(ARC1.Ept.X, "0.000") & "Y" & Format(ARC1.Ept.Y, "0.000") & "I" & _
                            Format(ARC1.Cpt.X - ARC1.Spt.X, "0.000") & "J" & Format(ARC1.Cpt.Y - ARC1.Spt.Y, "0.000"))
                        Else
                            swr.WriteLine("G01X" & Format(ARC1.Ept.X, "0.000") & "Y" & Format(ARC1.Ept.Y, "0.000"))
                        End If
                    ElseIf j = Num Then
                        swr.WriteLine("G01X" & Format(P3.X, "0.000") & "Y" & Format(P3.Y, "0.000"))

                    Else
                        L1 = New Line(Xvv(j - 1), Yvv(j - 1), Xvv(j), Yvv(j))
                        L2 = New Line(Xvv(j), Yvv(j), Xvv(j + 1), Yvv(j + 1))

                        L3 = L1.Para(1, kyori)
                        L4 = L2.Para(1, kyori)

                        If Rvv(j) = 0 Then
                            E0 = L3.EP
                            L3.Intsec(L4, E0, flag1, x2, y11)
                            swr.WriteLine("G01X" & Format(E0.X, "0.000") & "Y" & Format(E0.Y, "0.000"))

                        ElseIf Rvv(j) > 0 Then
                            r1 = Rvv(j)
                            E0 = New Pnt(Xvv(j + 1), Yvv(j + 1))
                            ' RorL tells which side of the incoming segment the next vertex lies
                            ' on. 0 means the segments are collinear and no fillet is cut. 1
                            ' selects side-1 offsets with G03, and 2 selects side-2 offsets with
                            ' G02.
                            kaku = L1.RorL(E0)

                            If kaku = 0 Then
                                swr.WriteLine("G01X" & Format(L3.EP.X, "0.000") & "Y" & Format(L3.EP.Y, "0.000"))

                            Else
                                If kaku = 1 Then
                                    L5 = L1.Para(1, r1)
                                    L6 = L2.Para(1, r1)
                                    gnr = "G03X"
                                ElseIf kaku = 2 Then
                                    L5 = L1.Para(2, r1)
                                    L6 = L2.Para(2, r1)
                                    gnr = "G02X"
                                End If
                                ' The fillet center is where the two segments, each offset by the
                                ' fillet radius, intersect. Its perpendicular feet on the
                                ' tool-center lines give the arc start P5 and end P2.
                                L5.Intsec(L6, E0, flag1, x2, y11)
                                L3.Perpen(E0, P5, x2)
                                L4.Perpen(E0, P2, y11)
                                HEN = P5.Leng(P2)
                                swr.WriteLine("G01X" & Format(P5.X, "0.000") & "Y" & Format(P5.Y, "0.000"))
                                ' Arcs shorter than 0.001 are dropped. At three decimals their
                                ' start and end would print as the same point, which a control
                                ' could read as a full circle.
                                If HEN > 0.001 Then
                                    swr.WriteLine(gnr & Format(P2.X, "0.000") & "Y" & Format(P2.Y, "0.000") & "I" & _
                                    Format(E0.X - P5.X, "0.000") & "J" & Format(E0.Y - P5.Y, "0.000"))
                                End If
                            End If


                        ElseIf Rvv(j) < 0 Then

                            ' Two consecutive vertices with the same negative value, before the last
                            ' one, form one arc tangent to three lines. L4 is replaced by the offset of the third
                            ' line, so the arc end and P3 come from that line.
                            If Rvv(j) = Rvv(j + 1) And j + 1 < Num Then
                                L7 = New Line(Xvv(j + 1), Yvv(j + 1), Xvv(j + 2), Yvv(j + 2))
                                L4 = L7.Para(1, kyori)

                                If L1.Arc3Line(L2, L7, ARC2) = True Then
                                    L3.Perpen(ARC2.Cpt, P5, x2)
                                    L4.Perpen(ARC2.Cpt, P2, y11)
                                    HEN = P5.Leng(P2)
                                    swr.WriteLine("G01X" & Format(P5.X, "0.000") & "Y" & Format(P5.Y, "0.000"))
                                    If HEN > 0.001 Then
                                        If ARC2.Hko = 3 Then
                                            swr.WriteLine("G03X" & Format(P2.X, "0.000") & "Y" & Format(P2.Y, "0.000") & "I" & _
                                            Format(ARC2.Cpt.X - P5.X, "0.000") & "J" & Format(ARC2.Cpt.Y - P5.Y, "0.000"))
                                        Else
                                            swr.WriteLine("G02X" & Format(P2.X, "0.000") & "Y" & Format(P2.Y, "0.000") & "I" & _
                                                                           Format(ARC2.Cpt.X - P5.X, "0.000") & "J" & Format(ARC2.Cpt.Y - P5.Y, "0.000"))
                                        End If

                                    End If
                                    ' The arc already covers vertex j+1, so that vertex is
                                    ' skipped. This happens only when Arc3Line succeeds.
                                    j = j + 1
                                Else
                                    ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                    L4 = L2.Para(1, kyori)
                                    E0 = L3.EP
                                    L3.Intsec(L4, E0, flag1, x2, y11)
                                    swr.WriteLine("G01X" & Format(E0.X, "0.000") & "Y" & Format(E0.Y, "0.000"))
                                End If
                            Else
                                E0 = L3.EP
                                L3.Intsec(L4, E0, flag1, x2, y11)
                                swr.WriteLine("G01X" & Format(E0.X, "0.000") & "Y" & Format(E0.Y, "0.000"))
                            End If

                        End If
                        ' P3 is the end of the latest offset segment and becomes the last contour
                        ' point written when j reaches Num.
                        P3 = L4.EP
                    End If

                Next j

                If ARCflag2 = 1 Then
                    swr.WriteLine("G03X" & Format(ARC3.Ept.X, "0.000") & "Y" & Format(ARC3.Ept.Y, "0.000") & "I" & _
                    Format(ARC3.Cpt.X - ARC3.Spt.X, "0.000") & "J" & Format(ARC3.Cpt.Y - ARC3.Spt.Y, "0.000"))

                End If

                swr.WriteLine("G01X" & Format(P4.X, "0.000") & "Y" & Format(P4.Y, "0.000"))

                ' ReturnHeight 1 retracts after every pass. Otherwise the tool retracts once after
                ' the last pass, just below.
                If ReturnHeight = 1 Then
                    swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If

            Next i

            If ReturnHeight = 0 Then
                swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' The XY return comes after the retract, so the tool is clear of the part before it
            ' moves across.
            swr.WriteLine("G00X0Y0")

            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            swc = New StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(" & "EASY PROFILE FINISH CHECK -TOOL CENTER" & ")")
            If ReturnHeight = 1 Then
                swc.WriteLine("(" & "RETURN UP TO RAPID HEIGHT" & ")")
            Else
                swc.WriteLine("(" & "RETURN BY SAME HEIGHT" & ")")
            End If

            swc.WriteLine("(" & "------------------------------------------" & ")")
            swc.WriteLine("(" & "TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(" & "RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(" & "Z VALUE " & Format(FinishH, "0.00") & "  " & Format(kaisu, "0") & " TIMES" & "  CHECK Z VALUE " & Format(ZDepth, "0.00") & ")")

            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If

            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            swc.WriteLine("G00X" & Format(P1.X, "0.000") & "Y" & Format(P1.Y, "0.000"))
            If ZFchange = 0 Then
                swc.WriteLine("G00Z" & Format(Zcut, "0.000"))
            Else
                swc.WriteLine("G00Z" & Format(Zcut + ZFchange, "0.000"))
                swc.WriteLine("G01Z" & Format(Zcut, "0.000"))
            End If


            ' The check program positions at the finish height as usual, then reruns the path once
            ' at ZDepth.
            swc.WriteLine("G00Z" & Format(ZDepth, "0.000"))
            ' This body repeats the pass body above. Geometry changes must be made in both places,
            ' or the two programs will disagree.
            For j = 1 To Num

                If j = 1 Then

                    If ARCflag1 = 1 Then
                        swc.WriteLine("G01X" & Format(ARC1.Spt.X, "0.000") & "Y" & Format(ARC1.Spt.Y, "0.000"))
                        swc.WriteLine("G03X" & Format(ARC1.Ept.X, "0.000") & "Y" & Format(ARC1.Ept.Y, "0.000") & "I" & _
                        Format(ARC1.Cpt.X - ARC1.Spt.X, "0.000") & "J" & Format(ARC1.Cpt.Y - ARC1.Spt.Y, "0.000"))
                    Else
                        swc.WriteLine("G01X" & Format(ARC1.Ept.X, "0.000") & "Y" & Format(ARC1.Ept.Y, "0.000"))
                    End If

                ElseIf j = Num Then
                    swc.WriteLine("G01X" & Format(P3.X, "0.000") & "Y" & Format(P3.Y, "0.000"))
                Else
                    L1 = New Line(Xvv(j - 1), Yvv(j - 1), Xvv(j), Yvv(j))
                    L2 = New Line(Xvv(j), Yvv(j), Xvv(j + 1), Yvv(j + 1))

                    L3 = L1.Para(1, kyori)
                    L4 = L2.Para(1, kyori)

                    If Rvv(j) = 0 Then
                        E0 = L3.EP
                        L3.Intsec(L4, E0, flag1, x2, y11)
                        swc.WriteLine("G01X" & Format(E0.X, "0.000") & "Y" & Format(E0.Y, "0.000"))
                    ElseIf Rvv(j) > 0 Then
                        r1 = Rvv(j)
                        E0 = New Pnt(Xvv(j + 1), Yvv(j + 1))
                        kaku = L1.RorL(E0)
                        If kaku = 0 Then
                            swc.WriteLine("G01X" & Format(L3.EP.X, "0.000") & "Y" & Format(L3.EP.Y, "0.000"))
                        Else
                            If kaku = 1 Then
                                L5 = L1.Para(1, r1)
                                L6 = L2.Para(1, r1)
                                gnr = "G03X"
                            ElseIf kaku = 2 Then
                                L5 = L1.Para(2, r1)
                                L6 = L2.Para(2, r1)
                                gnr = "G02X"
                            End If
                            L5.Intsec(L6, E0, flag1, x2, y11)
                            L3.Perpen(E0, P5, x2)
                            L4.Perpen(E0, P2, y11)
                            HEN = P5.Leng(P2)
                            swc.WriteLine("G01X" & Format(P5.X, "0.000") & "Y" & Format(P5.Y, "0.000"))
                            If HEN > 0.001 Then
                                swc.WriteLine(gnr & Format(P2.X, "0.000") & "Y" & Format(P2.Y, "0.000") & "I" & _
                                Format(E0.X - P5.X, "0.000") & "J" & Format(E0.Y - P5.Y, "0.000"))
                            End If
                        End If


                    ElseIf Rvv(j) < 0 Then
                        If Rvv(j) = Rvv(j + 1) And j + 1 < Num Then
                            L7 = New Line(Xvv(j + 1), Yvv(j + 1), Xvv(j + 2), Yvv(j + 2))
                            L4 = L7.Para(1, kyori)

                            If L1.Arc3Line(L2, L7, ARC2) = True Then
                                L3.Perpen(ARC2.Cpt, P5, x2)
                                L4.Perpen(ARC2.Cpt, P2, y11)
                                HEN = P5.Leng(P2)
                                swc.WriteLine("G01X" & Format(P5.X, "0.000") & "Y" & Format(P5.Y, "0.000"))
                                If HEN > 0.001 Then
                                    If ARC2.Hko = 3 Then
                                        swc.WriteLine("G03X" & Format(P2.X, "0.000") & "Y" & Format(P2.Y, "0.000") & "I" & _
                                        Format(ARC2.Cpt.X - P5.X, "0.000") & "J" & Format(ARC2.Cpt.Y - P5.Y, "0.000"))
                                    Else
                                        swc.WriteLine("G02X" & Format(P2.X, "0.000") & "Y" & Format(P2.Y, "0.000") & "I" & _
                                                                       Format(ARC2.Cpt.X - P5.X, "0.000") & "J" & Format(ARC2.Cpt.Y - P5.Y, "0.000"))
                                    End If

                                End If
                                j = j + 1
                            Else
                                ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                L4 = L2.Para(1, kyori)
                                E0 = L3.EP
                                L3.Intsec(L4, E0, flag1, x2, y11)
                                swc.WriteLine("G01X" & Format(E0.X, "0.000") & "Y" & Format(E0.Y, "0.000"))
                            End If
                        Else
                            E0 = L3.EP
                            L3.Intsec(L4, E0, flag1, x2, y11)
                            swc.WriteLine("G01X" & Format(E0.X, "0.000") & "Y" & Format(E0.Y, "0.000"))
                        End If
                    End If
                    P3 = L4.EP

                End If

            Next j

            If ARCflag2 = 1 Then
                swc.WriteLine("G03X" & Format(ARC3.Ept.X, "0.000") & "Y" & Format(ARC3.Ept.Y, "0.000") & "I" & _
                Format(ARC3.Cpt.X - ARC3.Spt.X, "0.000") & "J" & Format(ARC3.Cpt.Y - ARC3.Spt.Y, "0.000"))

            End If

            swc.WriteLine("G01X" & Format(P4.X, "0.000") & "Y" & Format(P4.Y, "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            If English = True Then MessageBox.Show("finished!", "Confirmation") Else MessageBox.Show("完了！", "確認")

        Catch ex As Exception
            MsgBox(ex.Message)
            ' A program file left open by the error is closed, so it can be written again.
            If swr IsNot Nothing Then swr.Close()
            If swc IsNot Nothing Then swc.Close()
        End Try
    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The folder dialog opens at the folder currently typed in the box.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub FormProfileFC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            '設定値をファイルに書き込む
            Dim sw As New StreamWriter(Curdr & "\EasyProfileC2.ini")
            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtD.Text)
            sw.WriteLine(txtKaisu.Text)
            sw.WriteLine(txtFeed.Text)
            sw.WriteLine(txtSpeed.Text)
            sw.WriteLine(txtZrapid.Text)
            sw.WriteLine(txtZFchange.Text)
            sw.WriteLine(txtHeight.Text)
            sw.WriteLine(txtDepth.Text)
            sw.WriteLine(txtLeng1.Text)
            sw.WriteLine(txtX1.Text)
            sw.WriteLine(txtY1.Text)
            sw.WriteLine(txtR1.Text)
            sw.WriteLine(txtLeng2.Text)
            sw.WriteLine(txtX2.Text)
            sw.WriteLine(txtY2.Text)
            sw.WriteLine(txtR2.Text)
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFile.Text)
            sw.WriteLine(txtFile3.Text)

            ' Radio button states are stored as "1" or "0", one per line.
            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            If rbnRapid.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            If rbnAuto1.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            If rbnArc1.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            If rbnAuto2.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            If rbnArc2.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            sw.Close()
            Dim sw2 As New System.IO.StreamWriter(Curdr & "\EasyProfileData.ini")
            ' A row whose XV, YV, BX, BY and Ang cells are all empty is not saved. Rows below
            ' that row are.
            Num2 = DataGridView1.RowCount
            For i As Integer = 0 To Num2 - 1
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
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                    Continue For
                End If
                ' Fields are joined with "|". A cell containing "|" would be read back as an extra
                ' field.
                sw2.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
            Next
            sw2.Close()
        Catch ex As Exception

            If English = True Then
                MsgBox(Curdr + "EasyProfileC2.ini or EasyProfileData.ini file is can't Write." + vbCrLf + ex.Message, , "Error!")
            Else
                MsgBox(Curdr + "EasyProfileC2.ini または、EasyProfileData.iniファイルが書き込めません。" + vbCrLf + ex.Message, , "エラー！")
            End If
            ' The error is only shown. The form still closes, and the settings are not saved.
            Exit Sub
        End Try

    End Sub

End Class
