' Turns the contour held in Xvv, Yvv and Rvv into two G-code programs. The finishing program at
' FilePath cuts the contour kaisu times at height FinishH. The check program at FilePath3 traces
' it once at ZDepth. Both share one approach point, optional entry and exit arcs, left cutter
' compensation and corner handling, all computed before either file is written. On closing, the
' form saves its fields and option buttons to EasyProfile2.ini and the grid rows to
' EasyProfileData.ini under Curdr.
Imports System.IO
Partial Public Class FormProfileF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The approach and exit geometry is computed first. The finishing file is then written
    ''' completely and closed before the check file is opened. Any exception goes to the Catch
    ''' below, which reports it and closes whichever writer is set.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim Ln1, Ln2, Ln4 As Line

        Dim Sln As New Line
        Dim Spt, Ept, PP1 As Pnt

        Dim Arc1, Arc3 As New Arc
        Dim Dirs As String = ""
        Dim ln3 As New Line
        Dim Pc As New Pnt
        Dim Pb As New Pnt
        Dim ln1cE As Line
        Dim Sarc1 As New Arc
        Dim i As Integer
        Dim BLR, Flg As Integer
        Dim ii As Integer
        Dim DR, CurZ As Double

        Dim Dis1, Dis2 As Double

        Try
            ' When analysis(1) reports False, nothing is asked and no file is created.
            If analysis(1) = False Then Return
            ' One prompt covers both outputs: if either file exists, Cancel leaves both untouched
            ' and OK lets both be overwritten.
            If System.IO.File.Exists(FilePath) Or System.IO.File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            ' swr is not declared in this handler and is also closed by the Catch block if writing
            ' fails part way.
            swr = New IO.StreamWriter(FilePath)
            ' The % lines bracket the program, and the parenthesised lines are G-code comments
            ' carrying the job settings.
            swr.WriteLine("%")
            swr.WriteLine("(EASY PROFILE FINISH)")
            If ReturnHeight = 1 Then
                swr.WriteLine("(RETURN UP TO RAPID HEIGHT)")
            Else
                swr.WriteLine("(RETURN BY SAME HEIGHT)")
            End If
            swr.WriteLine("(------------------------------------------)")
            ' Header values use two decimals, while every coordinate in a move uses three.
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(Z VALUE " & Format(FinishH, "0.00") & "  " & Format(kaisu, "0") & " TIMES )")
            ' With G92 set to 1, the current position is declared as X0 Y0 at RapidZ; otherwise
            ' the tool is moved there in absolute mode.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            ' Spindle speed and feed rate are written as whole numbers before M03 starts the
            ' spindle.
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            'Auto Append Section
            Ln1 = New Line(Xvv(1), Yvv(1), Xvv(2), Yvv(2))
            ' Ln1 is the first contour segment. With APflag 1 the approach start Spt is the SP of
            ' the line Para(1, APLeng) derives from it; otherwise Spt is the typed point APX, APY.
            If APflag = 1 Then
                Sln = Ln1.Para(1, APLeng)
                Spt = Sln.SP
            Else
                Spt = New Pnt(APX, APY)
            End If

            ' The entry arc has radius APR and its centre at the SP of Para(1, APR), and it ends
            ' on the first contour point; Hko 3 is the value that selects G03 for Sarc1 below,
            ' matching the G03 this arc is always written with.
            If ARCflag1 = 1 Then
                Sln = Ln1.Para(1, APR)
                Arc1.Cpt = Sln.SP
                Arc1.R = APR
                Arc1.Hko = 3
                Arc1.Ept = Ln1.SP
                ' The start point comes from Cpt.Rot applied to the end point with -45, and the
                ' exit arc below uses +45 from its start, so the two arcs are built alike with
                ' opposite sign.
                Arc1.Spt = Arc1.Cpt.Rot(Arc1.Ept, -45)
            End If

            ' Ln2 is the last segment, from row Num-1 to row Num. With ESflag 1 the exit point Ept
            ' is the EP of Para(1, ESLeng); otherwise it is the typed ESX, ESY.
            Ln2 = New Line(Xvv(Num - 1), Yvv(Num - 1), Xvv(Num), Yvv(Num))
            If ESflag = 1 Then
                Sln = Ln2.Para(1, ESLeng)
                Ept = Sln.EP
            Else
                Ept = New Pnt(ESX, ESY)
            End If
            ' The exit arc starts on the last contour point, with radius ESR and centre at the EP
            ' of Para(1, ESR). It is written after the last row, before compensation is cancelled.
            If ARCflag2 = 1 Then
                Sln = Ln2.Para(1, ESR)
                Arc3.Cpt = Sln.EP
                Arc3.R = ESR
                Arc3.Hko = 3
                Arc3.Spt = Ln2.EP
                Arc3.Ept = Arc3.Cpt.Rot(Arc3.Spt, 45)
            End If

            '-----------------------------------------------------------------------
            '            Top layer
            '-----------------------------------------------------------------------
            CurZ = FinishH

            ' CurZ is set once to FinishH and never changed inside this loop, so each of the kaisu
            ' passes retraces the contour at the same height; a kaisu of 0 or less writes no pass.
            For ii = 1 To kaisu

                swr.WriteLine("(----- " & Format(ii, "0") & " TIMES -----)")

                ' On the first pass, and on every pass when ReturnHeight is 1, the tool is at
                ' RapidZ, so it rapids to Spt and descends. A non-zero ZFchange feeds the last
                ' part of the descent: CurZ -2 and ZFchange 1 give G00Z-1.000 then G01Z-2.000.
                If ii = 1 Or ReturnHeight = 1 Then
                    swr.WriteLine("G00X" & Format(Spt.X, "0.000") & "Y" & Format(Spt.Y, "0.000"))
                    If ZFchange = 0 Then
                        swr.WriteLine("G00Z" & Format(CurZ, "0.000"))
                    Else
                        swr.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                        swr.WriteLine("G01Z" & Format(CurZ, "0.000"))
                    End If
                Else
                    ' Later passes with ReturnHeight 0 stay at cutting height, so the tool feeds
                    ' from the previous exit point back to Spt.
                    swr.WriteLine("G01X" & Format(Spt.X, "0.000") & "Y" & Format(Spt.Y, "0.000"))
                End If
                '  Check Arc Inside Outside 

                For i = 1 To Num

                    ' Row 1 switches on left compensation (G41) with offset register DNo, either
                    ' at the entry arc's start or directly at the first point; Rvv(1) is not
                    ' consulted.
                    If i = 1 Then
                        '  Left Outside Start
                        If ARCflag1 = 1 Then
                            swr.WriteLine("G01G41X" & Format(Arc1.Spt.X, "0.000") & "Y" & Format(Arc1.Spt.Y, "0.000") & "D" & Format(DNo, "0"))
                            swr.WriteLine("G03X" & Format(Arc1.Ept.X, "0.000") & "Y" & Format(Arc1.Ept.Y, "0.000") & _
                                        "I" & Format(Arc1.Cpt.X - Arc1.Spt.X, "0.000") & "J" & Format(Arc1.Cpt.Y - Arc1.Spt.Y, "0.000"))
                        Else
                            swr.WriteLine("G01G41X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000") & "D" & Format(DNo, "0"))
                        End If

                    Else

                        ' Rvv(i) chooses the corner at row i: 0 is a sharp corner, a positive
                        ' value a fillet of that radius, and a negative value a three-segment arc.
                        If Rvv(i) = 0 Then
                            swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))

                        ElseIf Rvv(i) > 0 Then

                            ' The fillet joins the incoming segment (row i-1 to i) and the
                            ' outgoing one (row i to i+1), and RorL on the next point picks the
                            ' side.
                            DR = Rvv(i)
                            Ln1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                            ' A positive radius reads row i + 1, so a radius on the last row
                            ' (i = Num) reads past the contour.
                            Ln4 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                            PP1 = New Pnt(Xvv(i + 1), Yvv(i + 1))
                            BLR = Ln1.RorL(PP1)

                            ' A RorL result of 0 leaves the corner sharp. A result of 1 builds the
                            ' fillet from the side-1 parallels and cuts it with G03; a result of 2
                            ' uses the side-2 parallels and G02.
                            If BLR = 0 Then
                                swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                                Continue For
                            ElseIf BLR = 1 Then
                                Sln = Ln1.Para(1, DR)
                                ln3 = Ln4.Para(1, DR)
                                Dirs = "G03X"
                            ElseIf BLR = 2 Then
                                Sln = Ln1.Para(2, DR)
                                ln3 = Ln4.Para(2, DR)
                                Dirs = "G02X"
                            End If

                            ' Intsec is given the two parallel lines and PP1, and PP1 is then used
                            ' as the fillet centre. Perpen with PP1 yields Pc on the incoming
                            ' segment and Pb on the outgoing one.
                            Call Sln.Intsec(ln3, PP1, Flg, Dis1, Dis2)
                            Call Ln1.Perpen(PP1, Pc, Dis1)
                            Call Ln4.Perpen(PP1, Pb, Dis2)

                            swr.WriteLine("G01X" & Format(Pc.X, "0.000") & "Y" & Format(Pc.Y, "0.000"))
                            swr.WriteLine(Dirs & Format(Pb.X, "0.000") & "Y" & Format(Pb.Y, "0.000") & _
                                        "I" & Format(PP1.X - Pc.X, "0.000") & "J" & Format(PP1.Y - Pc.Y, "0.000"))

                        ElseIf Rvv(i) < 0 Then
                            ' A negative value counts only when the next row holds the same value.
                            ' That pair becomes one arc through three segments, which reads rows
                            ' up to i + 2, so the pair must come before the last row.
                            If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                                Ln1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                                Ln4 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                                ln1cE = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))

                                ' Arc3Line fits Sarc1 to the incoming segment, the segment between
                                ' the paired rows and the following segment; Hko 3 writes G03 and
                                ' any other value writes G02.
                                If Ln1.Arc3Line(Ln4, ln1cE, Sarc1) Then
                                    ' The tool feeds to the arc start and then arcs to its end, so
                                    ' rows i and i+1 are both replaced by this one arc.
                                    swr.WriteLine("G01X" & Format(Sarc1.Spt.X, "0.000") & "Y" & Format(Sarc1.Spt.Y, "0.000"))
                                    If Sarc1.Hko = 3 Then
                                        swr.WriteLine("G03X" & Format(Sarc1.Ept.X, "0.000") & "Y" & Format(Sarc1.Ept.Y, "0.000") & _
                                               "I" & Format(Sarc1.Cpt.X - Sarc1.Spt.X, "0.000") & "J" & Format(Sarc1.Cpt.Y - Sarc1.Spt.Y, "0.000"))
                                    Else
                                        swr.WriteLine("G02X" & Format(Sarc1.Ept.X, "0.000") & "Y" & Format(Sarc1.Ept.Y, "0.000") & _
                                               "I" & Format(Sarc1.Cpt.X - Sarc1.Spt.X, "0.000") & "J" & Format(Sarc1.Cpt.Y - Sarc1.Spt.Y, "0.000"))
                                    End If
                                    ' Raising the loop counter makes Next skip row i+1, which the
                                    ' arc already covered: with rows 3 and 4 both -5, the loop
                                    ' resumes at row 5.
                                    i = i + 1
                                Else
                                    ' No arc fits the three lines, so the point is cut as a sharp corner.
                                    swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                                End If
                            Else
                                ' A lone negative value, or a pair reaching the last row, is cut
                                ' as a sharp corner.
                                swr.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                            End If
                        End If
                    End If

                Next
                '   End of Top layer  

                If ARCflag2 = 1 Then
                    ' The exit arc follows the last row while G41 is still active.
                    swr.WriteLine("G03X" & Format(Arc3.Ept.X, "0.000") & "Y" & Format(Arc3.Ept.Y, "0.000") & _
                                "I" & Format(Arc3.Cpt.X - Arc3.Spt.X, "0.000") & "J" & Format(Arc3.Cpt.Y - Arc3.Spt.Y, "0.000"))
                End If

                ' G40 cancels compensation on the straight move to Ept.
                swr.WriteLine("G01G40X" & Format(Ept.X, "0.000") & "Y" & Format(Ept.Y, "0.000"))
                ' With ReturnHeight 1 every pass ends with a retract; with 0 the tool stays down
                ' between passes and retracts once after the loop.
                If ReturnHeight = 1 Then
                    swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next

            If ReturnHeight = 0 Then
                swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' The program ends back at X0 Y0, stops the spindle with M05 and ends with M02.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            ' Closing here flushes the finishing program to disk before the check file is started.
            swr.Close()

            ' The check program reuses the Spt, Ept, entry and exit arcs computed above, and notes
            ' ZDepth in its header.
            swc = New IO.StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(EASY PROFILE FINISH CHECK)")
            If ReturnHeight = 1 Then
                swc.WriteLine("(RETURN UP TO RAPID HEIGHT)")
            Else
                swc.WriteLine("(RETURN BY SAME HEIGHT)")
            End If
            swc.WriteLine("(------------------------------------------)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(Z VALUE " & Format(FinishH, "0.00") & "  " & Format(kaisu, "0") & " TIMES  CHECK Z VALUE " & Format(ZDepth, "0.00") & ")")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            ' The check program always starts with a rapid to Spt and the same descent to CurZ as
            ' the first finishing pass.
            swc.WriteLine("G00X" & Format(Spt.X, "0.000") & "Y" & Format(Spt.Y, "0.000"))
            If ZFchange = 0 Then
                swc.WriteLine("G00Z" & Format(CurZ, "0.000"))
            Else
                swc.WriteLine("G00Z" & Format(CurZ + ZFchange, "0.000"))
                swc.WriteLine("G01Z" & Format(CurZ, "0.000"))
            End If

            ' A rapid move then takes the tool from CurZ to ZDepth, so the contour is traced at
            ' ZDepth rather than FinishH.
            swc.WriteLine("G00Z" & Format(ZDepth, "0.000"))

            '  Check Arc Inside Outside 

            For i = 1 To Num

                ' The contour block follows the finishing pass row for row, with the same corner
                ' rules.
                If i = 1 Then
                    '  Left Outside Start
                    If ARCflag1 = 1 Then
                        swc.WriteLine("G01G41X" & Format(Arc1.Spt.X, "0.000") & "Y" & Format(Arc1.Spt.Y, "0.000") & "D" & Format(DNo, "0"))
                        swc.WriteLine("G03X" & Format(Arc1.Ept.X, "0.000") & "Y" & Format(Arc1.Ept.Y, "0.000") & _
                                    "I" & Format(Arc1.Cpt.X - Arc1.Spt.X, "0.000") & "J" & Format(Arc1.Cpt.Y - Arc1.Spt.Y, "0.000"))
                    Else
                        swc.WriteLine("G01G41X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000") & "D" & Format(DNo, "0"))
                    End If

                Else

                    If Rvv(i) = 0 Then
                        swc.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))

                    ElseIf Rvv(i) > 0 Then

                        DR = Rvv(i)
                        Ln1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                        Ln4 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                        PP1 = New Pnt(Xvv(i + 1), Yvv(i + 1))
                        BLR = Ln1.RorL(PP1)

                        If BLR = 0 Then
                            swc.WriteLine("G01X" & Format(Xvv(i), "0.000") & "Y" & Format(Yvv(i), "0.000"))
                            Continue For
                        ElseIf BLR = 1 Then
                            Sln = Ln1.Para(1, DR)
                            ln3 = Ln4.Para(1, DR)
                            Dirs = "G03X"
                        ElseIf BLR = 2 Then
                            Sln = Ln1.Para(2, DR)
                            ln3 = Ln4.Para(2, DR)
                            Dirs = "G02X"
                        End If

                        Call Sln.Intsec(ln3, PP1, Flg, Dis1, Dis2)
                        Call Ln1.Perpen(PP1, Pc, Dis1)
                        Call Ln4.Perpen(PP1, Pb, Dis2)

                        swc.WriteLine("G01X" & Format(Pc.X, "0.000") & "Y" & Format(Pc.Y, "0.000"))
                        swc.WriteLine(Dirs & Format(Pb.X, "0.000") & "Y" & Format(Pb.Y, "0.000") & _
                                    "I" & Format(PP1.X - Pc.X, "0.000") & "J" & Format(PP1.Y - Pc.Y, "0.000"))

                    ElseIf Rvv(i) < 0 Then
                        If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                            Ln1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                            Ln4 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                            ln1cE = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))

                            If Ln1.Arc3Line(Ln4, ln1cE, Sarc1) Then
                                swc.WriteLine("G01X" & Format(Sarc1.Spt.X, "0.000") & "Y" & Format(Sarc1.Spt.Y, "0.000"))
                                If Sarc1.Hko = 3 Then
                                    swc.WriteLine("G03X" & Format(Sarc1.Ept.X, "0.000") & "Y" & Format(Sarc1.Ept.Y, "0.000") & _
                                           "I" & Format(Sarc1.Cpt.X - Sarc1.Spt.X, "0.000") & "J" & Format(Sarc1.Cpt.Y - Sarc1.Spt.Y, "0.000"))
                                Else
                                    swc.WriteLine("G02X" & Format(Sarc1.Ept.X, "0.000") & "Y" & Format(Sarc1.Ept.Y, "0.000") & _
                                           "I" & Format(Sarc1.Cpt.X - Sarc1.Spt.X, "0.000") & "J" & Format(Sarc1.Cpt.Y - Sarc1.Spt.Y, "0.000"))
                                End If
                                ' Skips row i+1, which the arc already covered.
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

            Next
            '   End of Top layer  

            If ARCflag2 = 1 Then
                swc.WriteLine("G03X" & Format(Arc3.Ept.X, "0.000") & "Y" & Format(Arc3.Ept.Y, "0.000") & _
                            "I" & Format(Arc3.Cpt.X - Arc3.Spt.X, "0.000") & "J" & Format(Arc3.Cpt.Y - Arc3.Spt.Y, "0.000"))
            End If

            ' Unlike the finishing program, the check program always retracts to RapidZ after its
            ' single pass.
            swc.WriteLine("G01G40X" & Format(Ept.X, "0.000") & "Y" & Format(Ept.Y, "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            ' The confirmation appears only when both files were written without an exception.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            ' A program file left open by the error is closed, so it can be written again.
            If swr IsNot Nothing Then swr.Close()
            If swc IsNot Nothing Then swc.Close()

        End Try
    End Sub
    ''' <summary>
    ''' The folder dialog opens at the folder typed in txtDir, and the box changes only when the
    ''' user confirms with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If (FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, so Cancel also saves the settings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Settings are saved every time the form closes; a write failure is reported, but the close
    ''' still goes ahead.
    ''' </summary>
    Private Sub FormProfileF_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim iNum As Integer
        Try
            ' This swr is a local writer that hides the swr used by btnExe_Click.
            Dim swr As New System.IO.StreamWriter(Curdr & "\EasyProfile2.ini")
            ' One value is written per line in a fixed order, twenty text boxes and then six
            ' option flags, so each value's line position is its meaning in the file.
            swr.WriteLine(txtDia.Text)
            swr.WriteLine(txtD.Text)
            swr.WriteLine(txtKaisu.Text)
            swr.WriteLine(txtFeed.Text)
            swr.WriteLine(txtSpeed.Text)
            swr.WriteLine(txtZrapid.Text)
            swr.WriteLine(txtZFchange.Text)
            swr.WriteLine(txtHeight.Text)
            swr.WriteLine(txtDepth.Text)
            swr.WriteLine(txtLeng1.Text)
            swr.WriteLine(txtX1.Text)
            swr.WriteLine(txtY1.Text)
            swr.WriteLine(txtR1.Text)
            swr.WriteLine(txtLeng2.Text)
            swr.WriteLine(txtX2.Text)
            swr.WriteLine(txtY2.Text)
            swr.WriteLine(txtR2.Text)
            swr.WriteLine(txtDir.Text)
            swr.WriteLine(txtFile.Text)
            swr.WriteLine(txtFile3.Text)
            ' Each option button is stored as 1 when checked and 0 otherwise, in the order
            ' RdoBtnYes, rbnRapid, rbnAuto1, rbnArc1, rbnAuto2, rbnArc2.
            If RdoBtnYes.Checked = True Then
                swr.WriteLine("1")
            Else
                swr.WriteLine("0")
            End If

            If rbnRapid.Checked = True Then
                swr.WriteLine("1")
            Else
                swr.WriteLine("0")
            End If

            If rbnAuto1.Checked = True Then
                swr.WriteLine("1")
            Else
                swr.WriteLine("0")
            End If

            If rbnArc1.Checked = True Then
                swr.WriteLine("1")
            Else
                swr.WriteLine("0")
            End If

            If rbnAuto2.Checked = True Then
                swr.WriteLine("1")
            Else
                swr.WriteLine("0")
            End If

            If rbnArc2.Checked = True Then
                swr.WriteLine("1")
            Else
                swr.WriteLine("0")
            End If
            swr.Close()

            '  Data Grid Save
            Dim swr2 As New System.IO.StreamWriter(Curdr & "\EasyProfileData.ini")
            ' RowCount can include the empty new-row line. The empty-row test below skips it.
            Num2 = DataGridView1.RowCount
            For iNum = 0 To Num2 - 1
                ' Each of the eleven columns is read as text; an empty cell compares equal to ""
                ' with VB's = on strings.
                txtNo = CStr(DataGridView1(0, iNum).Value)
                txtXV = CStr(DataGridView1(1, iNum).Value)
                txtYV = CStr(DataGridView1(2, iNum).Value)
                txtCorner = CStr(DataGridView1(3, iNum).Value)
                txtBX = CStr(DataGridView1(4, iNum).Value)
                txtBY = CStr(DataGridView1(5, iNum).Value)
                txtAng = CStr(DataGridView1(6, iNum).Value)
                txtBXV = CStr(DataGridView1(7, iNum).Value)
                txtBYV = CStr(DataGridView1(8, iNum).Value)
                txtAng2 = CStr(DataGridView1(9, iNum).Value)
                txtTYPE = CStr(DataGridView1(10, iNum).Value)

                ' A row where X, Y, BX, BY and Ang are all empty is not saved. Rows after such a
                ' row are.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Continue For
                ' The eleven fields are joined with | in column order, one grid row per line, and
                ' the first column is written as stored.
                swr2.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & _
                               "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
            Next
            swr2.Close()

        Catch exp As Exception
            ' The message names both files because either writer may have failed.
            If English Then
                MsgBox(Curdr & "EasyProfile2.ini or EasyProfileData.ini file is can't Write." & vbCrLf & exp.Message, , "Error!")
            Else
                MsgBox(Curdr & "EasyProfile2.ini または、EasyProfileData.iniファイルが書き込めません。" & vbCrLf & exp.Message, , "エラー！")
            End If

        End Try

    End Sub

End Class
