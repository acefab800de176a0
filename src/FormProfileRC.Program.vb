Imports System.IO

Partial Public Class FormProfileRC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the multi-pass roughing program to FilePath, then the single-pass check program to
    ''' FilePath3, tracing the same tool-centre path. Contour arrays are 1-based from 1 to Num, and
    ''' Rvv(i) gives the corner type at vertex i.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim L As New Line
        Dim L1 As New Line
        Dim L2 As New Line
        Dim L3 As Line
        Dim L17 As New Line
        Dim L18 As New Line
        Dim pt As New Pnt
        Dim pt1 As New Pnt
        Dim pt2 As Pnt
        Dim pt14 As Pnt
        Dim pt15 As New Pnt
        Dim pt16 As New Pnt
        Dim A9 As New Arc
        Dim A10 As New Arc
        Dim A11 As New Arc

        Dim i, h, Side As Integer, Z As Double, N, O As Double, P, Q As Double
        Dim R As Double
        Dim AA As String = ""
        Try

            ' Nothing is written when analysis(1) returns False.
            If Not analysis(1) Then Exit Sub

            ' One prompt covers both files. Cancel stops before either is written, even if only
            ' one exists.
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
            swr = New StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(EASY PROFILE ROUGHING -TOOL CENTER)")
            If ReturnHeight = 1 Then
                swr.WriteLine("(RETURN UP TO RAPID HEIGHT)")
            Else
                swr.WriteLine("(RETURN BY SAME HEIGHT)")
            End If
            swr.WriteLine("(------------------------------------------)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(START Z " & Format(RoughH, "0.00") & " DEPTH " & Format(ZDepth, "0.00") & " PITCH " & Format(Pitch, "0.00") & ")")
            ' G92 makes the current position X0 Y0 at RapidZ. Otherwise the tool moves to rapid
            ' height first, then to the origin.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            ' The tool centre runs at the tool radius plus the stock left on, measured from the
            ' contour. Every offset below uses side 1 at this distance.
            R = CutR + Nokoshi
            L1 = New Line(Xvv(1), Yvv(1), Xvv(2), Yvv(2))      '0-1 mase seigen lineNo1
            L17 = L1.Para(1, R)
            ' With APflag 1, the approach point extends the first segment back by APLeng.
            ' Otherwise it is the absolute APX, APY.
            If APflag = 1 Then
                L = L1.Para(1, APLeng)
                pt = L.SP
            Else
                pt = New Pnt(APX, APY)
            End If
            If ARCflag1 = 1 Then
                ' The lead-in arc centre lies APR from the first segment. Its radius APR - R makes
                ' the arc end on the start of the tool-centre line, and it starts 45 degrees back
                ' from there.
                L = L1.Para(1, APR)   '0-1 mase no owari kara R no point wo motomete
                A9.Cpt = L.SP
                A9.R = APR - R
                A9.Hko = 3
                A9.Ept = L17.SP    'Line Vart start point
                A9.Spt = A9.Cpt.Rot(A9.Ept, -45.0#)   'Vart arc start point
            Else
                A9.Ept = L17.SP
            End If
            L1 = New Line(Xvv(Num - 1), Yvv(Num - 1), Xvv(Num), Yvv(Num))      'End-(end-1) mase seigen lineNo2
            L18 = L1.Para(1, R)
            pt1 = L18.EP
            ' With ESflag 1, the exit point extends the last segment by ESLeng. Otherwise it is
            ' the absolute ESX, ESY.
            If ESflag = 1 Then
                L = L1.Para(1, ESLeng)
                pt2 = L.EP
            Else
                pt2 = New Pnt(ESX, ESY)
            End If
            If ARCflag2 = 1 Then
                ' The lead-out mirrors the lead-in. It starts at the end of the last tool-centre
                ' line and turns 45 degrees forward.
                L = L1.Para(1, ESR)
                A10.Cpt = L.EP
                A10.R = ESR - R
                A10.Hko = 3
                A10.Spt = L18.EP  'Line Vart end point
                A10.Ept = A10.Cpt.Rot(A10.Spt, 45.0#)   'Vart arc end point
            Else
                A10.Spt = L18.EP
            End If

            Dim F As Double
            F = RoughH - ZDepth
            O = Math.Max(RoughH - Pitch, F)
            Do While (O >= F)
                ' Only the first pass, or every pass when ReturnHeight is 1, starts with a rapid
                ' to the approach point. Otherwise the tool is still at the last depth and feeds
                ' back to it.
                If O = Math.Max(RoughH - Pitch, F) Or ReturnHeight = 1 Then
                    swr.WriteLine("G00X" & Format(pt.X, "0.000") & "Y" & Format(pt.Y, "0.000"))
                    ' The tool descends to the previous level, O + Pitch. When ZFchange is set it
                    ' rapids only to O + ZFchange and feeds the rest of the way.
                    If ZFchange = 0 Then
                        swr.WriteLine("G00Z" & Format(O + Pitch, "0.000"))
                    Else
                        swr.WriteLine("G00Z" & Format(O + ZFchange, "0.000"))
                        swr.WriteLine("G01Z" & Format(O + Pitch, "0.000"))
                    End If
                Else
                    swr.WriteLine("G01X" & Format(pt.X, "0.000") & "Y" & Format(pt.Y, "0.000"))
                End If
                swr.WriteLine("(--- Z " & Format(O, "0.000") & " ---)")
                i = 1
                Do While i <= Num
                    If i = 1 Then
                        If ARCflag1 = 1 Then
                            ' This first cutting move carries Z, so the descent to depth O happens
                            ' during the move to the lead-in start.
                            swr.WriteLine("G01X" & Format(A9.Spt.X, "0.000") & "Y" & Format(A9.Spt.Y, "0.000") & "Z" & Format(O, "0.000"))
                            swr.WriteLine("G03X" & Format(A9.Ept.X, "0.000") & "Y" & Format(A9.Ept.Y, "0.000") & "I" & Format(A9.Cpt.X - A9.Spt.X, "0.000") & "J" & Format(A9.Cpt.Y - A9.Spt.Y, "0.000"))
                        Else
                            swr.WriteLine("G01X" & Format(A9.Ept.X, "0.000") & "Y" & Format(A9.Ept.Y, "0.000") & "Z" & Format(O, "0.000"))
                        End If
                    ElseIf i = Num Then
                        ' pt1 is the end of the last offset line, set by the previous vertex.
                        swr.WriteLine("G01X" & Format(pt1.X, "0.000") & "Y" & Format(pt1.Y, "0.000"))
                    Else
                        L1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                        L2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                        L17 = L1.Para(1, R)
                        L18 = L2.Para(1, R)
                        If Rvv(i) = 0 Then
                            pt14 = L17.EP
                            L17.Intsec(L18, pt14, h, P, Q)
                            swr.WriteLine("G01X" & Format(pt14.X, "0.000") & "Y" & Format(pt14.Y, "0.000"))
                        ElseIf Rvv(i) > 0 Then
                            Z = Rvv(i)
                            pt14 = New Pnt(Xvv(i + 1), Yvv(i + 1))
                            ' RorL gives the side of the next vertex against L1, so the turn
                            ' direction picks the offset side and G03 or G02. A result of 0 means
                            ' no turn, so the path is a straight move to the end of the offset
                            ' line.
                            Side = L1.RorL(pt14)
                            If Side = 0 Then
                                swr.WriteLine("G01X" & Format(L17.EP.X, "0.000") & "Y" & Format(L17.EP.Y, "0.000"))
                            Else
                                If Side = 1 Then
                                    L = L1.Para(1, Z)
                                    L2 = L2.Para(1, Z)
                                    AA = "G03X"
                                ElseIf Side = 2 Then
                                    L = L1.Para(2, Z)
                                    L2 = L2.Para(2, Z)
                                    AA = "G02X"
                                End If
                                ' The lines offset by the fillet radius Z cross at the fillet
                                ' centre. Projecting that centre onto the tool-centre lines L17
                                ' and L18 gives the arc's entry and exit points.
                                L.Intsec(L2, pt14, h, P, Q)
                                L17.Perpen(pt14, pt15, P)
                                L18.Perpen(pt14, pt16, Q)
                                N = pt15.Leng(pt16)
                                swr.WriteLine("G01X" & Format(pt15.X, "0.000") & "Y" & Format(pt15.Y, "0.000"))
                                ' Arcs shorter than the 0.001 output resolution are dropped,
                                ' because their start and end would print as the same point.
                                If N > 0.001 Then
                                    swr.WriteLine(AA & Format(pt16.X, "0.000") & "Y" & Format(pt16.Y, "0.000") & "I" & Format(pt14.X - pt15.X, "0.000") & "J" & Format(pt14.Y - pt15.Y, "0.000"))
                                End If
                            End If
                        ElseIf Rvv(i) < 0 Then
                            If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                                L3 = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))
                                L18 = L3.Para(1, R)
                                ' Two neighbouring vertices with the same negative Rvv mark one
                                ' arc tangent to three lines, L1, L2 and L3. L18 is moved to the
                                ' offset of L3, so the exit point and pt1 lie on the line after
                                ' the arc.
                                If L1.Arc3Line(L2, L3, A11) Then
                                    L17.Perpen(A11.Cpt, pt15, P)
                                    L18.Perpen(A11.Cpt, pt16, Q)
                                    N = pt15.Leng(pt16)
                                    swr.WriteLine("G01X" & Format(pt15.X, "0.000") & "Y" & Format(pt15.Y, "0.000"))
                                    If N > 0.001 Then
                                        If A11.Hko = 3 Then
                                            swr.WriteLine("G03X" & Format(pt16.X, "0.000") & "Y" & Format(pt16.Y, "0.000") & "I" & Format(A11.Cpt.X - pt15.X, "0.000") & "J" & Format(A11.Cpt.Y - pt15.Y, "0.000"))
                                        Else
                                            swr.WriteLine("G02X" & Format(pt16.X, "0.000") & "Y" & Format(pt16.Y, "0.000") & "I" & Format(A11.Cpt.X - pt15.X, "0.000") & "J" & Format(A11.Cpt.Y - pt15.Y, "0.000"))
                                        End If
                                    End If
                                    ' Vertex i+1 is skipped because the three-line arc already
                                    ' covers it.
                                    i += 1
                                Else
                                    ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                    L18 = L2.Para(1, R)
                                    pt14 = L17.EP
                                    L17.Intsec(L18, pt14, h, P, Q)
                                    swr.WriteLine("G01X" & Format(pt14.X, "0.000") & "Y" & Format(pt14.Y, "0.000"))
                                End If
                            Else
                                ' A negative Rvv with no matching neighbour is cut as a sharp
                                ' corner.
                                pt14 = L17.EP
                                L17.Intsec(L18, pt14, h, P, Q)
                                swr.WriteLine("G01X" & Format(pt14.X, "0.000") & "Y" & Format(pt14.Y, "0.000"))
                            End If
                        End If
                        ' This is kept for the i = Num step, which finishes on this point.
                        pt1 = L18.EP
                    End If
                    i += 1
                Loop
                If ARCflag2 = 1 Then swr.WriteLine("G03X" & Format(A10.Ept.X, "0.000") & "Y" & Format(A10.Ept.Y, "0.000") & "I" & Format(A10.Cpt.X - A10.Spt.X, "0.000") & "J" & Format(A10.Cpt.Y - A10.Spt.Y, "0.000"))
                swr.WriteLine("G01X" & Format(pt2.X, "0.000") & "Y" & Format(pt2.Y, "0.000"))
                If ReturnHeight = 1 Then swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                ' Steps one Pitch while more than a Pitch remains, clamps the last pass to F, then
                ' steps past F to end the loop. Example: RoughH 10, ZDepth 5, Pitch 2 gives passes
                ' at 8, 6 and 5.
                If O - F - Pitch > 0.000001 Then
                    O -= Pitch
                ElseIf O = F Then
                    O -= Pitch
                Else
                    O = F
                End If
            Loop
            ' With ReturnHeight 0 the tool stays at depth between passes, so it lifts only once,
            ' here.
            If ReturnHeight = 0 Then swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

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
            ' The check program makes one pass at RoughH itself rather than at RoughH - Pitch.
            O = RoughH
            swc.WriteLine("G00X" & Format(pt.X, "0.000") & "Y" & Format(pt.Y, "0.000"))
            If ZFchange = 0 Then
                swc.WriteLine("G00Z" & Format(O + Pitch, "0.000"))
            Else
                swc.WriteLine("G00Z" & Format(O + ZFchange, "0.000"))
                swc.WriteLine("G01Z" & Format(O + Pitch, "0.000"))
            End If
            swc.WriteLine("(--- Z " & Format(O, "0.000") & " ---)")
            i = 1
            Do While i <= Num
                If i = 1 Then
                    If ARCflag1 = 1 Then
                        swc.WriteLine("G01X" & Format(A9.Spt.X, "0.000") & "Y" & Format(A9.Spt.Y, "0.000") & "Z" & Format(O, "0.000"))
                        swc.WriteLine("G03X" & Format(A9.Ept.X, "0.000") & "Y" & Format(A9.Ept.Y, "0.000") & "I" & Format(A9.Cpt.X - A9.Spt.X, "0.000") & "J" & Format(A9.Cpt.Y - A9.Spt.Y, "0.000"))
                    Else
                        swc.WriteLine("G01X" & Format(A9.Ept.X, "0.000") & "Y" & Format(A9.Ept.Y, "0.000") & "Z" & Format(O, "0.000"))
                    End If
                ElseIf i = Num Then
                    swc.WriteLine("G01X" & Format(pt1.X, "0.000") & "Y" & Format(pt1.Y, "0.000"))
                Else
                    L1 = New Line(Xvv(i - 1), Yvv(i - 1), Xvv(i), Yvv(i))
                    L2 = New Line(Xvv(i), Yvv(i), Xvv(i + 1), Yvv(i + 1))
                    L17 = L1.Para(1, R)
                    L18 = L2.Para(1, R)
                    If Rvv(i) = 0 Then
                        pt14 = L17.EP
                        L17.Intsec(L18, pt14, h, P, Q)
                        swc.WriteLine("G01X" & Format(pt14.X, "0.000") & "Y" & Format(pt14.Y, "0.000"))
                    ElseIf Rvv(i) > 0 Then
                        Z = Rvv(i)
                        pt14 = New Pnt(Xvv(i + 1), Yvv(i + 1))
                        Side = L1.RorL(pt14)
                        If Side = 0 Then
                            swc.WriteLine("G01X" & Format(L17.EP.X, "0.000") & "Y" & Format(L17.EP.Y, "0.000"))
                        Else
                            If Side = 1 Then
                                L = L1.Para(1, Z)
                                L2 = L2.Para(1, Z)
                                AA = "G03X"
                            ElseIf Side = 2 Then
                                L = L1.Para(2, Z)
                                L2 = L2.Para(2, Z)
                                AA = "G02X"
                            End If
                            L.Intsec(L2, pt14, h, P, Q)
                            L17.Perpen(pt14, pt15, P)
                            L18.Perpen(pt14, pt16, Q)
                            N = pt15.Leng(pt16)
                            swc.WriteLine("G01X" & Format(pt15.X, "0.000") & "Y" & Format(pt15.Y, "0.000"))
                            If N > 0.001 Then swc.WriteLine(AA & Format(pt16.X, "0.000") & "Y" & Format(pt16.Y, "0.000") & "I" & Format(pt14.X - pt15.X, "0.000") & "J" & Format(pt14.Y - pt15.Y, "0.000"))
                        End If
                    ElseIf Rvv(i) < 0 Then
                        If Rvv(i) = Rvv(i + 1) And i + 1 < Num Then
                            L3 = New Line(Xvv(i + 1), Yvv(i + 1), Xvv(i + 2), Yvv(i + 2))
                            L18 = L3.Para(1, R)
                            If L1.Arc3Line(L2, L3, A11) Then
                                L17.Perpen(A11.Cpt, pt15, P)
                                L18.Perpen(A11.Cpt, pt16, Q)
                                N = pt15.Leng(pt16)
                                swc.WriteLine("G01X" & Format(pt15.X, "0.000") & "Y" & Format(pt15.Y, "0.000"))
                                If N > 0.001 Then
                                    If A11.Hko = 3 Then
                                        swc.WriteLine("G03X" & Format(pt16.X, "0.000") & "Y" & Format(pt16.Y, "0.000") & "I" & Format(A11.Cpt.X - pt15.X, "0.000") & "J" & Format(A11.Cpt.Y - pt15.Y, "0.000"))
                                    Else
                                        swc.WriteLine("G02X" & Format(pt16.X, "0.000") & "Y" & Format(pt16.Y, "0.000") & "I" & Format(A11.Cpt.X - pt15.X, "0.000") & "J" & Format(A11.Cpt.Y - pt15.Y, "0.000"))
                                    End If
                                End If
                                i += 1
                            Else
                                ' No arc fits the three lines, so the corner is cut sharp on the offsets.
                                L18 = L2.Para(1, R)
                                pt14 = L17.EP
                                L17.Intsec(L18, pt14, h, P, Q)
                                swc.WriteLine("G01X" & Format(pt14.X, "0.000") & "Y" & Format(pt14.Y, "0.000"))
                            End If
                        Else
                            pt14 = L17.EP
                            L17.Intsec(L18, pt14, h, P, Q)
                            swc.WriteLine("G01X" & Format(pt14.X, "0.000") & "Y" & Format(pt14.Y, "0.000"))
                        End If
                    End If
                    pt1 = L18.EP
                End If
                i += 1
            Loop
            If ARCflag2 = 1 Then swc.WriteLine("G03X" & Format(A10.Ept.X, "0.000") & "Y" & Format(A10.Ept.Y, "0.000") & "I" & Format(A10.Cpt.X - A10.Spt.X, "0.000") & "J" & Format(A10.Cpt.Y - A10.Spt.Y, "0.000"))
            swc.WriteLine("G01X" & Format(pt2.X, "0.000") & "Y" & Format(pt2.Y, "0.000"))
            ' With ReturnHeight 0, the check pass goes back to the approach point at cut height
            ' before it lifts.
            If ReturnHeight = 0 Then swc.WriteLine("G01X" & Format(pt.X, "0.000") & "Y" & Format(pt.Y, "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()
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

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder already typed in.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
