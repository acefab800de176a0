' Turns the contour vertices in Xvv, Yvv and Rvv into two G-code files for cutting along a path
' kept kyori from the contour. The first file, FilePath, repeats the path kaisu times at FinishH.
' The second, FilePath3, runs it once at ZDepth. Each file has a header and an approach to
' StartPt, an optional entry arc, and one corner move per inner vertex. Rvv chooses the corner:
' sharp, a fillet, or an arc tangent to three lines. The path ends with an optional exit arc, a
' move to EndPt and a retract. When the form closes, the text boxes, option buttons and grid rows
' are saved to two ini files.
Imports System.IO

Partial Public Class FormProfileFC
    Inherits System.Windows.Forms.Form

    '計算・出力ボタン
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i, j As Integer
        Dim Seg1, Seg2, Seg3 As Line
        ' Ofs1, Ofs2 and the fillet lines hold the current lines on the tool-center side; their
        ' values carry over from one corner to the next.
        Dim Ofs1, Ofs2, FilOfs1, FilOfs2 As New Line
        Dim StartPt, EndPt As Pnt
        Dim ArcEpt, LastPt, ArcSpt, CrossPt As New Pnt
        Dim EntryArc, TangentArc, ExitArc As New Arc
        Dim CurZ, kyori As Double
        Dim Flg As Integer
        Dim CornerR As Double
        Dim Dist1, Dist2 As Double
        Dim TurnSide As Integer
        Dim ChordLen As Double
        Dim ArcCmd As String = ""

        Try


            ' If analysis(1) returns False, nothing is written and no file is touched.
            If analysis(1) = False Then Exit Sub

            ' One prompt covers both output files; OK lets both be overwritten.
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

            ' ReturnHeight selects both the header text and the retract pattern used later: 1
            ' lifts to RapidZ after every pass, 0 lifts once after the last pass.
            If ReturnHeight = 1 Then
                swr.WriteLine("(" & "RETURN UP TO RAPID HEIGHT" & ")")
            Else
                swr.WriteLine("(" & "RETURN BY SAME HEIGHT" & ")")
            End If
            swr.WriteLine("(" & "------------------------------------------" & ")")
            swr.WriteLine("(" & "TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(" & "RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(" & "Z VALUE " & Format(FinishH, "0.00") & "  " & Format(kaisu, "0") & " TIMES" & " )")

            ' G92 set to 1 declares the current position as X0 Y0 Z RapidZ; otherwise the program
            ' moves absolutely (G90) to RapidZ and then to X0 Y0.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If

            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            ' kyori is how far every path line is placed from its contour segment, CutR plus
            ' Nokoshi; for example 5 + 0.2 gives 5.2.
            kyori = CutR + Nokoshi
            ' The first contour segment runs from vertex 1 to vertex 2; Ofs2.SP, its side-1 line
            ' at kyori, is where the contour proper begins.
            Seg1 = New Line(Xvv(1), Yvv(1), Xvv(2), Yvv(2))
            Ofs2 = Seg1.Para(1, kyori)
            ' APflag 1 places the approach start on the side-1 line at APLeng from the first
            ' segment; otherwise the typed APX, APY point is used.
            If APflag = 1 Then
                Seg2 = Seg1.Para(1, APLeng)
                StartPt = Seg2.SP
            Else
                StartPt = New Pnt(APX, APY)
            End If

            '最初の円弧
            If ARCflag1 = 1 Then
                ' The entry arc's center comes from the first segment's side-1 line at APR. The
                ' arc ends at the contour start, and its start comes from turning that end about
                ' the center by -45 with Rot. It is always written as G03.
                Seg2 = Seg1.Para(1, APR)
                EntryArc.Cpt = Seg2.SP
                EntryArc.R = APR - kyori
                EntryArc.Hko = 3
                EntryArc.Ept = Ofs2.SP
                EntryArc.Spt = EntryArc.Cpt.Rot(EntryArc.Ept, -45)
            Else
                EntryArc.Ept = Ofs2.SP
            End If

            ' The last segment runs from vertex Num-1 to Num. Its side-1 end point seeds LastPt,
            ' which is the point written at j = Num when no middle corner updates it, for example
            ' when Num is 2.
            Seg1 = New Line(Xvv(Num - 1), Yvv(Num - 1), Xvv(Num), Yvv(Num))
            Ofs2 = Seg1.Para(1, kyori)
            LastPt = Ofs2.EP

            ' ESflag 1 takes the exit end from the last segment's side-1 line at ESLeng; otherwise
            ' ESX, ESY is used.
            If ESflag = 1 Then
                Seg2 = Seg1.Para(1, ESLeng)
                EndPt = Seg2.EP
            Else
                EndPt = New Pnt(ESX, ESY)
            End If

            '終わりの円弧
            If ARCflag2 = 1 Then
                ' The exit arc starts at the contour's last point and ends at a point turned +45
                ' about its center, mirroring the entry arc.
                Seg2 = Seg1.Para(1, ESR)
                ExitArc.Cpt = Seg2.EP
                ExitArc.R = ESR - kyori
                ExitArc.Hko = 3
                ExitArc.Spt = Ofs2.EP
                ExitArc.Ept = ExitArc.Cpt.Rot(ExitArc.Spt, 45)
            Else
                ExitArc.Spt = Ofs2.EP
            End If
            ' CurZ never changes inside the loop, so every pass runs at the same finish height.
            CurZ = FinishH

            ' Each pass writes the same path from StartPt to EndPt.
            For i = 1 To kaisu
                swr.WriteLine("(" & "----- " & Format(i, "0") & " TIMES" & " -----" & ")")

                ' The first pass, and every pass when returning to rapid height, rapids over
                ' StartPt and descends. Later passes at the same height feed G01 straight back
                ' from EndPt to StartPt.
                If i = 1 Or ReturnHeight = 1 Then
                    swr.WriteLine("G00X" & Format(StartPt.X, "0.000") & "Y" & Format(StartPt.Y, "0.000"))

                    ' A nonzero ZFchange splits the descent: rapid to CurZ + ZFchange, then feed
                    ' to CurZ. For example, CurZ -5 and ZFchange 2 give G00Z-3.000 then
                    ' G01Z-5.000.
                    If ZFchange = 0 Then
                        swr.WriteLine("G00Z" & Format(CurZ, "0.000"))
                    Else
                        swr.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                        swr.WriteLine("G01Z" & Format(CurZ, "0.000"))
                    End If
                Else
                    swr.WriteLine("G01X" & Format(StartPt.X, "0.000") & "Y" & Format(StartPt.Y, "0.000"))
                End If
                ' j = 1 writes the lead-in, j = Num writes the final contour point, and each j in
                ' between writes the corner at vertex j from its incoming and outgoing segments.
                For j = 1 To Num

                    If j = 1 Then

                        If ARCflag1 = 1 Then
                            swr.WriteLine("G01X" & Format(EntryArc.Spt.X, "0.000") & "Y" & Format(EntryArc.Spt.Y, "0.000"))
                            swr.WriteLine("G03X" & Format(EntryArc.Ept.X, "0.000") & "Y" & Format(EntryArc.Ept.Y, "0.000") & "I" & _
                            Format(EntryArc.Cpt.X - EntryArc.Spt.X, "0.000") & "J" & Format(EntryArc.Cpt.Y - EntryArc.Spt.Y, "0.000"))
                        Else
                            swr.WriteLine("G01X" & Format(EntryArc.Ept.X, "0.000") & "Y" & Format(EntryArc.Ept.Y, "0.000"))
                        End If
                    ElseIf j = Num Then
                        swr.WriteLine("G01X" & Format(LastPt.X, "0.000") & "Y" & Format(LastPt.Y, "0.000"))

                    Else
                        ' Seg1 enters vertex j and Seg2 leaves it; both side-1 lines at kyori come
                        ' from the same Para call, so their meeting point is the sharp corner on
                        ' the tool-center path.
                        Seg1 = New Line(Xvv(j - 1), Yvv(j - 1), Xvv(j), Yvv(j))
                        Seg2 = New Line(Xvv(j), Yvv(j), Xvv(j + 1), Yvv(j + 1))

                        Ofs1 = Seg1.Para(1, kyori)
                        Ofs2 = Seg2.Para(1, kyori)

                        ' An Rvv of 0 marks a sharp corner. CrossPt is seeded with Ofs1.EP and
                        ' then handed to Intsec, and the point in CrossPt afterwards is what gets
                        ' written.
                        If Rvv(j) = 0 Then
                            CrossPt = Ofs1.EP
                            Ofs1.Intsec(Ofs2, CrossPt, Flg, Dist1, Dist2)
                            swr.WriteLine("G01X" & Format(CrossPt.X, "0.000") & "Y" & Format(CrossPt.Y, "0.000"))

                        ElseIf Rvv(j) > 0 Then
                            ' A positive Rvv is a fillet radius. CrossPt briefly holds vertex j+1
                            ' only so that RorL can report which way the path turns. Intsec then
                            ' overwrites it with the fillet center.
                            CornerR = Rvv(j)
                            CrossPt = New Pnt(Xvv(j + 1), Yvv(j + 1))
                            TurnSide = Seg1.RorL(CrossPt)

                            ' RorL returning 0 gives no fillet; the path goes only to the end of
                            ' the incoming line.
                            If TurnSide = 0 Then
                                swr.WriteLine("G01X" & Format(Ofs1.EP.X, "0.000") & "Y" & Format(Ofs1.EP.Y, "0.000"))

                            Else
                                ' Side 1 pairs with G03 and side 2 with G02, so the fillet lines
                                ' and the arc direction must be changed together.
                                If TurnSide = 1 Then
                                    FilOfs1 = Seg1.Para(1, CornerR)
                                    FilOfs2 = Seg2.Para(1, CornerR)
                                    ArcCmd = "G03X"
                                ElseIf TurnSide = 2 Then
                                    FilOfs1 = Seg1.Para(2, CornerR)
                                    FilOfs2 = Seg2.Para(2, CornerR)
                                    ArcCmd = "G02X"
                                End If
                                ' The fillet center is where the two segments, each offset by the
                                ' fillet radius, intersect. Its perpendicular feet on the
                                ' tool-center lines give the arc start ArcSpt and end ArcEpt.
                                FilOfs1.Intsec(FilOfs2, CrossPt, Flg, Dist1, Dist2)
                                Ofs1.Perpen(CrossPt, ArcSpt, Dist1)
                                Ofs2.Perpen(CrossPt, ArcEpt, Dist2)
                                ChordLen = ArcSpt.Leng(ArcEpt)
                                swr.WriteLine("G01X" & Format(ArcSpt.X, "0.000") & "Y" & Format(ArcSpt.Y, "0.000"))
                                ' An arc is written only when its chord is longer than 0.001.
                                ' Otherwise the G01 to ArcSpt stands alone, and the next move
                                ' continues from there.
                                If ChordLen > 0.001 Then
                                    swr.WriteLine(ArcCmd & Format(ArcEpt.X, "0.000") & "Y" & Format(ArcEpt.Y, "0.000") & "I" & _
                                    Format(CrossPt.X - ArcSpt.X, "0.000") & "J" & Format(CrossPt.Y - ArcSpt.Y, "0.000"))
                                End If
                            End If


                        ElseIf Rvv(j) < 0 Then

                            ' Two consecutive vertices with the same negative value, before the last
                            ' one, form one arc tangent to three lines. Ofs2 is replaced by the offset of the third
                            ' line, so the arc end and LastPt come from that line.
                            If Rvv(j) = Rvv(j + 1) And j + 1 < Num Then
                                ' The guard j + 1 < Num keeps j + 2 within 1..Num. For example,
                                ' with Num 5 and Rvv(2) = Rvv(3) = -1, segments 1-2, 2-3 and 3-4
                                ' are used at j = 2.
                                Seg3 = New Line(Xvv(j + 1), Yvv(j + 1), Xvv(j + 2), Yvv(j + 2))
                                Ofs2 = Seg3.Para(1, kyori)

                                ' When Arc3Line succeeds, the arc's center is projected onto the
                                ' incoming and third lines to get where the arc starts and ends on
                                ' the tool-center path.
                                If Seg1.Arc3Line(Seg2, Seg3, TangentArc) = True Then
                                    Ofs1.Perpen(TangentArc.Cpt, ArcSpt, Dist1)
                                    Ofs2.Perpen(TangentArc.Cpt, ArcEpt, Dist2)
                                    ChordLen = ArcSpt.Leng(ArcEpt)
                                    swr.WriteLine("G01X" & Format(ArcSpt.X, "0.000") & "Y" & Format(ArcSpt.Y, "0.000"))
                                    If ChordLen > 0.001 Then
                                        ' The Hko that Arc3Line leaves in TangentArc decides the
                                        ' direction: 3 writes G03, any other value writes G02.
                                        If TangentArc.Hko = 3 Then
                                            swr.WriteLine("G03X" & Format(ArcEpt.X, "0.000") & "Y" & Format(ArcEpt.Y, "0.000") & "I" & _
                                            Format(TangentArc.Cpt.X - ArcSpt.X, "0.000") & "J" & Format(TangentArc.Cpt.Y - ArcSpt.Y, "0.000"))
                                        Else
                                            swr.WriteLine("G02X" & Format(ArcEpt.X, "0.000") & "Y" & Format(ArcEpt.Y, "0.000") & "I" & _
                                                                           Format(TangentArc.Cpt.X - ArcSpt.X, "0.000") & "J" & Format(TangentArc.Cpt.Y - ArcSpt.Y, "0.000"))
                                        End If

                                    End If
                                    ' Raising j here, together with the Next, skips vertex j+1,
                                    ' whose corner the arc already covers. In the example with Num
                                    ' 5, the loop goes on at j = 4.
                                    j = j + 1
                                Else
                                    ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                    Ofs2 = Seg2.Para(1, kyori)
                                    CrossPt = Ofs1.EP
                                    Ofs1.Intsec(Ofs2, CrossPt, Flg, Dist1, Dist2)
                                    swr.WriteLine("G01X" & Format(CrossPt.X, "0.000") & "Y" & Format(CrossPt.Y, "0.000"))
                                End If
                            Else
                                CrossPt = Ofs1.EP
                                Ofs1.Intsec(Ofs2, CrossPt, Flg, Dist1, Dist2)
                                swr.WriteLine("G01X" & Format(CrossPt.X, "0.000") & "Y" & Format(CrossPt.Y, "0.000"))
                            End If

                        End If
                        ' LastPt is the end of the latest offset segment and becomes the last contour
                        ' point written when j reaches Num.
                        LastPt = Ofs2.EP
                    End If

                Next j

                ' The exit arc follows the last contour point written at j = Num, so ExitArc.Spt
                ' must match LastPt for the arc to start where the tool stands.
                If ARCflag2 = 1 Then
                    swr.WriteLine("G03X" & Format(ExitArc.Ept.X, "0.000") & "Y" & Format(ExitArc.Ept.Y, "0.000") & "I" & _
                    Format(ExitArc.Cpt.X - ExitArc.Spt.X, "0.000") & "J" & Format(ExitArc.Cpt.Y - ExitArc.Spt.Y, "0.000"))

                End If

                ' The move to EndPt ends every pass; with ReturnHeight 0 the next pass starts from
                ' here.
                swr.WriteLine("G01X" & Format(EndPt.X, "0.000") & "Y" & Format(EndPt.Y, "0.000"))

                If ReturnHeight = 1 Then
                    swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If

            Next i

            ' With ReturnHeight 0, the tool stays down between passes and lifts only here, once.
            If ReturnHeight = 0 Then
                swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' After returning to X0 Y0, M05 stops the spindle, M02 ends the program, and % closes
            ' the file.
            swr.WriteLine("G00X0Y0")

            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            ' The second program uses the same header and corner logic, but runs a single pass.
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
            ' The check header also records ZDepth, the height the check pass runs at.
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

            ' Because there is only one pass, the approach is always a rapid over StartPt followed
            ' by the descent.
            swc.WriteLine("G00X" & Format(StartPt.X, "0.000") & "Y" & Format(StartPt.Y, "0.000"))
            If ZFchange = 0 Then
                swc.WriteLine("G00Z" & Format(CurZ, "0.000"))
            Else
                swc.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                swc.WriteLine("G01Z" & Format(CurZ, "0.000"))
            End If


            ' After reaching CurZ, the tool rapids to ZDepth, and the whole contour is traced at
            ' that height.
            swc.WriteLine("G00Z" & Format(ZDepth, "0.000"))
            ' This loop repeats the main loop's corner rules, so any change to one must be made to
            ' the other. LastPt is refreshed at j = Num-1; with Num 2 it keeps the value set
            ' before the passes.
            For j = 1 To Num

                If j = 1 Then

                    If ARCflag1 = 1 Then
                        swc.WriteLine("G01X" & Format(EntryArc.Spt.X, "0.000") & "Y" & Format(EntryArc.Spt.Y, "0.000"))
                        swc.WriteLine("G03X" & Format(EntryArc.Ept.X, "0.000") & "Y" & Format(EntryArc.Ept.Y, "0.000") & "I" & _
                        Format(EntryArc.Cpt.X - EntryArc.Spt.X, "0.000") & "J" & Format(EntryArc.Cpt.Y - EntryArc.Spt.Y, "0.000"))
                    Else
                        swc.WriteLine("G01X" & Format(EntryArc.Ept.X, "0.000") & "Y" & Format(EntryArc.Ept.Y, "0.000"))
                    End If

                ElseIf j = Num Then
                    swc.WriteLine("G01X" & Format(LastPt.X, "0.000") & "Y" & Format(LastPt.Y, "0.000"))
                Else
                    Seg1 = New Line(Xvv(j - 1), Yvv(j - 1), Xvv(j), Yvv(j))
                    Seg2 = New Line(Xvv(j), Yvv(j), Xvv(j + 1), Yvv(j + 1))

                    Ofs1 = Seg1.Para(1, kyori)
                    Ofs2 = Seg2.Para(1, kyori)

                    If Rvv(j) = 0 Then
                        CrossPt = Ofs1.EP
                        Ofs1.Intsec(Ofs2, CrossPt, Flg, Dist1, Dist2)
                        swc.WriteLine("G01X" & Format(CrossPt.X, "0.000") & "Y" & Format(CrossPt.Y, "0.000"))
                    ElseIf Rvv(j) > 0 Then
                        CornerR = Rvv(j)
                        CrossPt = New Pnt(Xvv(j + 1), Yvv(j + 1))
                        TurnSide = Seg1.RorL(CrossPt)
                        If TurnSide = 0 Then
                            swc.WriteLine("G01X" & Format(Ofs1.EP.X, "0.000") & "Y" & Format(Ofs1.EP.Y, "0.000"))
                        Else
                            If TurnSide = 1 Then
                                FilOfs1 = Seg1.Para(1, CornerR)
                                FilOfs2 = Seg2.Para(1, CornerR)
                                ArcCmd = "G03X"
                            ElseIf TurnSide = 2 Then
                                FilOfs1 = Seg1.Para(2, CornerR)
                                FilOfs2 = Seg2.Para(2, CornerR)
                                ArcCmd = "G02X"
                            End If
                            FilOfs1.Intsec(FilOfs2, CrossPt, Flg, Dist1, Dist2)
                            Ofs1.Perpen(CrossPt, ArcSpt, Dist1)
                            Ofs2.Perpen(CrossPt, ArcEpt, Dist2)
                            ChordLen = ArcSpt.Leng(ArcEpt)
                            swc.WriteLine("G01X" & Format(ArcSpt.X, "0.000") & "Y" & Format(ArcSpt.Y, "0.000"))
                            If ChordLen > 0.001 Then
                                swc.WriteLine(ArcCmd & Format(ArcEpt.X, "0.000") & "Y" & Format(ArcEpt.Y, "0.000") & "I" & _
                                Format(CrossPt.X - ArcSpt.X, "0.000") & "J" & Format(CrossPt.Y - ArcSpt.Y, "0.000"))
                            End If
                        End If


                    ElseIf Rvv(j) < 0 Then
                        If Rvv(j) = Rvv(j + 1) And j + 1 < Num Then
                            Seg3 = New Line(Xvv(j + 1), Yvv(j + 1), Xvv(j + 2), Yvv(j + 2))
                            Ofs2 = Seg3.Para(1, kyori)

                            If Seg1.Arc3Line(Seg2, Seg3, TangentArc) = True Then
                                Ofs1.Perpen(TangentArc.Cpt, ArcSpt, Dist1)
                                Ofs2.Perpen(TangentArc.Cpt, ArcEpt, Dist2)
                                ChordLen = ArcSpt.Leng(ArcEpt)
                                swc.WriteLine("G01X" & Format(ArcSpt.X, "0.000") & "Y" & Format(ArcSpt.Y, "0.000"))
                                If ChordLen > 0.001 Then
                                    If TangentArc.Hko = 3 Then
                                        swc.WriteLine("G03X" & Format(ArcEpt.X, "0.000") & "Y" & Format(ArcEpt.Y, "0.000") & "I" & _
                                        Format(TangentArc.Cpt.X - ArcSpt.X, "0.000") & "J" & Format(TangentArc.Cpt.Y - ArcSpt.Y, "0.000"))
                                    Else
                                        swc.WriteLine("G02X" & Format(ArcEpt.X, "0.000") & "Y" & Format(ArcEpt.Y, "0.000") & "I" & _
                                                                       Format(TangentArc.Cpt.X - ArcSpt.X, "0.000") & "J" & Format(TangentArc.Cpt.Y - ArcSpt.Y, "0.000"))
                                    End If

                                End If
                                ' As in the main loop, this skips vertex j+1 after a three-line
                                ' arc.
                                j = j + 1
                            Else
                                ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                Ofs2 = Seg2.Para(1, kyori)
                                CrossPt = Ofs1.EP
                                Ofs1.Intsec(Ofs2, CrossPt, Flg, Dist1, Dist2)
                                swc.WriteLine("G01X" & Format(CrossPt.X, "0.000") & "Y" & Format(CrossPt.Y, "0.000"))
                            End If
                        Else
                            CrossPt = Ofs1.EP
                            Ofs1.Intsec(Ofs2, CrossPt, Flg, Dist1, Dist2)
                            swc.WriteLine("G01X" & Format(CrossPt.X, "0.000") & "Y" & Format(CrossPt.Y, "0.000"))
                        End If
                    End If
                    LastPt = Ofs2.EP

                End If

            Next j

            If ARCflag2 = 1 Then
                swc.WriteLine("G03X" & Format(ExitArc.Ept.X, "0.000") & "Y" & Format(ExitArc.Ept.Y, "0.000") & "I" & _
                Format(ExitArc.Cpt.X - ExitArc.Spt.X, "0.000") & "J" & Format(ExitArc.Cpt.Y - ExitArc.Spt.Y, "0.000"))

            End If

            ' The single pass ends with one move to EndPt and one lift to RapidZ, whatever
            ' ReturnHeight says.
            swc.WriteLine("G01X" & Format(EndPt.X, "0.000") & "Y" & Format(EndPt.Y, "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            If English = True Then MessageBox.Show("finished!", "Confirmation") Else MessageBox.Show("完了！", "確認")

        Catch ex As Exception
            ' After the message, the handler ends without the completion notice; lines written
            ' before the error remain in the files.
            MsgBox(ex.Message)
            ' A program file left open by the error is closed, so it can be written again.
            If swr IsNot Nothing Then swr.Close()
            If swc IsNot Nothing Then swc.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The dialog opens at the folder typed in txtDir, and the text changes only if the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Closing the form raises FormClosing, so cancelling still saves the current settings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Settings are written one value per line, so the line order is the only layout of
    ''' EasyProfileC2.ini.
    ''' </summary>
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
            ' The output folder and both file names are saved after the numeric fields.
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFile.Text)
            sw.WriteLine(txtFile3.Text)

            ' The six option buttons follow, each saved as 1 when checked and 0 when not, in this
            ' fixed order.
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
            ' Each grid row becomes one line of eleven cells, taken from columns 0 to 10.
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
                ' In Visual Basic an empty cell whose Value is Nothing compares equal to "", so
                ' blank new rows are skipped as well.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                    Continue For
                End If
                ' Cells are joined with "|" in column order, and the text is written without any
                ' escaping.
                sw2.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
            Next
            sw2.Close()
        Catch ex As Exception

            ' A write failure is reported in the current language.
            If English = True Then
                MsgBox(Curdr + "EasyProfileC2.ini or EasyProfileData.ini file is can't Write." + vbCrLf + ex.Message, , "Error!")
            Else
                MsgBox(Curdr + "EasyProfileC2.ini または、EasyProfileData.iniファイルが書き込めません。" + vbCrLf + ex.Message, , "エラー！")
            End If
            ' The handler leaves e.Cancel unset, so the form still closes after the error message.
            Exit Sub
        End Try

    End Sub

End Class
