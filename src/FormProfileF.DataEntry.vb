' Backs the data-entry side of the profile finishing form. On load it restores the tool settings
' and the point table from two ini files in the startup folder, and it relabels the controls in
' English when English is set. The grid holds one point per row in 11 columns. The same
' pipe-separated 11-field line is read at load and by btnRead in mode 1, and written by btnWrite.
' The display, confirm, time and list buttons first call analysis or analysis2 and stop when it
' returns False; most then check an NC file and plot or time it. Paths, a one-row copy buffer and
' the saved cell colours are kept in shared fields between handlers.
Option Strict Off
Option Explicit On

Partial Public Class FormProfileF
    Inherits System.Windows.Forms.Form

    Private Sub FormProfileF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both ini files below are looked for in this folder, so they follow the executable rather
        ' than the working directory.
        Curdr = Application.StartupPath  '起動時のドライブ＋ディレクトリ設定
        Dim str As String
        Try
            ' The settings file is read strictly by position: 20 text-box values, then six flags,
            ' one per line. A missing or extra line shifts every value after it into the wrong
            ' control.
            If System.IO.File.Exists(Curdr & "\EasyProfile2.ini") Then
                Using sr As New System.IO.StreamReader(Curdr & "\EasyProfile2.ini")
                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtKaisu.Text = sr.ReadLine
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
                G92 = sr.ReadLine
                ReturnHeight = sr.ReadLine
                APflag = sr.ReadLine
                ARCflag1 = sr.ReadLine
                ESflag = sr.ReadLine
                ARCflag2 = sr.ReadLine

                ' Each flag picks one of a radio-button pair: a value of 1 checks the first button
                ' named in its branch, and any other value checks the second.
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

            ' Each line must split into at least 11 fields on "|". A shorter line raises an index
            ' error, which the outer Catch reports; rows added before that line stay in the grid.
            ' Fields past the eleventh are ignored.
            If System.IO.File.Exists(Curdr & "\EasyProfileData.ini") Then
                Using sr As New System.IO.StreamReader(Curdr & "\EasyProfileData.ini")
                Dim a() As String
                Dim cnt As Integer

                cnt = 0
                Do
                    str = sr.ReadLine
                    If str Is Nothing Then Exit Do
                    a = str.Split("|") 'データを分割する
                    ' cnt counts lines read, so line n fills row n. This only lines up while the
                    ' grid holds no data rows before loading.
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, cnt).Value = a(0) 'データを設定
                    DataGridView1.Item(1, cnt).Value = a(1) 'データを設定
                    DataGridView1.Item(2, cnt).Value = a(2) 'データを設定
                    DataGridView1.Item(3, cnt).Value = a(3) 'データを設定
                    DataGridView1.Item(4, cnt).Value = a(4) 'データを設定
                    DataGridView1.Item(5, cnt).Value = a(5) 'データを設定
                    DataGridView1.Item(6, cnt).Value = a(6) 'データを設定
                    DataGridView1.Item(7, cnt).Value = a(7) 'データを設定
                    DataGridView1.Item(8, cnt).Value = a(8) 'データを設定
                    DataGridView1.Item(9, cnt).Value = a(9) 'データを設定
                    DataGridView1.Item(10, cnt).Value = a(10) 'データを設定
                    cnt = cnt + 1
                Loop
                End Using
            End If

            '日本語と英語
            If English Then
                ' Only the English case relabels anything; otherwise every control keeps its
                ' design-time text.
                Me.Text = "Easy Profile Finish  (OFFSET G41)"
                Label1.Text = "Finish (OFFSET)"
                Label22.Text = "FINISH TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Offset D No. :"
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


                ' Headers of columns 0 to 2 are left as designed; only columns 3 to 10 are renamed
                ' here.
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
            ' One Catch covers both files and the relabelling. A failure in the settings file
            ' therefore also skips the data file and the English labels.
            If English Then
                MsgBox(Curdr & "\EasyProfile2.ini or \EasyProfileData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\EasyProfile2.iniまたは、\EasyProfileData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click

        ' The figure form opens only if analysis(1) returns True. Nokoshi is reset to 0 before the
        ' modal dialog, so the figure form sees that value on every open.
        Dim Frmdata As New FormGraphFigure
        If analysis(1) = False Then
            Exit Sub
        End If

        Nokoshi = 0
        Frmdata.ShowDialog()

    End Sub

    Private Sub BtnDispR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispR.Click
        Dim Frmdata As New FormGraphCircle
        ' analysis(0) runs before FilePath is checked, and FilePath is the shared field that
        ' btnEditR_Click also builds from txtDir and txtFile.
        If analysis(0) = False Then
            Exit Sub
        End If
        '確認表示
        Dim ret As Integer
        '荒取りＮＣファイルチェック
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' ZukeiPlot runs before ncplotC reads the NC file, and the form is shown only when ncplotC
        ' does not return 1.
        ZukeiPlot()
        ret = ncplotC(FilePath)
        If ret = 1 Then 'エラーによるＮＧ
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        Frmdata.ShowDialog()

    End Sub

    ''' <summary>
    ''' Works like BtnDispR_Click, but checks and plots the confirmation file FilePath3 instead of
    ''' FilePath.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim Frmdata As New FormGraphCircle
        If analysis(0) = False Then
            Exit Sub
        End If
        '確認表示
        Dim ret As Integer
        '確認ＮＣファイルチェック
        If System.IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ZukeiPlot()
        ret = ncplotC(FilePath3)
        If ret = 1 Then 'エラーによるＮＧ
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        Frmdata.ShowDialog()
    End Sub
    '************************************************************************************
    '  DataGridView1関係
    '************************************************************************************
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Try
            Dim a() As String
            Dim j As Integer
            Dim UnitHosei As Double

            ' DataMode and DataUnit are read only after this dialog closes, and Cancel here or in
            ' the file dialog leaves the grid unchanged.
            Dim FormD As New DialogData
            If FormD.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            OpenFileDialog1.FileName = "EasyProfileData"
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Dim tmpstr As String = OpenFileDialog1.FileName
            ' Ssr is a shared field, not a local, so the Catch below can close it when reading
            ' fails partway.
            Ssr = New System.IO.StreamReader(tmpstr)
            Dim tmp As String

            Dim StartRow As Integer = DataGridView1.RowCount - 1
            j = StartRow
            ' DataMode 1 reads the same pipe-separated 11-field lines as the load routine. Any
            ' other mode parses each line as NC data through GetData.
            If DataMode = 1 Then
                '指定座標を表示（デフォルト）
                Do
                    tmp = Ssr.ReadLine
                    If tmp Is Nothing Then Exit Do
                    a = tmp.Split("|") 'データを分割する
                    DataGridView1.Rows.Add()
                    ' j starts at RowCount - 1, so the rows are added after the rows already in
                    ' the grid.
                    DataGridView1.Item(0, j).Value = a(0) 'データを設定
                    DataGridView1.Item(1, j).Value = a(1) 'データを設定
                    DataGridView1.Item(2, j).Value = a(2) 'データを設定
                    DataGridView1.Item(3, j).Value = a(3) 'データを設定
                    DataGridView1.Item(4, j).Value = a(4) 'データを設定
                    DataGridView1.Item(5, j).Value = a(5) 'データを設定
                    DataGridView1.Item(6, j).Value = a(6) 'データを設定
                    DataGridView1.Item(7, j).Value = a(7) 'データを設定
                    DataGridView1.Item(8, j).Value = a(8) 'データを設定
                    DataGridView1.Item(9, j).Value = a(9) 'データを設定
                    DataGridView1.Item(10, j).Value = a(10) 'データを設定
                    j = j + 1
                Loop
            Else
                '旋回YaＮＣデータとして読み込む
                If DataMode = 2 Then
                    NCflag = 1
                Else
                    NCflag = 0
                End If
                ' UnitHosei is the scale handed to GetData: DataUnit 2 gives 0.001, DataUnit 3
                ' gives 0.01, and anything else gives 1.
                If DataUnit = 2 Then
                    UnitHosei = 0.001
                Else
                    If DataUnit = 3 Then
                        UnitHosei = 0.01
                    Else
                        UnitHosei = 1
                    End If
                End If
                ' As in DataMode 1, this starts at RowCount - 1, so the NC points are added after
                ' the rows already in the grid.
                j = DataGridView1.RowCount - 1
                Do
                    tmp = Ssr.ReadLine
                    If tmp Is Nothing Then Exit Do
                    ' Lines that GetData rejects are skipped without adding a row. Only [out](1)
                    ' and [out](2) are used, going to the X and Y columns, so the other columns of
                    ' NC rows stay empty.
                    If GetData(UnitHosei, NCflag, tmp, 2, [out]) = False Then Continue Do
                    ' A point whose X and Y are both 0 is dropped. A point with just one
                    ' coordinate at 0 is kept.
                    If [out](1) = 0 And [out](2) = 0 Then Continue Do
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(1, j).Value = [out](1) 'データを設定
                    DataGridView1.Item(2, j).Value = [out](2) 'データを設定
                    j = j + 1
                Loop While Not tmp Is Nothing
            End If

            Ssr.Close()

            If English Then
                ' j - StartRow is the number of rows added. For example, 3 data rows plus the
                ' new-row entry give RowCount 4 and StartRow 3; reading 5 lines moves j to 8, and
                ' the message reports 5.
                MsgBox(j - StartRow & " lines are read.")
            Else
                MsgBox(j - StartRow & " 件読み込みました。")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Removes every data row at once, with no confirmation and no file change.
        DataGridView1.Rows.Clear()
    End Sub
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        Dim X As Integer
        Dim Y As Integer
        ' The cell comes from CurrentCellAddress rather than e. The end-edit handler must find the
        ' same cell current to restore it.
        X = DataGridView1.CurrentCellAddress.X
        Y = DataGridView1.CurrentCellAddress.Y

        ' Only one pair of original colours is kept. Each edit start overwrites it, and the
        ' matching end edit puts it back.
        OrgColorB = DataGridView1.Item(X, Y).Style.BackColor
        OrgColorF = DataGridView1.Item(X, Y).Style.ForeColor

        DataGridView1.Item(X, Y).Style.BackColor = Color.Aqua
        DataGridView1.Item(X, Y).Style.ForeColor = Color.DarkBlue
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim X As Integer
        Dim Y As Integer
        X = DataGridView1.CurrentCellAddress.X
        Y = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(X, Y).Style.BackColor = OrgColorB
        DataGridView1.Item(X, Y).Style.ForeColor = OrgColorF
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        ' The new row goes above the current row, with "0" in column 0 and the other cells empty.
        ' Until X, Y, Base X, Base Y or Angle is filled, btnWrite skips it.
        Dim row As Integer = DataGridView1.CurrentCell.RowIndex
        DataGridView1.Rows.Insert(row, "0")
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' Copies columns 1 to 9 of the current row into shared fields. Column 0 (the number) and
        ' column 10 (the type) are not part of the buffer.
        Dim row As Integer = DataGridView1.CurrentCell.RowIndex
        txtXV = DataGridView1(1, row).Value
        txtYV = DataGridView1(2, row).Value
        txtCorner = DataGridView1(3, row).Value
        txtBX = DataGridView1(4, row).Value
        txtBY = DataGridView1(5, row).Value
        txtAng = DataGridView1(6, row).Value
        txtBXV = DataGridView1(7, row).Value
        txtBYV = DataGridView1(8, row).Value
        txtAng2 = DataGridView1(9, row).Value
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Dim row As Integer = DataGridView1.CurrentCell.RowIndex
        ' When the current row is the last grid row, a row is added first. Rows.Add places a data
        ' row at that index, which the paste then fills.
        If DataGridView1.RowCount - 1 = row Then
            DataGridView1.Rows.Add()
        End If
        ' Only columns 1 to 9 are overwritten, so the target row keeps its own number and type.
        ' Pasting before any copy writes whatever the shared fields already hold.
        DataGridView1(1, row).Value = txtXV
        DataGridView1(2, row).Value = txtYV
        DataGridView1(3, row).Value = txtCorner
        DataGridView1(4, row).Value = txtBX
        DataGridView1(5, row).Value = txtBY
        DataGridView1(6, row).Value = txtAng
        DataGridView1(7, row).Value = txtBXV
        DataGridView1(8, row).Value = txtBYV
        DataGridView1(9, row).Value = txtAng2
    End Sub

    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        ' Both the folder and the confirmation file name must be filled. FilePath3 is rebuilt from
        ' them on every click, which also sets the path that btnKakunin_Click checks.
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", 0 + 0, "Error!")
            Else

                MsgBox("ディレクトリとファイル名を埋めてください。", 0 + 0, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        ' The path is wrapped in Chr(34) quotes so a path with spaces reaches UseEditor as one
        ' argument. Style 1 opens the editor in a normal, focused window.
        Shell((UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " "), 1)
    End Sub

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", 0 + 0, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", 0 + 0, "エラー！")
            End If
            Exit Sub
        End If
        ' FilePath is rebuilt the same way from txtDir and txtFile, which sets the roughing path
        ' used by the display and time buttons.
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell((UseEditor & " " & Chr(34) & FilePath & Chr(34) & " "), 1)
    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim Frmdata As New FormNcTime
        Dim ret As Integer
        If analysis(0) = False Then
            Exit Sub
        End If
        '荒取りＮＣファイルチェック
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' Pmd(3) is set to RapidZ before GetNcTime runs. The time form opens only when GetNcTime
        ' does not return 1, and its label shows the roughing file name.
        Pmd(3) = RapidZ
        ret = GetNcTime(FilePath)
        If ret = 1 Then 'エラーによるＮＧ
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        Frmdata.LblFile.Text = txtFile.Text
        Frmdata.ShowDialog()

    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try

            SaveFileDialog1.FileName = "EasyProfileData2"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Dim tmpstr As String = SaveFileDialog1.FileName
            Dim i As Integer

            Dim sw As System.IO.StreamWriter
            ' Each written line has the 11 fields in column order 0 to 10, joined by "|", which is
            ' exactly what the load routine and btnRead mode 1 split back into the grid.
            sw = New System.IO.StreamWriter(tmpstr)

            ' Num2 is set to the full row count, including a trailing blank row. The empty-row
            ' test below keeps any blank row from being written.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                txtNo = DataGridView1(0, i).Value
                txtXV = DataGridView1(1, i).Value
                txtYV = DataGridView1(2, i).Value
                txtCorner = DataGridView1(3, i).Value
                txtBX = DataGridView1(4, i).Value
                txtBY = DataGridView1(5, i).Value
                txtAng = DataGridView1(6, i).Value
                txtBXV = DataGridView1(7, i).Value
                txtBYV = DataGridView1(8, i).Value
                txtAng2 = DataGridView1(9, i).Value
                txtTYPE = DataGridView1(10, i).Value
                ' A row whose X, Y, Base X, Base Y and Angle are all empty, such as an inserted
                ' row not yet filled in, is not written; the rows below it are. An empty cell
                ' reads as Nothing, and Nothing = "" is True in VB, so the grid's blank new-row
                ' entry is skipped too. Corner R, Sub X/Y, Angle2 and Typ are not part of this test.
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Continue For
                ' An empty cell written here becomes an empty field between two bars, so every
                ' kept row still has 11 fields for the reader.
                sw.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV & "|" & txtAng2 & "|" & txtTYPE)
            Next i
            sw.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Dim Frmdata As New FormList

        ' Uses analysis2(1) rather than analysis. FormList opens with Show, not ShowDialog, so
        ' this form stays usable while the list is open.
        If analysis2(1) = False Then
            Exit Sub
        End If
        Frmdata.Show()
    End Sub


End Class
