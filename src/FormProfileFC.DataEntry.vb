' Provides the data-entry side of the finishing-profile form: it restores the form from two files
' in the startup folder, lets the user edit, copy, paste, import and save the eleven-column
' profile grid, and starts the figure, plot, time and list displays. The settings file holds one
' value per line in fixed order, and the grid file holds one pipe-separated row per line. Loading,
' saving and the mode-1 import share that pipe format. The display and time buttons first call
' analysis (or analysis2 for the list) and go on only when it returns True. Copy, paste and save
' share the module-level txt… variables, and the edit-begin and edit-end handlers share OrgColorB
' and OrgColorF.
Option Explicit On 
Imports System.IO
Partial Public Class FormProfileFC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. Both files are optional, and each is read only if it exists.
    ''' One Try covers both files and the relabelling, so any read or parse error shows one message
    ''' and exits, and the English labels are then not applied.
    ''' </summary>
    Private Sub FormProfileFC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim a As String
        Dim tbuf() As String
        Dim i As Integer

        Curdr = Application.StartupPath		'2006.03.22
        'EasyProfileC2.iniを読み込む
        Try
            If File.Exists(Curdr & "\EasyProfileC2.ini") Then
                ' Values are taken by position: the first line goes to the diameter box, the
                ' twentieth to txtFile3, and the last six lines to the six option flags, so the
                ' file's line order alone decides where each value goes.
                Using sR As StreamReader = New StreamReader(Curdr & "\EasyProfileC2.ini")
                txtDia.Text = sR.ReadLine
                txtD.Text = sR.ReadLine
                txtKaisu.Text = sR.ReadLine
                txtFeed.Text = sR.ReadLine
                txtSpeed.Text = sR.ReadLine
                txtZrapid.Text = sR.ReadLine
                txtZFchange.Text = sR.ReadLine
                txtHeight.Text = sR.ReadLine
                txtDepth.Text = sR.ReadLine
                txtLeng1.Text = sR.ReadLine
                txtX1.Text = sR.ReadLine
                txtY1.Text = sR.ReadLine
                txtR1.Text = sR.ReadLine
                txtLeng2.Text = sR.ReadLine
                txtX2.Text = sR.ReadLine
                txtY2.Text = sR.ReadLine
                txtR2.Text = sR.ReadLine
                txtDir.Text = sR.ReadLine
                txtFile.Text = sR.ReadLine
                txtFile3.Text = sR.ReadLine
                G92 = sR.ReadLine
                ReturnHeight = sR.ReadLine
                APflag = sR.ReadLine
                ARCflag1 = sR.ReadLine
                ESflag = sR.ReadLine
                ARCflag2 = sR.ReadLine
                ' Each flag chooses one button of a pair. A value of 1 checks the first button
                ' named here, and any other value checks its partner, so exactly one button of
                ' each pair ends up checked.
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                If ReturnHeight = 1 Then
                    rbnRapid.Checked = True
                Else
                    rbnSame.Checked = True
                End If
                If APflag = 1 Then
                    rbnAuto1.Checked = True
                Else
                    rbnCood1.Checked = True
                End If

                If ARCflag1 = 1 Then
                    rbnArc1.Checked = True
                Else
                    rbnLine1.Checked = True
                End If

                If ESflag = 1 Then
                    rbnAuto2.Checked = True
                Else
                    rbnCood2.Checked = True
                End If

                If ARCflag2 = 1 Then
                    rbnArc2.Checked = True
                Else
                    rbnLine2.Checked = True
                End If

                End Using
            End If
            'EasyProfileData.iniを読み込む
            If File.Exists(Curdr & "\EasyProfileData.ini") Then
                ' Each line becomes one grid row. The line must split into at least eleven fields,
                ' because tbuf(10) is read. A shorter line raises an exception, the Catch handles
                ' it, and the rows added before it stay in the grid.
                Using sR2 As StreamReader = New StreamReader(Curdr & "\EasyProfileData.ini")
                ' i is the index of the row just added. Rows.Add places each new row ahead of the
                ' grid's new-entry row, so starting from an empty grid the rows get indices 0, 1,
                ' 2 and so on.
                i = 0
                Do
                    a = sR2.ReadLine
                    If a Is Nothing Then Exit Do
                    ' Empty fields stay as empty strings. For example, "1|10|20||||||||" yields
                    ' eleven fields, of which only the first three are non-empty.
                    tbuf = a.Split("|")
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, i).Value = tbuf(0)
                    DataGridView1.Item(1, i).Value = tbuf(1)
                    DataGridView1.Item(2, i).Value = tbuf(2)
                    DataGridView1.Item(3, i).Value = tbuf(3)
                    DataGridView1.Item(4, i).Value = tbuf(4)
                    DataGridView1.Item(5, i).Value = tbuf(5)
                    DataGridView1.Item(6, i).Value = tbuf(6)
                    DataGridView1.Item(7, i).Value = tbuf(7)
                    DataGridView1.Item(8, i).Value = tbuf(8)
                    DataGridView1.Item(9, i).Value = tbuf(9)
                    DataGridView1.Item(10, i).Value = tbuf(10)
                    i = i + 1
                Loop

                End Using
            End If
            ' This is reached only after both files were read without error.
            If English Then
                Me.Text = "Easy Profile Finish  (TOOL CENTER)"
                Label1.Text = "Finish (TOOL CENTER)"
                Label22.Text = "FINISH TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Cut Times :"
                Label20.Text = "times"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label11.Text = "Approach point"
                rbnCood1.Text = "Coordinates"
                rbnAuto1.Text = "Auto"
                Label4.Text = "Length"
                rbnLine1.Text = "Line"
                rbnArc1.Text = "Arc"
                Label19.Text = "Escape point"
                rbnCood2.Text = "Coordinates"
                rbnAuto2.Text = "Auto"
                Label26.Text = "Length"
                rbnLine2.Text = "Line"
                rbnArc2.Text = "Arc"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label29.Text = "Main Coordinates"
                Label30.Text = "Sub Coordinates"
                Label24.Text = "Rapid height"
                Label40.Text = "G01 Mode"
                Label41.Text = "above"
                Label9.Text = "Cutting Z value"
                Label27.Text = "Check Z value"
                Label28.Text = "MOVE"
                rbnSame.Text = "Same Height"
                rbnRapid.Text = "Rapid Height"
                btnRead.Text = "Read Data"
                btnWrite.Text = "Write Data"
                btnEdit.Text = "Change Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Line"
                btnCopy.Text = "Copy Line"
                btnPaste.Text = "Paste Line"
                btnList.Text = "Disp Coord"
                btnDisp.Text = "Disp Figure"
                btnSelect.Text = "SELECT"
                Label17.Text = "Write Folder"
                Label35.Text = "Comfirm File Name"
                Label16.Text = "Finish Fie Name"
                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDispR.Text = "FINISH"
                btnKakunin.Text = "CONFIRM"
                DataGridView1.Columns(3).HeaderText = "Corner R"
                DataGridView1.Columns(4).HeaderText = "Base X"
                DataGridView1.Columns(5).HeaderText = "Base Y"
                DataGridView1.Columns(6).HeaderText = "Angle"
                DataGridView1.Columns(7).HeaderText = "Sub X"
                DataGridView1.Columns(8).HeaderText = "Sub Y"
                DataGridView1.Columns(9).HeaderText = "Angle2"
                DataGridView1.Columns(10).HeaderText = "Typ"
            End If
        Catch f As Exception
            ' One message names both files because this Catch cannot tell which read failed.
            If English Then
                MsgBox(Curdr & "\EasyProfileC2.ini or \EasyProfileData.ini can't read." & vbCrLf & f.Message)
            Else
                MsgBox(Curdr & "\EasyProfileC2.iniまたは、\EasyProfileData.iniファイルが読めません。" & vbCrLf & f.Message)
            End If
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Only the selection 1 passed to analysis differs from the other display buttons. The figure
    ''' form is created either way, but it is shown only when analysis succeeds.
    ''' </summary>
    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        Dim frm As New FormGraphFigure
        If analysis(1) Then
            frm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Steps in order: analysis(0) must succeed, the file at FilePath must exist, ZukeiPlot runs,
    ''' and then ncplotC parses that file. A return value of 1 from ncplotC stops the process before
    ''' the circle graph form is shown.
    ''' </summary>
    Private Sub BtnDispR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispR.Click
        Dim frm As New FormGraphCircle
        If analysis(0) Then
            If System.IO.File.Exists(FilePath) = False Then
                If English Then
                    MessageBox.Show("There is no Roughing file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            Call ZukeiPlot()
            If ncplotC(FilePath) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            frm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Follows the same sequence as BtnDispR_Click but checks and plots FilePath3, the confirmation
    ''' file, instead of FilePath.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim frm As New FormGraphCircle
        If analysis(0) Then
            If System.IO.File.Exists(FilePath3) = False Then
                If English Then
                    MessageBox.Show("There is no Confirmation File.", "Confirmation")
                Else
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            Call ZukeiPlot()
            If ncplotC(FilePath3) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            frm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Appends rows read from a user-chosen file once the DialogData dialog is accepted. DataMode 1
    ''' reads the pipe-separated grid format, and any other mode passes each line to GetData and
    ''' keeps only X and Y.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim ans As DialogResult
        Dim fname As String
        Dim Tmp As String
        Dim Data() As String
        Dim rowCount As Integer
        Dim InputFactor As Double

        Try
            Dim frm As New DialogData
            ans = frm.ShowDialog()
            If ans = DialogResult.Cancel Then
                Exit Sub
            End If

            OpenFileDialog1.FileName = "EasyProfileData"
            ans = OpenFileDialog1.ShowDialog()
            If ans = DialogResult.Cancel Then
                Exit Sub
            End If
            fname = OpenFileDialog1.FileName
            Ssr = New StreamReader(fname)
            ' RowCount includes the trailing new-entry row, so RowCount - 1 is the index the first
            ' appended row will get. For example, with three data rows RowCount is 4 and StartRow
            ' is 3. Reading five lines ends with rowCount at 8, and the message reports 8 - 3 = 5.
            Dim StartRow As Integer = DataGridView1.RowCount - 1
            rowCount = StartRow

            ' Mode 1 reads the same pipe format that btnWrite saves. The rows are added after
            ' the rows already in the grid.
            If DataMode = 1 Then
                Do
                    Tmp = Ssr.ReadLine()
                    If Tmp Is Nothing Then Exit Do
                    Data = Tmp.Split("|")
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, rowCount).Value = Data(0)
                    DataGridView1.Item(1, rowCount).Value = Data(1)
                    DataGridView1.Item(2, rowCount).Value = Data(2)
                    DataGridView1.Item(3, rowCount).Value = Data(3)
                    DataGridView1.Item(4, rowCount).Value = Data(4)
                    DataGridView1.Item(5, rowCount).Value = Data(5)
                    DataGridView1.Item(6, rowCount).Value = Data(6)
                    DataGridView1.Item(7, rowCount).Value = Data(7)
                    DataGridView1.Item(8, rowCount).Value = Data(8)
                    DataGridView1.Item(9, rowCount).Value = Data(9)
                    DataGridView1.Item(10, rowCount).Value = Data(10)
                    rowCount += 1
                Loop
            Else
                ' NCflag is 1 only for DataMode 2 and is passed on to GetData. InputFactor is
                ' 0.001 for DataUnit 2, 0.01 for DataUnit 3 and 1 for every other unit.
                If DataMode = 2 Then NCflag = 1 Else NCflag = 0
                If DataUnit = 2 Then
                    InputFactor = 0.001
                ElseIf DataUnit = 3 Then
                    InputFactor = 0.01
                Else
                    InputFactor = 1
                End If
                ' This gives the same value as StartRow, because no rows have been added since
                ' StartRow was set.
                rowCount = DataGridView1.RowCount - 1
                Do
                    Tmp = Ssr.ReadLine()
                    If Tmp Is Nothing Then Exit Do
                    ' Only a line for which GetData returns True is used, and its X and Y are then
                    ' read from out(1) and out(2). A line where both values are 0 adds no row. The
                    ' other columns of an added row stay empty.
                    If GetData(InputFactor, NCflag, Tmp, 2, out) Then
                        If out(1) = 0 And out(2) = 0 Then
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(1, rowCount).Value = out(1)
                            DataGridView1.Item(2, rowCount).Value = out(2)
                            rowCount += 1
                        End If
                    End If
                Loop Until Tmp Is Nothing
            End If
            ' Ssr is a shared reader. It is closed here on success and in the Catch on failure.
            Ssr.Close()
            If English Then
                MsgBox(rowCount - StartRow & " lines are read.")
            Else
                MsgBox(rowCount - StartRow & " 件読み込みました。")
            End If
        Catch ex As Exception
            ' Rows appended before the error stay in the grid. No count message is shown.
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes every data row, while the grid's new-entry row remains.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Saves the current cell's colours into OrgColorB and OrgColorF and then highlights the cell.
    ''' CellEndEdit restores the saved colours, so each begin must be matched by an end on the same
    ''' cell.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim colno, rowno As Integer
        colno = DataGridView1.CurrentCellAddress.X
        rowno = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(colno, rowno).Style.BackColor
        OrgColorF = DataGridView1.Item(colno, rowno).Style.ForeColor
        DataGridView1.Item(colno, rowno).Style.BackColor = Color.Aqua
        DataGridView1.Item(colno, rowno).Style.ForeColor = Color.DarkBlue
    End Sub

    ''' <summary>
    ''' Restores the colours saved by CellBeginEdit to the current cell, which is the cell that was
    ''' being edited.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim colno, rowno As Integer
        colno = DataGridView1.CurrentCellAddress.X
        rowno = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(colno, rowno).Style.BackColor = OrgColorB
        DataGridView1.Item(colno, rowno).Style.ForeColor = OrgColorF
    End Sub

    ''' <summary>
    ''' Needs a current cell. The new row is placed at that row's index and pushes the current row
    ''' down. Its first column is "0" and its other cells are empty.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim rowno As Integer

        rowno = DataGridView1.CurrentCell.RowIndex
        DataGridView1.Rows.Insert(rowno, "0")
    End Sub

    ''' <summary>
    ''' Copies columns 1 to 9 into the shared variables. Column 0 (No) and column 10 (Typ) are not
    ''' copied.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim rowno As Integer
        rowno = DataGridView1.CurrentCell.RowIndex
        txtXV = DataGridView1.Item(1, rowno).Value
        txtYV = DataGridView1.Item(2, rowno).Value
        txtCorner = DataGridView1.Item(3, rowno).Value
        txtBX = DataGridView1.Item(4, rowno).Value
        txtBY = DataGridView1.Item(5, rowno).Value
        txtAng = DataGridView1.Item(6, rowno).Value
        txtBXV = DataGridView1.Item(7, rowno).Value
        txtBYV = DataGridView1.Item(8, rowno).Value
        txtAng2 = DataGridView1.Item(9, rowno).Value
    End Sub

    ''' <summary>
    ''' Writes the values from the last copy into columns 1 to 9 of the current row, leaving No and
    ''' Typ unchanged. btnWrite_Click assigns the same variables, so after a save they hold the
    ''' values of the last grid row it visited rather than the copied row.
    ''' </summary>
    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Dim rowno As Integer
        rowno = DataGridView1.CurrentCell.RowIndex
        ' When the current row is the new-entry row, a real row is first added at that index so
        ' the pasted values land in it.
        If DataGridView1.RowCount - 1 = rowno Then
            DataGridView1.Rows.Add()
        End If
        DataGridView1.Item(1, rowno).Value = txtXV
        DataGridView1.Item(2, rowno).Value = txtYV
        DataGridView1.Item(3, rowno).Value = txtCorner
        DataGridView1.Item(4, rowno).Value = txtBX
        DataGridView1.Item(5, rowno).Value = txtBY
        DataGridView1.Item(6, rowno).Value = txtAng
        DataGridView1.Item(7, rowno).Value = txtBXV
        DataGridView1.Item(8, rowno).Value = txtBYV
        DataGridView1.Item(9, rowno).Value = txtAng2
    End Sub

    ''' <summary>
    ''' Needs both the folder and the confirmation file name. For example, folder "work" and file
    ''' "a.nc" give FilePath3 "work\a.nc", which the display and confirm buttons later check.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        ' The path is wrapped in quotes so that a folder or file name containing spaces reaches
        ' the editor as one argument.
        Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)

    End Sub
    ''' <summary>
    ''' Works like btnEditC_Click but uses txtFile and sets FilePath, the file that the finish
    ''' display and the time button read.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)

    End Sub
    ''' <summary>
    ''' Needs analysis(0) to succeed and FilePath to exist. Pmd(3) is set to RapidZ before GetNcTime
    ''' runs, and a return value of 1 stops the process before the time form is shown.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim frm As New FormNcTime
        If analysis(0) Then
            If System.IO.File.Exists(FilePath) = False Then
                If English Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            Pmd(3) = RapidZ  '2010.07.25 ADD
            If GetNcTime(FilePath) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If
            frm.LblFile.Text = txtFile.Text
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Saves the grid in the same pipe format that the load handler and the mode-1 import read. The
    ''' file is created as soon as a name is chosen, even if no row passes the filter.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim i As Integer

        Try
            With SaveFileDialog1
                .FileName = "EasyProfileData2"
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                Dim sw As StreamWriter = New StreamWriter(.FileName)
                ' Num2 counts the trailing new-entry row too. The Continue For below keeps it from
                ' being written.
                Num2 = DataGridView1.RowCount
                ' Num2 and the txt… variables are shared, and they still hold the last row visited
                ' after the loop ends.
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
                    ' A row whose X, Y, Base X, Base Y and Angle are all empty is not written. An
                    ' empty cell's Nothing equals "" here, so the grid's trailing new-entry row is
                    ' never written, and a blank row in the middle is left out while the rows
                    ' below it are kept. Corner R, Sub X, Sub Y, Angle2 and Typ do not count
                    ' toward this test.
                    If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Continue For
                    ' The eleven fields are written in column order 0 to 10, and a Nothing cell is
                    ' written as an empty string. For example, No 1, X 10 and Y 20 with all other
                    ' cells empty give "1|10|20||||||||".
                    sw.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
                Next
                sw.Close()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The coordinate list uses analysis2 rather than analysis. Its form is opened with Show, so
    ''' unlike the other displays it does not block this form.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Dim frm As New FormList
        If analysis2(1) Then
            frm.Show()
        End If
    End Sub
End Class
