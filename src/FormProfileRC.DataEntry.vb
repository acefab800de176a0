' Keeps the roughing form's settings and its profile point grid between sessions, and handles the
' grid editing, file, display and timing buttons. On load, twenty text values and six 0/1 option
' flags are read line by line from EasyProfileC.ini in the application folder. Then each line of
' EasyProfileData.ini is split on "|" into the grid's eleven columns. On closing, the same two
' files are written back in the same order, so the read and write sequences must stay in step. The
' Read and Write Data buttons exchange grid rows with a file the user picks, either in that pipe
' format or as X/Y pairs extracted through GetData. The display, time and editor buttons check
' analysis first, then work on the files named by FilePath or FilePath3.
Imports System.IO

Partial Public Class FormProfileRC
    Inherits System.Windows.Forms.Form
#Region " Eventhandler "
    ''' <summary>
    ''' Writes the twenty text boxes and then six flags in exactly the order FormProfileRC_Load
    ''' reads them back, so adding or moving a field means changing both methods. A write failure is
    ''' only reported in a message box; e.Cancel is never set, so the form closes anyway.
    ''' </summary>
    Private Sub FormProfileRC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim j As Integer
            ' Curdr is set to Application.StartupPath in FormProfileRC_Load, so both files live
            ' beside the executable.
            Dim sw As New StreamWriter(Curdr & "\EasyProfileC.ini")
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
            ' Each radio pair is stored as "1" when its first button (Yes, Rapid, Auto, Arc) is
            ' checked and "0" otherwise. Load maps "0" back to the partner button.
            If RdoBtnYes.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnRapid.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnAuto1.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnArc1.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnAuto2.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnArc2.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.Close()
            Dim sw2 As New StreamWriter(Curdr & "\EasyProfileData.ini")
            ' Every row is visited, including the trailing new-entry row that btnRead and btnPaste
            ' treat as the last index; its empty cells fall under the blank-row test below.
            Num2 = DataGridView1.RowCount
            For j = 0 To Num2 - 1
                ' The cells go into the shared fields that btnCopy and btnPaste use as a one-row
                ' clipboard, so closing or saving overwrites any row copied earlier.
                txtNo = DataGridView1.Item(0, j).Value
                txtXV = DataGridView1.Item(1, j).Value
                txtYV = DataGridView1.Item(2, j).Value
                txtCorner = DataGridView1.Item(3, j).Value
                txtBX = DataGridView1.Item(4, j).Value
                txtBY = DataGridView1.Item(5, j).Value
                txtAng = DataGridView1.Item(6, j).Value
                txtBXV = DataGridView1.Item(7, j).Value
                txtBYV = DataGridView1.Item(8, j).Value
                txtAng2 = DataGridView1.Item(9, j).Value
                txtTYPE = DataGridView1.Item(10, j).Value
                ' A row whose X, Y, Base X, Base Y and Angle are all blank is not written; the
                ' rows below it are. Corner, Sub X/Y, Angle2 and Type alone do not keep a row.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                    Continue For
                End If
                ' One line per row: columns 0 to 10 joined by "|", which is the layout Load and
                ' btnRead (DataMode 1) split and index back.
                sw2.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
            Next
            sw2.Close()
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "EasyProfileC.ini or EasyProfileData.ini file is can't Write." & vbNewLine & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "EasyProfileC.ini または、EasyProfileData.iniファイルが書き込めません。" & vbNewLine & ex.Message, , "エラー！")
            End If
        End Try
    End Sub
    Private Sub FormProfileRC_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Curdr must be set here before any file path below or in FormClosing is built from it.
        Curdr = Application.StartupPath
        ' ***  荒取りEasyProfileC  データ読込み
        Try
            Dim i As Integer
            ' If the file is missing, the designer defaults stay in the text boxes and radio
            ' buttons.
            If System.IO.File.Exists(Curdr & "\EasyProfileC.ini") Then
                Using sr As New StreamReader(Curdr & "\EasyProfileC.ini")
                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtPitch.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine
                txtZrapid.Text = sr.ReadLine
                txtZFchange.Text = sr.ReadLine
                txtHeight.Text = sr.ReadLine
                txtDepth.Text = sr.ReadLine
                txtLeng1.Text = sr.ReadLine
                txtX1.Text = sr.ReadLine
                txtY1.Text = sr.ReadLine
                txtR1.Text = sr.ReadLine
                txtLeng2.Text = sr.ReadLine
                txtX2.Text = sr.ReadLine
                txtY2.Text = sr.ReadLine
                txtR2.Text = sr.ReadLine
                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile3.Text = sr.ReadLine
                ' A non-numeric flag line makes CInt throw. That jumps to the Catch, so the grid
                ' data file is not loaded and the English captions are not applied.
                G92 = CInt(sr.ReadLine)
                ReturnHeight = CInt(sr.ReadLine)
                APflag = CInt(sr.ReadLine)
                ARCflag1 = CInt(sr.ReadLine)
                ESflag = CInt(sr.ReadLine)
                ARCflag2 = CInt(sr.ReadLine)
                ' ***  座標変換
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

            If System.IO.File.Exists(Curdr & "\EasyProfileData.ini") Then
                Using sr As New StreamReader(Curdr & "\EasyProfileData.ini")
                ' i is the row index being filled. Starting at 0 assumes the grid holds no data
                ' rows yet, so file lines become rows 0, 1, 2… in order.
                i = 0
                While True
                    Dim str2 As String
                    str2 = sr.ReadLine
                    If str2 Is Nothing Then
                        Exit While
                    End If
                    ' Each line needs at least eleven "|" fields. A shorter line throws
                    ' IndexOutOfRange: rows read so far stay, the rest of the file is skipped, and
                    ' localisation below does not run.
                    Dim strArray As String() = str2.Split(New Char() {"|"c})
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, i).Value = strArray(0)
                    DataGridView1.Item(1, i).Value = strArray(1)
                    DataGridView1.Item(2, i).Value = strArray(2)
                    DataGridView1.Item(3, i).Value = strArray(3)
                    DataGridView1.Item(4, i).Value = strArray(4)
                    DataGridView1.Item(5, i).Value = strArray(5)
                    DataGridView1.Item(6, i).Value = strArray(6)
                    DataGridView1.Item(7, i).Value = strArray(7)
                    DataGridView1.Item(8, i).Value = strArray(8)
                    DataGridView1.Item(9, i).Value = strArray(9)
                    DataGridView1.Item(10, i).Value = strArray(10)
                    i = i + 1
                End While
                End Using
            End If
            ' The captions are switched to English only after both files have loaded without an
            ' exception. Otherwise the designer (Japanese) texts stay.
            If English Then
                Me.Text = "Easy Profile Roughing  (TOOL CENTER)"
                Label1.Text = "Roughing (TOOL CENTER)"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Deep Rate :"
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
                Label9.Text = "First Z value"
                Label27.Text = "Depth(+)"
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
                Label16.Text = "Roughing Fie Name"
                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDispR.Text = "ROUGHING"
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
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\EasyProfileC.ini or \EasyProfileData.ini can't read." & vbNewLine & ex.Message)
            Else
                MsgBox(Curdr & "\EasyProfileC.iniまたは、\EasyProfileData.iniファイルが読めません。" & vbNewLine & ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' The figure form is created either way but shown only when analysis(1) returns True.
    ''' </summary>
    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        'Ver1.41E
        Dim fm As New FormGraphFigure
        If analysis(1) Then
            fm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Roughing plot order: analysis(0) must pass, FilePath must exist, ZukeiPlot runs, and then
    ''' ncplotC parses the file. A return of 1 from ncplotC cancels the dialog.
    ''' </summary>
    Private Sub BtnDispR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispR.Click
        '荒取り
        Dim fm As New FormGraphCircle
        If analysis(0) Then
            If Not File.Exists(FilePath) Then
                If English Then
                    MessageBox.Show("There is no Roughing file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ZukeiPlot()
            If ncplotC(FilePath) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            fm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as BtnDispR_Click, but for the confirmation file FilePath3.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKakunin.Click
        '確認
        Dim fm As New FormGraphCircle
        If analysis(0) Then
            If Not File.Exists(FilePath3) Then
                If English Then
                    MessageBox.Show("There is no Confirmation File.", "Confirmation")
                Else
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ZukeiPlot()
            If ncplotC(FilePath3) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            fm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Cancelling either the DialogData dialog or the file dialog returns before the grid is
    ''' touched.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRead.Click
        Try
            Dim fm As New DialogData
            If fm.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            OpenFileDialog1.FileName = "EasyProfileData"
            If OpenFileDialog1.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If
            Dim FN As String = OpenFileDialog1.FileName
            Ssr = New StreamReader(FN)
            Dim str As String
            ' StartRow is the index of the trailing new-entry row, and rows are inserted from
            ' there, so i - StartRow counts the rows added. Example: 3 data rows plus the new row
            ' gives RowCount 4 and StartRow 3; reading 5 lines leaves i = 8, and the message
            ' reports 5.
            Dim StartRow As Integer = DataGridView1.RowCount - 1
            Dim i As Integer = StartRow

            ' DataMode 1 reads the pipe-separated layout written by btnWrite and on closing. Every
            ' other mode passes each line through GetData and keeps only X and Y.
            If DataMode = 1 Then
                'idataは、(DataMode = 1)GT_Data
                While True
                    Dim str2 As String
                    str2 = Ssr.ReadLine
                    If str2 Is Nothing Then
                        Exit While
                    End If
                    Dim strArray As String() = str2.Split(New Char() {"|"c})
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, i).Value = strArray(0)
                    DataGridView1.Item(1, i).Value = strArray(1)
                    DataGridView1.Item(2, i).Value = strArray(2)
                    DataGridView1.Item(3, i).Value = strArray(3)
                    DataGridView1.Item(4, i).Value = strArray(4)
                    DataGridView1.Item(5, i).Value = strArray(5)
                    DataGridView1.Item(6, i).Value = strArray(6)
                    DataGridView1.Item(7, i).Value = strArray(7)
                    DataGridView1.Item(8, i).Value = strArray(8)
                    DataGridView1.Item(9, i).Value = strArray(9)
                    DataGridView1.Item(10, i).Value = strArray(10)
                    i += 1
                End While
            Else
                ' NCflag is 1 only for DataMode 2 and is handed to GetData with each line.
                If DataMode = 2 Then
                    NCflag = 1
                Else
                    NCflag = 0
                End If
                ' 分解能補正
                Dim k As Double
                ' k is the resolution factor passed to GetData: 0.001 for DataUnit 2, 0.01 for
                ' DataUnit 3, and 1.0 for anything else.
                If DataUnit = 2 Then
                    k = 0.001
                ElseIf DataUnit = 3 Then
                    k = 0.01
                Else
                    k = 1.0
                End If
                ' No rows have been added yet, so this gives i the same value as StartRow.
                i = DataGridView1.RowCount - 1
                Do While True
                    str = Ssr.ReadLine
                    If str Is Nothing Then
                        Exit Do
                    End If
                    ' A line adds a row only when GetData returns True. out(1) and out(2) fill the
                    ' X and Y columns and the other columns stay empty. A point at exactly X = 0,
                    ' Y = 0 is dropped.
                    If GetData(k, NCflag, str, 2, out) = True Then
                        If out(1) = 0 And out(2) = 0 Then
                            '無処理
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(1, i).Value = out(1)
                            DataGridView1.Item(2, i).Value = out(2)
                            i += 1
                        End If
                    End If
                Loop
            End If
            ' Ssr is a shared field rather than a local, which lets the Catch block close it when
            ' a line fails part-way through the file.
            Ssr.Close()
            If English Then
                MsgBox(CStr(i - StartRow) & " lines are read.")
            Else
                MsgBox(CStr(i - StartRow) & " 件読み込みました。")
            End If
        Catch ex As Exception
            ' The message shows the exception text only. Rows added before the failure stay in the
            ' grid.
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then
                Ssr.Close()
            End If
        End Try
    End Sub
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Saves the cell's own colours in OrgColorB/OrgColorF before highlighting it, so CellEndEdit
    ''' can restore them. Both handlers locate the cell through CurrentCellAddress.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim cx As Integer, cy As Integer
        cx = DataGridView1.CurrentCellAddress.X
        cy = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(cx, cy).Style.BackColor
        OrgColorF = DataGridView1.Item(cx, cy).Style.ForeColor
        DataGridView1.Item(cx, cy).Style.BackColor = Color.Aqua
        DataGridView1.Item(cx, cy).Style.ForeColor = Color.DarkBlue
    End Sub
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim cx As Integer, cy As Integer
        cx = DataGridView1.CurrentCellAddress.X
        cy = DataGridView1.CurrentCellAddress.Y
        ' Restores the colours saved in CellBeginEdit. This relies on the current cell not having
        ' changed between the two events.
        DataGridView1.Item(cx, cy).Style.BackColor = OrgColorB
        DataGridView1.Item(cx, cy).Style.ForeColor = OrgColorF
    End Sub
    Private Sub btnInsert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInsert.Click
        ' Inserts a new row above the current one with "0" in its first column and the other cells
        ' empty. Throws if no cell is current.
        Dim cy As Integer = DataGridView1.CurrentCell.RowIndex
        DataGridView1.Rows.Insert(cy, "0")
    End Sub
    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        ' Only columns 1 to 9 are copied; the number (0) and type (10) columns are left out of the
        ' clipboard fields.
        Dim cy As Integer = DataGridView1.CurrentCell.RowIndex
        txtXV = DataGridView1.Item(1, cy).Value
        txtYV = DataGridView1.Item(2, cy).Value
        txtCorner = DataGridView1.Item(3, cy).Value
        txtBX = DataGridView1.Item(4, cy).Value
        txtBY = DataGridView1.Item(5, cy).Value
        txtAng = DataGridView1.Item(6, cy).Value
        txtBXV = DataGridView1.Item(7, cy).Value
        txtBYV = DataGridView1.Item(8, cy).Value
        txtAng2 = DataGridView1.Item(9, cy).Value
    End Sub
    Private Sub btnPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPaste.Click
        Dim cy As Integer = DataGridView1.CurrentCell.RowIndex
        ' When the current row is the trailing new-entry row, a real row is added first. It takes
        ' index cy, so the paste lands in a committed row.
        If DataGridView1.RowCount - 1 = cy Then
            DataGridView1.Rows.Add()
        End If
        ' These fields hold the last copied row, or the values from the last btnWrite save.
        DataGridView1.Item(1, cy).Value = txtXV
        DataGridView1.Item(2, cy).Value = txtYV
        DataGridView1.Item(3, cy).Value = txtCorner
        DataGridView1.Item(4, cy).Value = txtBX
        DataGridView1.Item(5, cy).Value = txtBY
        DataGridView1.Item(6, cy).Value = txtAng
        DataGridView1.Item(7, cy).Value = txtBXV
        DataGridView1.Item(8, cy).Value = txtBYV
        DataGridView1.Item(9, cy).Value = txtAng2
    End Sub
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        Dim ret As Integer
        ' Needs both a folder and a file name. FilePath3 is rebuilt from them here, so later
        ' confirmation plots use whatever these boxes held at the last edit.
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Return
        End If
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        ' The path is wrapped in Chr(34) quotes so folders with spaces reach UseEditor as one
        ' argument. Style 1 opens the editor window normally with focus.
        ret = Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", 1)
    End Sub
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        Dim ret As Integer
        ' Same as btnEditC_Click but for the roughing file, and it updates FilePath, which
        ' BtnDispR_Click and BtnTimeA_Click read.
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Return
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        ret = Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", 1)
    End Sub
    ''' <summary>
    ''' Timing order: analysis(0) must pass and FilePath must exist, then Pmd(3) is loaded from
    ''' RapidZ before GetNcTime runs. A return of 1 stops before the time form opens.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        '荒取り
        Dim fm As New FormNcTime
        If analysis(0) Then
            If Not File.Exists(FilePath) Then
                If English Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            Pmd(3) = RapidZ '2016.06.20.Mon.
            If GetNcTime(FilePath) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If
            fm.LblFile.Text = txtFile.Text
            fm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Saves the grid to a user-chosen file in the same pipe layout as on closing, so the file can
    ''' be read back by btnRead in DataMode 1.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWrite.Click
        Try
            Dim i As Integer
            SaveFileDialog1.FileName = "EasyProfileData"
            If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If
            ' The writer is closed only on success; an exception goes straight to the message box.
            Dim sw As New StreamWriter(SaveFileDialog1.FileName)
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
                ' Same blank-row rule as FormClosing, so files saved here and EasyProfileData.ini
                ' contain the same rows.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then
                    Continue For
                End If
                sw.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
            Next
            sw.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The list form opens modeless with Show rather than ShowDialog, so the grid stays editable
    ''' while it is open, and it opens only when analysis2(1) passes.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnList.Click
        'Ver1.41E
        Dim fm As New FormList
        If analysis2(1) Then
            fm.Show()
        End If
    End Sub
#End Region
End Class
