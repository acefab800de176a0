' Writes two G-code programs for a profile given as a vertex list: a roughing program to FilePath
' and a check program to FilePath3. btnExe_Click runs analysis(1) first, then reads shared form
' state: the vertices Xvv, Yvv and Rvv, the count Num, and the cutting settings. Both programs use
' the same tool-centre path, offset from the profile by CutR plus the remainder Nokoshi. The path
' has an optional lead-in arc, sharp, filleted or three-line-arc corners, and an optional lead-out
' arc. Roughing repeats the path at falling Z levels, while the check program runs it once at
' RoughH. The other two handlers set txtDir from a folder dialog and close the form.
Imports System.IO

Partial Public Class FormProfileRC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds every point and arc once, then writes the roughing file and the check file. Each file
    ''' opens with a header and ends with a retract, M05 and M02. One Try covers both files, so an
    ''' error in either one ends the handler.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim WorkLine As New Line
        Dim Seg1 As New Line
        Dim Seg2 As New Line
        Dim Seg3 As Line
        Dim PathLine1 As New Line
        Dim PathLine2 As New Line
        Dim ApproachPt As New Pnt
        Dim PathEndPt As New Pnt
        Dim ExitPt As Pnt
        Dim CornerPt As Pnt
        Dim ArcStartPt As New Pnt
        Dim ArcEndPt As New Pnt
        Dim LeadInArc As New Arc
        Dim LeadOutArc As New Arc
        Dim CornerArc As New Arc

        Dim i, Flg, Side As Integer, FilletR As Double, ChordLen, CurZ As Double, Dist1, Dist2 As Double
        Dim OffsetDist As Double
        ' Holds the "G03X" or "G02X" prefix chosen by the side test of each positive-radius
        ' fillet.
        Dim ArcCmd As String = ""
        Try

            ' When analysis(1) returns False, the handler exits before any file is checked or
            ' opened.
            If Not analysis(1) Then Exit Sub

            ' One prompt covers both files. OK overwrites both, and Cancel leaves both untouched.
            ' The English flag picks the language of the prompt.
            If File.Exists(FilePath) Or File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            ' swr is a form field rather than a local, so the Catch block can close it.
            swr = New StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(EASY PROFILE ROUGHING -TOOL CENTER)")
            ' The header records the retract mode that the pass loop uses later: retract to RapidZ
            ' after each pass, or stay at cutting height.
            If ReturnHeight = 1 Then
                swr.WriteLine("(RETURN UP TO RAPID HEIGHT)")
            Else
                swr.WriteLine("(RETURN BY SAME HEIGHT)")
            End If
            swr.WriteLine("(------------------------------------------)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(START Z " & Format(RoughH, "0.00") & " DEPTH " & Format(ZDepth, "0.00") & " PITCH " & Format(Pitch, "0.00") & ")")
            ' G92 = 1 declares the current position as X0 Y0 at RapidZ. Otherwise the program
            ' rapids up to RapidZ in the existing coordinates, then to the origin.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            ' Spindle speed, feed rate and spindle start are written once, before the first move.
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            OffsetDist = CutR + Nokoshi
            ' The vertex arrays are used from index 1. The first segment runs from vertex 1 to
            ' vertex 2, and PathLine1, its offset on side 1, begins the cutting path.
            Seg1 = New Line(Xvv(1), Yvv(1), Xvv(2), Yvv(2))      '0-1 mase seigen lineNo1
            PathLine1 = Seg1.Para(1, OffsetDist)
            ' APflag = 1 takes the approach point from a line offset from the first segment by
            ' APLeng. Otherwise the point is the explicit APX, APY.
            If APflag = 1 Then
                WorkLine = Seg1.Para(1, APLeng)
                ApproachPt = WorkLine.SP
            Else
                ApproachPt = New Pnt(APX, APY)
            End If
            If ARCflag1 = 1 Then
                ' The lead-in arc centre lies APR from the first segment. Its radius APR - OffsetDist makes
                ' the arc end on the start of the tool-centre line, and it starts 45 degrees back
                ' from there.
                WorkLine = Seg1.Para(1, APR)   '0-1 mase no owari kara R no point wo motomete
                LeadInArc.Cpt = WorkLine.SP
                LeadInArc.R = APR - OffsetDist
                ' Hko 3 matches the G03 that is used when this arc is written.
                LeadInArc.Hko = 3
                LeadInArc.Ept = PathLine1.SP    'Line Vart start point
                LeadInArc.Spt = LeadInArc.Cpt.Rot(LeadInArc.Ept, -45.0#)   'Vart arc start point
            Else
                ' LeadInArc.Ept is set in both branches, so the first cutting move can read it
                ' whether or not the arc is used.
                LeadInArc.Ept = PathLine1.SP
            End If
            ' The last segment runs from vertex Num-1 to vertex Num. PathEndPt takes its first
            ' value from that segment's offset, and the vertex loop replaces it at each interior
            ' vertex.
            Seg1 = New Line(Xvv(Num - 1), Yvv(Num - 1), Xvv(Num), Yvv(Num))      'End-(end-1) mase seigen lineNo2
            PathLine2 = Seg1.Para(1, OffsetDist)
            PathEndPt = PathLine2.EP
            ' ESflag and ESLeng, or ESX and ESY, choose the exit point in the same way APflag
            ' chooses the approach point.
            If ESflag = 1 Then
                WorkLine = Seg1.Para(1, ESLeng)
                ExitPt = WorkLine.EP
            Else
                ExitPt = New Pnt(ESX, ESY)
            End If
            ' The lead-out mirrors the lead-in. Its centre comes from an offset of the last
            ' segment by ESR, and its end is its start rotated +45 degrees, which gives the
            ' 45-degree G03 written after the profile.
            If ARCflag2 = 1 Then
                WorkLine = Seg1.Para(1, ESR)
                LeadOutArc.Cpt = WorkLine.EP
                LeadOutArc.R = ESR - OffsetDist
                LeadOutArc.Hko = 3
                LeadOutArc.Spt = PathLine2.EP  'Line Vart end point
                LeadOutArc.Ept = LeadOutArc.Cpt.Rot(LeadOutArc.Spt, 45.0#)   'Vart arc end point
            Else
                LeadOutArc.Spt = PathLine2.EP
            End If

            Dim TTEndZ As Double
            ' TTEndZ is the final cutting depth. Example: RoughH 10 and ZDepth 5 give 5.
            TTEndZ = RoughH - ZDepth
            ' The first level is one Pitch below RoughH but never below TTEndZ. Example: RoughH
            ' 10, ZDepth 1 and Pitch 2 give a single pass at 9.
            CurZ = Math.Max(RoughH - Pitch, TTEndZ)
            Do While (CurZ >= TTEndZ)
                ' The tool is at RapidZ on the first pass, and also after each pass when
                ' ReturnHeight = 1, so it rapids over the approach point and comes down to the
                ' level above. With ReturnHeight 0, later passes start at the previous depth, so
                ' the move to the approach point is a G01 at that height.
                If CurZ = Math.Max(RoughH - Pitch, TTEndZ) Or ReturnHeight = 1 Then
                    swr.WriteLine("G00X" & Format(ApproachPt.X, "0.000") & "Y" & Format(ApproachPt.Y, "0.000"))
                    ' The tool descends to the previous level, CurZ + Pitch. When ZFchange is set it
                    ' rapids only to CurZ + ZFchange and feeds the rest of the way.
                    If ZFchange = 0 Then
                        swr.WriteLine("G00Z" & Format(CurZ + Pitch, "0.000"))
                    Else
                        swr.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                        swr.WriteLine("G01Z" & Format(CurZ + Pitch, "0.000"))
                    End If
                Else
                    swr.WriteLine("G01X" & Format(ApproachPt.X, "0.000") & "Y" & Format(ApproachPt.Y, "0.000"))
                End If
                ' A parenthesised comment marks each level in the program.
                swr.WriteLine("(--- Z " & Format(CurZ, "0.000") & " ---)")
                ' Vertex 1 writes the entry onto the path, vertex Num writes the final straight,
                ' and each vertex in between writes one corner.
                i = 1
                Do While i <= Num
                    If i = 1 Then
                        If ARCflag1 = 1 Then
                            ' This first cutting move carries Z, so the descent to depth CurZ happens
                            ' during the move to the lead-in start.
                            swr.WriteLine("G01X" & Format(LeadInArc.Spt.X, "0.000") & "Y" & Format(LeadInArc.Spt.Y, "0.000") & "Z" & Format(CurZ, "0.000"))
                            swr.WriteLine("G03X" & Format(LeadInArc.Ept.X, "0.000") & "Y" & Format(LeadInArc.Ept.Y, "0.000") & "I" & Format(LeadInArc.Cpt.X - LeadInArc.Spt.X, "0.000") & "J" & Format(LeadInArc.Cpt.Y - LeadInArc.Spt.Y, "0.000"))
                        Else
                            swr.WriteLine("G01X" & Format(LeadInArc.Ept.X, "0.000") & "Y" & Format(LeadInArc.Ept.Y, "0.000") & "Z" & Format(CurZ, "0.000"))
                        End If
                    ElseIf i = Num Then
                        ' PathEndPt is the end of the last offset line, set by the previous vertex.
                        swr.WriteLine("G01X" & Format(PathEndPt.X, "0.000") & "Y" & Format(PathEndPt.Y, "0.000"))
                    Else
                        ' For interior vertex i, Seg1 is the incoming segment and Seg2 the
                        ' outgoing one. Their offsets are rebuilt at every vertex, which replaces
                        ' the values PathLine1 and PathLine2 held from the lead-in and lead-out
                        ' setup.
                        Seg1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                        Seg2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                        PathLine1 = Seg1.Para(1, OffsetDist)
                        PathLine2 = Seg2.Para(1, OffsetDist)
                        ' Rvv(i) picks the corner type: 0 is sharp, a positive value is a fillet
                        ' of that radius, and a negative value asks for an arc paired with the
                        ' next vertex.
                        If Rvv(i) = 0 Then
                            ' CornerPt is seeded from PathLine1 before Intsec runs. The G01 goes
                            ' to the point CornerPt holds after the call.
                            CornerPt = PathLine1.EP
                            PathLine1.Intsec(PathLine2, CornerPt, Flg, Dist1, Dist2)
                            swr.WriteLine("G01X" & Format(CornerPt.X, "0.000") & "Y" & Format(CornerPt.Y, "0.000"))
                        ElseIf Rvv(i) > 0 Then
                            FilletR = Rvv(i)
                            ' CornerPt holds vertex i+1 here only for the side test. Intsec
                            ' replaces it with the fillet centre below.
                            CornerPt = New Pnt(Xvv(i + 1), Yvv(i + 1))
                            ' RorL gives the side of the next vertex against Seg1, so the turn
                            ' direction picks the offset side and G03 or G02. A result of 0 means
                            ' no turn, so the path is a straight move to the end of the offset
                            ' line.
                            Side = Seg1.RorL(CornerPt)
                            If Side = 0 Then
                                swr.WriteLine("G01X" & Format(PathLine1.EP.X, "0.000") & "Y" & Format(PathLine1.EP.Y, "0.000"))
                            Else
                                If Side = 1 Then
                                    ' Side 1 offsets both profile segments by FilletR on side 1,
                                    ' the same side as the tool path, and uses G03. Side 2 offsets
                                    ' to side 2 and uses G02. Seg2 is overwritten with its offset
                                    ' and is rebuilt at the next vertex.
                                    WorkLine = Seg1.Para(1, FilletR)
                                    Seg2 = Seg2.Para(1, FilletR)
                                    ArcCmd = "G03X"
                                ElseIf Side = 2 Then
                                    WorkLine = Seg1.Para(2, FilletR)
                                    Seg2 = Seg2.Para(2, FilletR)
                                    ArcCmd = "G02X"
                                End If
                                ' The lines offset by the fillet radius FilletR cross at the fillet
                                ' centre. Projecting that centre onto the tool-centre lines PathLine1
                                ' and PathLine2 gives the arc's entry and exit points.
                                WorkLine.Intsec(Seg2, CornerPt, Flg, Dist1, Dist2)
                                PathLine1.Perpen(CornerPt, ArcStartPt, Dist1)
                                PathLine2.Perpen(CornerPt, ArcEndPt, Dist2)
                                ' The G01 to ArcStartPt is always written. The arc itself is
                                ' dropped when its ends are within 0.001, which is below the 0.000
                                ' output resolution.
                                ChordLen = ArcStartPt.Leng(ArcEndPt)
                                swr.WriteLine("G01X" & Format(ArcStartPt.X, "0.000") & "Y" & Format(ArcStartPt.Y, "0.000"))
                                If ChordLen > 0.001 Then
                                    swr.WriteLine(ArcCmd & Format(ArcEndPt.X, "0.000") & "Y" & Format(ArcEndPt.Y, "0.000") & "I" & Format(CornerPt.X - ArcStartPt.X, "0.000") & "J" & Format(CornerPt.Y - ArcStartPt.Y, "0.000"))
                                End If
                            End If
                        ElseIf Rvv(i) < 0 Then
                            ' Pairing needs i+1 < Num so that Seg3 can reach vertex i+2. Example:
                            ' Num 6 with Rvv(3) = Rvv(4) = -1 fits one arc to the segments from
                            ' vertices 2 through 5.
                            If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                                Seg3 = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))
                                PathLine2 = Seg3.Para(1, OffsetDist)
                                ' Two neighbouring vertices with the same negative Rvv mark one
                                ' arc tangent to three lines, Seg1, Seg2 and Seg3. PathLine2 is moved to the
                                ' offset of Seg3, so the exit point and PathEndPt lie on the line after
                                ' the arc.
                                If Seg1.Arc3Line(Seg2, Seg3, CornerArc) Then
                                    ' The arc's entry and exit are the arc centre projected onto
                                    ' the incoming offset line and onto the offset of Seg3.
                                    PathLine1.Perpen(CornerArc.Cpt, ArcStartPt, Dist1)
                                    PathLine2.Perpen(CornerArc.Cpt, ArcEndPt, Dist2)
                                    ChordLen = ArcStartPt.Leng(ArcEndPt)
                                    swr.WriteLine("G01X" & Format(ArcStartPt.X, "0.000") & "Y" & Format(ArcStartPt.Y, "0.000"))
                                    If ChordLen > 0.001 Then
                                        ' The direction comes from the Hko that Arc3Line leaves in
                                        ' CornerArc: 3 writes G03, and any other value writes G02.
                                        If CornerArc.Hko = 3 Then
                                            swr.WriteLine("G03X" & Format(ArcEndPt.X, "0.000") & "Y" & Format(ArcEndPt.Y, "0.000") & "I" & Format(CornerArc.Cpt.X - ArcStartPt.X, "0.000") & "J" & Format(CornerArc.Cpt.Y - ArcStartPt.Y, "0.000"))
                                        Else
                                            swr.WriteLine("G02X" & Format(ArcEndPt.X, "0.000") & "Y" & Format(ArcEndPt.Y, "0.000") & "I" & Format(CornerArc.Cpt.X - ArcStartPt.X, "0.000") & "J" & Format(CornerArc.Cpt.Y - ArcStartPt.Y, "0.000"))
                                        End If
                                    End If
                                    ' This extra step, together with the loop's own step, moves on
                                    ' to vertex i+2, because vertex i+1 was used as the arc's
                                    ' middle tangent. PathEndPt then comes from the offset of
                                    ' Seg3.
                                    i += 1
                                Else
                                    ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                    PathLine2 = Seg2.Para(1, OffsetDist)
                                    CornerPt = PathLine1.EP
                                    PathLine1.Intsec(PathLine2, CornerPt, Flg, Dist1, Dist2)
                                    swr.WriteLine("G01X" & Format(CornerPt.X, "0.000") & "Y" & Format(CornerPt.Y, "0.000"))
                                End If
                            Else
                                ' A negative Rvv with no matching neighbour gets the same sharp
                                ' corner as Rvv 0.
                                CornerPt = PathLine1.EP
                                PathLine1.Intsec(PathLine2, CornerPt, Flg, Dist1, Dist2)
                                swr.WriteLine("G01X" & Format(CornerPt.X, "0.000") & "Y" & Format(CornerPt.Y, "0.000"))
                            End If
                        End If
                        ' After the last interior vertex, PathEndPt lies on the offset of the last
                        ' segment, the same line that LeadOutArc.Spt came from. With Num 2 there
                        ' is no interior vertex, and the value set before the loop stays in use.
                        PathEndPt = PathLine2.EP
                    End If
                    i += 1
                Loop
                If ARCflag2 = 1 Then swr.WriteLine("G03X" & Format(LeadOutArc.Ept.X, "0.000") & "Y" & Format(LeadOutArc.Ept.Y, "0.000") & "I" & Format(LeadOutArc.Cpt.X - LeadOutArc.Spt.X, "0.000") & "J" & Format(LeadOutArc.Cpt.Y - LeadOutArc.Spt.Y, "0.000"))
                ' The exit move is fed at the current depth, so the tool leaves the profile before
                ' any retract.
                swr.WriteLine("G01X" & Format(ExitPt.X, "0.000") & "Y" & Format(ExitPt.Y, "0.000"))
                ' With ReturnHeight 1 each pass ends at RapidZ. With 0 the tool stays down, and
                ' the next pass feeds back to the approach point.
                If ReturnHeight = 1 Then swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                ' Steps one Pitch while more than a Pitch remains, clamps the last pass to TTEndZ, then
                ' steps past TTEndZ to end the loop. Example: RoughH 10, ZDepth 5, Pitch 2 gives passes
                ' at 8, 6 and 5.
                If CurZ - TTEndZ - Pitch > 0.000001 Then
                    CurZ -= Pitch
                ElseIf CurZ = TTEndZ Then
                    CurZ -= Pitch
                Else
                    ' This is reached when no more than one Pitch remains above TTEndZ. Example:
                    ' RoughH 10, ZDepth 6 and Pitch 2 give 6 - 4 - 2 = 0, so the next pass is set
                    ' to exactly 4.
                    CurZ = TTEndZ
                End If
            Loop
            ' With ReturnHeight 0 the tool is still at the final depth, so a single retract is
            ' written here. With 1 it has already retracted after the last pass.
            If ReturnHeight = 0 Then swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            ' The roughing file is closed before the check file is opened. A failure in the check
            ' part therefore leaves a complete roughing file on disk.
            swr.Close()

            ' The check program has the same header and setup as roughing but a different title
            ' line.
            swc = New StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(EASY PROFILE CHECK -TOOL CENTER)")
            If ReturnHeight = 1 Then
                swc.WriteLine("(RETURN UP TO RAPID HEIGHT)")
            Else
                swc.WriteLine("(RETURN BY SAME HEIGHT)")
            End If
            swc.WriteLine("(------------------------------------------)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(START Z " & Format(RoughH, "0.00") & " DEPTH " & Format(ZDepth, "0.00") & " PITCH " & Format(Pitch, "0.00") & ")")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")
            ' The check program runs a single pass at RoughH, which is one Pitch above the first
            ' roughing level. The descent follows the same Pitch and ZFchange pattern as roughing.
            CurZ = RoughH
            swc.WriteLine("G00X" & Format(ApproachPt.X, "0.000") & "Y" & Format(ApproachPt.Y, "0.000"))
            If ZFchange = 0 Then
                swc.WriteLine("G00Z" & Format(CurZ + Pitch, "0.000"))
            Else
                swc.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                swc.WriteLine("G01Z" & Format(CurZ + Pitch, "0.000"))
            End If
            swc.WriteLine("(--- Z " & Format(CurZ, "0.000") & " ---)")
            i = 1
            ' This vertex loop repeats the roughing loop's corner logic line for line. A change to
            ' one must be made in the other, or the check path will no longer follow the roughing
            ' path.
            Do While i <= Num
                If i = 1 Then
                    If ARCflag1 = 1 Then
                        swc.WriteLine("G01X" & Format(LeadInArc.Spt.X, "0.000") & "Y" & Format(LeadInArc.Spt.Y, "0.000") & "Z" & Format(CurZ, "0.000"))
                        swc.WriteLine("G03X" & Format(LeadInArc.Ept.X, "0.000") & "Y" & Format(LeadInArc.Ept.Y, "0.000") & "I" & Format(LeadInArc.Cpt.X - LeadInArc.Spt.X, "0.000") & "J" & Format(LeadInArc.Cpt.Y - LeadInArc.Spt.Y, "0.000"))
                    Else
                        swc.WriteLine("G01X" & Format(LeadInArc.Ept.X, "0.000") & "Y" & Format(LeadInArc.Ept.Y, "0.000") & "Z" & Format(CurZ, "0.000"))
                    End If
                ElseIf i = Num Then
                    swc.WriteLine("G01X" & Format(PathEndPt.X, "0.000") & "Y" & Format(PathEndPt.Y, "0.000"))
                Else
                    Seg1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                    Seg2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                    PathLine1 = Seg1.Para(1, OffsetDist)
                    PathLine2 = Seg2.Para(1, OffsetDist)
                    If Rvv(i) = 0 Then
                        CornerPt = PathLine1.EP
                        PathLine1.Intsec(PathLine2, CornerPt, Flg, Dist1, Dist2)
                        swc.WriteLine("G01X" & Format(CornerPt.X, "0.000") & "Y" & Format(CornerPt.Y, "0.000"))
                    ElseIf Rvv(i) > 0 Then
                        FilletR = Rvv(i)
                        CornerPt = New Pnt(Xvv(i + 1), Yvv(i + 1))
                        Side = Seg1.RorL(CornerPt)
                        If Side = 0 Then
                            swc.WriteLine("G01X" & Format(PathLine1.EP.X, "0.000") & "Y" & Format(PathLine1.EP.Y, "0.000"))
                        Else
                            If Side = 1 Then
                                WorkLine = Seg1.Para(1, FilletR)
                                Seg2 = Seg2.Para(1, FilletR)
                                ArcCmd = "G03X"
                            ElseIf Side = 2 Then
                                WorkLine = Seg1.Para(2, FilletR)
                                Seg2 = Seg2.Para(2, FilletR)
                                ArcCmd = "G02X"
                            End If
                            WorkLine.Intsec(Seg2, CornerPt, Flg, Dist1, Dist2)
                            PathLine1.Perpen(CornerPt, ArcStartPt, Dist1)
                            PathLine2.Perpen(CornerPt, ArcEndPt, Dist2)
                            ChordLen = ArcStartPt.Leng(ArcEndPt)
                            swc.WriteLine("G01X" & Format(ArcStartPt.X, "0.000") & "Y" & Format(ArcStartPt.Y, "0.000"))
                            If ChordLen > 0.001 Then swc.WriteLine(ArcCmd & Format(ArcEndPt.X, "0.000") & "Y" & Format(ArcEndPt.Y, "0.000") & "I" & Format(CornerPt.X - ArcStartPt.X, "0.000") & "J" & Format(CornerPt.Y - ArcStartPt.Y, "0.000"))
                        End If
                    ElseIf Rvv(i) < 0 Then
                        If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                            Seg3 = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))
                            PathLine2 = Seg3.Para(1, OffsetDist)
                            If Seg1.Arc3Line(Seg2, Seg3, CornerArc) Then
                                PathLine1.Perpen(CornerArc.Cpt, ArcStartPt, Dist1)
                                PathLine2.Perpen(CornerArc.Cpt, ArcEndPt, Dist2)
                                ChordLen = ArcStartPt.Leng(ArcEndPt)
                                swc.WriteLine("G01X" & Format(ArcStartPt.X, "0.000") & "Y" & Format(ArcStartPt.Y, "0.000"))
                                If ChordLen > 0.001 Then
                                    If CornerArc.Hko = 3 Then
                                        swc.WriteLine("G03X" & Format(ArcEndPt.X, "0.000") & "Y" & Format(ArcEndPt.Y, "0.000") & "I" & Format(CornerArc.Cpt.X - ArcStartPt.X, "0.000") & "J" & Format(CornerArc.Cpt.Y - ArcStartPt.Y, "0.000"))
                                    Else
                                        swc.WriteLine("G02X" & Format(ArcEndPt.X, "0.000") & "Y" & Format(ArcEndPt.Y, "0.000") & "I" & Format(CornerArc.Cpt.X - ArcStartPt.X, "0.000") & "J" & Format(CornerArc.Cpt.Y - ArcStartPt.Y, "0.000"))
                                    End If
                                End If
                                i += 1
                            Else
                                ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                PathLine2 = Seg2.Para(1, OffsetDist)
                                CornerPt = PathLine1.EP
                                PathLine1.Intsec(PathLine2, CornerPt, Flg, Dist1, Dist2)
                                swc.WriteLine("G01X" & Format(CornerPt.X, "0.000") & "Y" & Format(CornerPt.Y, "0.000"))
                            End If
                        Else
                            CornerPt = PathLine1.EP
                            PathLine1.Intsec(PathLine2, CornerPt, Flg, Dist1, Dist2)
                            swc.WriteLine("G01X" & Format(CornerPt.X, "0.000") & "Y" & Format(CornerPt.Y, "0.000"))
                        End If
                    End If
                    PathEndPt = PathLine2.EP
                End If
                i += 1
            Loop
            If ARCflag2 = 1 Then swc.WriteLine("G03X" & Format(LeadOutArc.Ept.X, "0.000") & "Y" & Format(LeadOutArc.Ept.Y, "0.000") & "I" & Format(LeadOutArc.Cpt.X - LeadOutArc.Spt.X, "0.000") & "J" & Format(LeadOutArc.Cpt.Y - LeadOutArc.Spt.Y, "0.000"))
            swc.WriteLine("G01X" & Format(ExitPt.X, "0.000") & "Y" & Format(ExitPt.Y, "0.000"))
            ' With ReturnHeight 0 the check pass feeds back to the approach point at depth, like
            ' the move roughing makes between passes, before its final retract.
            If ReturnHeight = 0 Then swc.WriteLine("G01X" & Format(ApproachPt.X, "0.000") & "Y" & Format(ApproachPt.Y, "0.000"))
            ' The retract to RapidZ is written in both modes because the check program has only
            ' one pass.
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()
            ' The completion message appears only when both files have been written and closed
            ' without an exception.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            ' Any exception, from analysis, the prompt or file writing, shows its message and ends
            ' the handler. A partly written file stays on disk.
            MsgBox(ex.Message)
            ' A program file left open by the error is closed, so it can be written again.
            If swr IsNot Nothing Then swr.Close()
            If swc IsNot Nothing Then swc.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens at the folder in txtDir. Only OK copies the chosen folder back, and Cancel
    ''' leaves txtDir unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without writing either program.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
