' Generates two G-code programs from a profile of points held in Xvv, Yvv and Rvv, then saves the
' form's inputs when it closes. The execute handler first checks the inputs with analysis(1), then
' writes a roughing program that cuts the contour in stepped Z passes. It then writes a check
' program that runs the same contour once at the start height. Both programs reuse the approach
' point, escape point and entry and exit arcs, which are computed once before the roughing loop.
' The closing handler writes the settings and grid rows to two text files in Curdr.
Imports System.IO

Partial Public Class FormProfileR
    Inherits System.Windows.Forms.Form

#Region "Execute Program Process"

    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim L1 As New Line, LW1 As Line, LW2 As Line, CP1 As Pnt, CP2 As Pnt
        Dim Arc1 As New Arc, Arc2 As New Arc
        Dim strDesc As String = ""
        ' CPC, CPB, LW3 and ArcA are created once and reused for every corner of every pass, in
        ' both programs.
        Dim LineA As Line, CPA As Pnt, CPC As New Pnt, CPB As New Pnt, LW3 As New Line, ArcA As New Arc
        Dim i As Integer, j As Integer
        Dim Flg As Integer, Dist1 As Double, Dist2 As Double


        Try
            ' A False result ends the click before either file is touched. The code below reads
            ' Num, the point arrays and all the flags and heights as inputs.
            If analysis(1) = False Then Exit Sub

            Dim dr As DialogResult
            ' One prompt covers both outputs: if either file exists, OK overwrites both and Cancel
            ' writes neither.
            If File.Exists(FilePath) Or File.Exists(FilePath3) Then
                If English Then
                    dr = MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel)
                Else
                    dr = MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel)
                End If
                If dr = Windows.Forms.DialogResult.Cancel Then  'キャンセルされた場合
                    Exit Sub
                End If
            End If

            ' swr is a class field rather than a local, so the Catch block can close it. A new
            ' StreamWriter replaces any existing file.
            swr = New StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(EASY PROFILE ROUGHING)")
            If ReturnHeight = 1 Then
                swr.WriteLine("(RETURN UP TO RAPID HEIGHT)")
            Else
                swr.WriteLine("(RETURN BY SAME HEIGHT)")
            End If
            swr.WriteLine("(------------------------------------------)")
            ' Parenthesised lines are G-code comments that record the tool, D number, heights and
            ' pitch for the operator.
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(START Z " & Format(RoughH, "0.00") & " DEPTH " & Format(ZDepth, "0.00") & " PITCH " & Format(Pitch, "0.00") & ")")
            ' With G92 = 1, the current tool position becomes X0 Y0 at RapidZ. Otherwise the
            ' header rapids in absolute mode to RapidZ and then to the XY origin.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            ' Spindle speed and feed are written once and hold for the whole program; M03 then
            ' starts the spindle.
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            '***** Profile Start *****

            LW1 = New Line(Xvv(1), Yvv(1), Xvv(2), Yvv(2))
            ' APflag 1 derives the approach point from the first segment, as the start point of
            ' the line LW1.Para(1, APLeng) returns. Otherwise the fixed APX, APY point is used.
            If APflag = 1 Then
                L1 = LW1.Para(1, APLeng)
                CP1 = L1.SP
            Else
                CP1 = New Pnt(APX, APY)
            End If
            ' The entry arc ends exactly on point 1 and is written as G03 with Hko 3. Its centre
            ' is the start of the line Para(1, APR) returns, and its start point comes from Rot
            ' with -45.
            If ARCflag1 = 1 Then
                L1 = LW1.Para(1, APR)
                Arc1.Cpt = L1.SP
                Arc1.R = APR
                Arc1.Hko = 3
                Arc1.Ept = LW1.SP
                Arc1.Spt = Arc1.Cpt.Rot(Arc1.Ept, -45)
            End If

            ' LW1 is reused here for the last segment, from point Num-1 to Num, so the escape
            ' geometry mirrors the approach.
            LW1 = New Line(Xvv(Num - 1), Yvv(Num - 1), Xvv(Num), Yvv(Num))
            If ESflag = 1 Then
                L1 = LW1.Para(1, ESLeng)
                CP2 = L1.EP
            Else
                CP2 = New Pnt(ESX, ESY)
            End If
            ' The exit arc starts on the last point, has its centre at the end of Para(1, ESR),
            ' and gets its end point from Rot with +45.
            If ARCflag2 = 1 Then
                L1 = LW1.Para(1, ESR)
                Arc2.Cpt = L1.EP
                Arc2.R = ESR
                Arc2.Hko = 3
                Arc2.Spt = LW1.EP
                Arc2.Ept = Arc2.Cpt.Rot(Arc2.Spt, 45)
            End If

            ' TTEndZ is the final depth. Example: RoughH 0 and ZDepth 5 give TTEndZ -5. With Pitch
            ' 2 the first pass is at Max(-2, -5) = -2. If ZDepth is smaller than Pitch, the first
            ' and only pass is at TTEndZ itself.
            Dim CurZ As Double, TTEndZ As Double
            TTEndZ = RoughH - ZDepth
            CurZ = Math.Max(RoughH - Pitch, TTEndZ)
            ' Passes continue until the step logic at the bottom pushes CurZ below TTEndZ. That
            ' happens only after a pass at exactly TTEndZ.
            Do Until CurZ < TTEndZ
                ' CurZ starts at exactly Max(RoughH - Pitch, TTEndZ), so this equality is true only on the
                ' first pass. With ReturnHeight 0, later passes begin at cut height where the last
                ' G40 move left the tool, so they feed across to CP1 instead of lifting.
                If CurZ = Math.Max(RoughH - Pitch, TTEndZ) Or ReturnHeight = 1 Then
                    swr.WriteLine("G00X" & Format(CP1.X, "0.000") & "Y" & Format(CP1.Y, "0.000"))
                    ' CurZ + Pitch is the height of the previous pass, or RoughH on the first
                    ' pass. With a nonzero ZFchange, the rapid stops at CurZ + ZFchange and the
                    ' rest of the descent is fed.
                    If ZFchange = 0 Then
                        swr.WriteLine("G00Z" & Format(CurZ + Pitch, "0.000"))
                    Else
                        swr.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                        swr.WriteLine("G01Z" & Format(CurZ + Pitch, "0.000"))
                    End If
                Else
                    swr.WriteLine("G01X" & Format(CP1.X, "0.000") & "Y" & Format(CP1.Y, "0.000"))
                End If

                ' Comment line that labels each pass in the output with its Z height.
                swr.WriteLine("(--- Z " & Format(CurZ, "0.000") & " ---)")

                Dim Side As Integer
                i = 1
                ' i walks points 1 to Num. A branch that consumes two points also advances i
                ' inside the loop.
                Do Until i > Num  'EndPoint NO. Loop
                    If i = 1 Then
                        If ARCflag1 = 1 Then
                            ' Cutter compensation left (G41 with DNo) starts on the first cutting
                            ' move. That same move also descends to CurZ, so the plunge happens
                            ' along the lead-in.
                            swr.WriteLine("G01G41X" & Format(Arc1.Spt.X, "0.000") & "Y" & Format(Arc1.Spt.Y, "0.000") & "Z" & Format(CurZ, "0.000") & "D" & Format(DNo, "0"))
                            swr.WriteLine("G03X" & Format(Arc1.Ept.X, "0.000") & "Y" & Format(Arc1.Ept.Y, "0.000") & "I" & Format(Arc1.Cpt.X - Arc1.Spt.X, "0.000") & "J" & Format(Arc1.Cpt.Y - Arc1.Spt.Y, "0.000"))
                        Else
                            swr.WriteLine("G01G41X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000") & "Z" & Format(CurZ, "0.000") & "D" & Format(DNo, "0"))
                        End If
                    Else
                        ' Rvv(i) = 0 is a sharp corner, a positive value is a fillet radius, and a
                        ' negative value marks a three-line arc.
                        If Rvv(i) = 0 Then
                            swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                        ElseIf Rvv(i) > 0 Then
                            Dim CR1 As Double
                            CR1 = Rvv(i)
                            LW1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                            LineA = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                            CPA = New Pnt(Xvv(i + 1), Yvv(i + 1))
                            ' RorL tests which side of the incoming segment the next point lies
                            ' on. 0 means the segments are in line, so no fillet is cut. 1 gives a
                            ' G03 fillet and 2 gives a G02 fillet.
                            Side = LW1.RorL(CPA)
                            If Side = 0 Then
                                swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                            Else
                                If Side = 1 Then
                                    L1 = LW1.Para(1, CR1)
                                    LW3 = LineA.Para(1, CR1)
                                    strDesc = "G03X"
                                ElseIf Side = 2 Then
                                    L1 = LW1.Para(2, CR1)
                                    LW3 = LineA.Para(2, CR1)
                                    strDesc = "G02X"
                                End If
                                ' Both segments are shifted by the radius on the same side, and
                                ' Intsec is called on the two shifted lines. CPA held the next
                                ' point only for the side test; afterwards it is used as the
                                ' fillet centre. Perpen then gives the tangent points CPC on the
                                ' incoming segment and CPB on the outgoing one.
                                L1.Intsec(LW3, CPA, Flg, Dist1, Dist2)
                                LW1.Perpen(CPA, CPC, Dist1)
                                LineA.Perpen(CPA, CPB, Dist2)
                                ' The straight cut stops at the first tangent point, and the arc
                                ' runs from there to the second, centred on CPA.
                                swr.WriteLine("G01X" & Format(CPC.X, "0.000") & "Y" & Format(CPC.Y, "0.000"))
                                swr.WriteLine(strDesc & Format(CPB.X, "0.000") & "Y" & Format(CPB.Y, "0.000") & "I" & Format(CPA.X - CPC.X, "0.000") & "J" & Format(CPA.Y - CPC.Y, "0.000"))
                            End If
                        ElseIf Rvv(i) < 0 Then
                            ' Equal negative values on points i and i+1 make Arc3Line build one
                            ' arc from the three segments through points i-1 to i+2. This reads
                            ' point i+2, so the pair must come before the last point.
                            If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                                LW1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                                LineA = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                                LW2 = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))
                                If LW1.Arc3Line(LineA, LW2, ArcA) = True Then
                                    swr.WriteLine("G01X" & Format(ArcA.Spt.X, "0.000") & "Y" & Format(ArcA.Spt.Y, "0.000"))
                                    If ArcA.Hko = 3 Then
                                        swr.WriteLine("G03X" & Format(ArcA.Ept.X, "0.000") & "Y" & Format(ArcA.Ept.Y, "0.000") & "I" & Format(ArcA.Cpt.X - ArcA.Spt.X, "0.000") & "J" & Format(ArcA.Cpt.Y - ArcA.Spt.Y, "0.000"))
                                    Else
                                        swr.WriteLine("G02X" & Format(ArcA.Ept.X, "0.000") & "Y" & Format(ArcA.Ept.Y, "0.000") & "I" & Format(ArcA.Cpt.X - ArcA.Spt.X, "0.000") & "J" & Format(ArcA.Cpt.Y - ArcA.Spt.Y, "0.000"))
                                    End If
                                    ' This extra step skips point i+1, because the arc already
                                    ' passes through the corner it would have cut.
                                    i = i + 1
                                Else
                                    ' No arc fits the three lines, so the point is cut as a sharp corner.
                                    swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                                End If
                            Else
                                swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                            End If
                        End If
                    End If
                    i = i + 1
                Loop

                ' The exit arc is cut after the last point while compensation is still active.
                If ARCflag2 = 1 Then
                    swr.WriteLine("G03X" & Format(Arc2.Ept.X, "0.000") & "Y" & Format(Arc2.Ept.Y, "0.000") & "I" & Format(Arc2.Cpt.X - Arc2.Spt.X, "0.000") & "J" & Format(Arc2.Cpt.Y - Arc2.Spt.Y, "0.000"))
                End If

                ' G40 cancels cutter compensation on the move to the escape point.
                swr.WriteLine("G01G40X" & Format(CP2.X, "0.000") & "Y" & Format(CP2.Y, "0.000"))
                ' With ReturnHeight 1 every pass ends with a rapid lift. With ReturnHeight 0 the
                ' tool stays at cut height until the single lift after the loop.
                If ReturnHeight = 1 Then
                    swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If

                ' The 0.000001 margin keeps rounding error from adding a sliver pass. Example with
                ' TTEndZ -5 and Pitch 2: -2 gives 1 > margin, so next is -4. At -4, -1 fails, so
                ' CurZ is set to -5. At -5 the equality branch gives -7, which ends the loop.
                ' Passes: -2, -4, -5.
                If (CurZ - TTEndZ) - Pitch > 0.000001 Then
                    CurZ = CurZ - Pitch
                ElseIf CurZ = TTEndZ Then
                    CurZ = CurZ - Pitch
                Else
                    CurZ = TTEndZ
                End If
            Loop
            '***** Profile End *****

            If ReturnHeight = 0 Then
                swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            swr.WriteLine("G00X0Y0")

            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            ' The check program repeats the roughing header, changing only the title line.
            swc = New StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(EASY PROFILE CHECK)")
            If ReturnHeight = 1 Then
                swc.WriteLine("(RETURN UP TO RAPID HEIGHT)")
            Else
                swc.WriteLine("(RETURN BY SAME HEIGHT)")
            End If
            swc.WriteLine("(------------------------------------------)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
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

            '***** Profile Start *****

            CurZ = RoughH
            ' The check path always approaches by rapid, since it makes only one pass.
            swc.WriteLine("G00X" & Format(CP1.X, "0.000") & "Y" & Format(CP1.Y, "0.000"))
            If ZFchange = 0 Then
                swc.WriteLine("G00Z" & Format(CurZ + Pitch, "0.000"))
            Else
                swc.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                swc.WriteLine("G01Z" & Format(CurZ + Pitch, "0.000"))
            End If
            ' The single pass runs at RoughH itself rather than one pitch below it.
            swc.WriteLine("(--- Z " & Format(CurZ, "0.000") & " ---)")

            i = 1
            ' The point loop matches the roughing one branch for branch, but writes to swc.
            Do Until i > Num  'EndPoint NO. Loop
                If i = 1 Then
                    If ARCflag1 = 1 Then
                        swc.WriteLine("G01G41X" & Format(Arc1.Spt.X, "0.000") & "Y" & Format(Arc1.Spt.Y, "0.000") & "Z" & Format(CurZ, "0.000") & "D" & Format(DNo, "0"))
                        swc.WriteLine("G03X" & Format(Arc1.Ept.X, "0.000") & "Y" & Format(Arc1.Ept.Y, "0.000") & "I" & Format(Arc1.Cpt.X - Arc1.Spt.X, "0.000") & "J" & Format(Arc1.Cpt.Y - Arc1.Spt.Y, "0.000"))
                    Else
                        swc.WriteLine("G01G41X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000") & "Z" & Format(CurZ, "0.000") & "D" & Format(DNo, "0"))
                    End If
                Else
                    If Rvv(i) = 0 Then
                        swc.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                    ElseIf Rvv(i) > 0 Then
                        Dim CR1 As Double
                        CR1 = Rvv(i)
                        LW1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                        LineA = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                        CPA = New Pnt(Xvv(i + 1), Yvv(i + 1))
                        j = LW1.RorL(CPA)
                        If j = 0 Then
                            swc.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                        Else
                            If j = 1 Then
                                L1 = LW1.Para(1, CR1)
                                LW3 = LineA.Para(1, CR1)
                                strDesc = "G03X"
                            ElseIf j = 2 Then
                                L1 = LW1.Para(2, CR1)
                                LW3 = LineA.Para(2, CR1)
                                strDesc = "G02X"
                            End If
                            L1.Intsec(LW3, CPA, Flg, Dist1, Dist2)
                            LW1.Perpen(CPA, CPC, Dist1)
                            LineA.Perpen(CPA, CPB, Dist2)
                            swc.WriteLine("G01X" & Format(CPC.X, "0.000") & "Y" & Format(CPC.Y, "0.000"))
                            swc.WriteLine(strDesc & Format(CPB.X, "0.000") & "Y" & Format(CPB.Y, "0.000") & "I" & Format(CPA.X - CPC.X, "0.000") & "J" & Format(CPA.Y - CPC.Y, "0.000"))
                        End If
                    ElseIf Rvv(i) < 0 Then
                        If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                            LW1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                            LineA = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                            LW2 = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))
                            If LW1.Arc3Line(LineA, LW2, ArcA) = True Then
                                swc.WriteLine("G01X" & Format(ArcA.Spt.X, "0.000") & "Y" & Format(ArcA.Spt.Y, "0.000"))
                                If ArcA.Hko = 3 Then
                                    swc.WriteLine("G03X" & Format(ArcA.Ept.X, "0.000") & "Y" & Format(ArcA.Ept.Y, "0.000") & "I" & Format(ArcA.Cpt.X - ArcA.Spt.X, "0.000") & "J" & Format(ArcA.Cpt.Y - ArcA.Spt.Y, "0.000"))
                                Else
                                    swc.WriteLine("G02X" & Format(ArcA.Ept.X, "0.000") & "Y" & Format(ArcA.Ept.Y, "0.000") & "I" & Format(ArcA.Cpt.X - ArcA.Spt.X, "0.000") & "J" & Format(ArcA.Cpt.Y - ArcA.Spt.Y, "0.000"))
                                End If
                                i = i + 1
                            Else
                                ' No arc fits the three lines, so the point is cut as a sharp corner.
                                swc.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                            End If
                        Else
                            swc.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                        End If
                    End If
                End If
                i = i + 1
            Loop

            If ARCflag2 = 1 Then
                swc.WriteLine("G03X" & Format(Arc2.Ept.X, "0.000") & "Y" & Format(Arc2.Ept.Y, "0.000") & "I" & Format(Arc2.Cpt.X - Arc2.Spt.X, "0.000") & "J" & Format(Arc2.Cpt.Y - Arc2.Spt.Y, "0.000"))
            End If

            swc.WriteLine("G01G40X" & Format(CP2.X, "0.000") & "Y" & Format(CP2.Y, "0.000"))
            ' In same-height mode the tool feeds back to the approach point at cut height before
            ' the final lift. In rapid-return mode it lifts straight from the escape point.
            If ReturnHeight = 0 Then
                swc.WriteLine("G01X" & Format(CP1.X, "0.000") & "Y" & Format(CP1.Y, "0.000"))
            End If
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swc.WriteLine("G00X0Y0")
            '***** Profile End *****

            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            ' The completion message appears only after both files have been written and closed.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any exception in the geometry or in writing is reported by its message only.
            ' Whatever was written before the failure stays on disk.
            MsgBox(ex.Message)
            ' A program file left open by the error is closed, so it can be written again.
            If swr IsNot Nothing Then swr.Close()
            If swc IsNot Nothing Then swc.Close()
            Exit Sub
        End Try
    End Sub

#End Region

#Region "Select Click"

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder already in txtDir. Only OK changes it.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

#End Region

#Region "Form Control"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each setting occupies a fixed line with no key, so its position is the only way to identify
    ''' it. Inserting or removing a line shifts every later value.
    ''' </summary>
    Private Sub FormProfileR_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim strFILE As String = Curdr & "\EasyProfile.ini"
            Dim sw As New StreamWriter(strFILE)

            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtD.Text)
            sw.WriteLine(txtPitch.Text)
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
            ' Each radio-button choice is stored as 1 when checked and 0 otherwise, in the fixed
            ' order below.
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

            ' The grid rows go to a second file, one row per line.
            Dim sw2 As New System.IO.StreamWriter(Curdr & "\EasyProfileData.ini")

            ' Num2 is set to the full row count of the grid, and every row is visited.
            Num2 = DataGridView1.RowCount

            Dim H As Integer
            For H = 0 To Num2 - 1
                txtNo = CStr(DataGridView1.Item(0, H).Value)
                txtXV = CStr(DataGridView1.Item(1, H).Value)
                txtYV = CStr(DataGridView1.Item(2, H).Value)
                txtCorner = CStr(DataGridView1.Item(3, H).Value)
                txtBX = CStr(DataGridView1.Item(4, H).Value)
                txtBY = CStr(DataGridView1.Item(5, H).Value)
                txtAng = CStr(DataGridView1.Item(6, H).Value)
                txtBXV = CStr(DataGridView1.Item(7, H).Value)
                txtBYV = CStr(DataGridView1.Item(8, H).Value)
                txtAng2 = CStr(DataGridView1.Item(9, H).Value)
                txtTYPE = CStr(DataGridView1.Item(10, H).Value)
                ' A row whose X, Y, BX, BY and Ang cells are all empty is not saved. Every row
                ' after it is.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                    Continue For
                Else
                    ' The eleven cells are joined with "|" in column order 0 to 10.
                    sw2.WriteLine(txtNo + "|" + txtXV + "|" + txtYV + "|" + txtCorner + "|" + txtBX + "|" + txtBY + "|" + txtAng + "|" + txtBXV + "|" + txtBYV + "|" + txtAng2 + "|" + txtTYPE)
                End If
            Next H

            sw2.Close()

        Catch ex As Exception
            If English Then
                ' One message covers a failure in either file. The form still closes, because
                ' e.Cancel is never set.
                MsgBox(Curdr & "EasyProfile.ini or EasyProfileData.ini file is can't Write." & vbCrLf & ex.Message, 0, "Error!")
            Else
                MsgBox(Curdr & "EasyProfile.ini または、EasyProfileData.iniファイルが書き込めません。" & vbCrLf & ex.Message, 0, "エラー！")
            End If
        End Try
    End Sub

#End Region

End Class
