' Loads and saves the data for a roughing profile, edits it in a grid and, on request, starts the
' plotting, listing and timing steps. At load, the form restores its text boxes and radio-button
' pairs from EasyProfile.ini, fills the grid from EasyProfileData.ini and can switch its captions
' to English. The read, write, copy and paste handlers share the form-level fields txtXV through
' txtTYPE and the reader Ssr. The display, confirm and time buttons each run analysis first and go
' on only when it returns True. The edit buttons set FilePath and FilePath3, which those buttons
' later check for existence.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Windows.Forms
Partial Public Class FormProfileR
    Inherits System.Windows.Forms.Form

    Private Sub FormProfileR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both settings files are looked up in this startup folder, so each install folder keeps
        ' its own settings and grid data.
        Curdr = Application.StartupPath                '起動しているフォルダ位置を保持

        Dim str As String   'EasyProfileData.ini の各行を読み込む一時変数
        Try
            ' EasyProfile.ini is read by position only. The first twenty lines go into the text
            ' boxes in exactly this order, so whatever writes the file must keep the same
            ' sequence.
            If File.Exists(Curdr & "\EasyProfile.ini") Then   'EasyProfile.iniファイルがある場合
                Using sr As New System.IO.StreamReader(Curdr & "\EasyProfile.ini")
                txtDia.Text = sr.ReadLine()        '1行目の内容をテキストボックス1に表示
                txtD.Text = sr.ReadLine()
                txtPitch.Text = sr.ReadLine()
                txtFeed.Text = sr.ReadLine()
                txtSpeed.Text = sr.ReadLine()
                txtZrapid.Text = sr.ReadLine()
                txtZFchange.Text = sr.ReadLine()
                txtHeight.Text = sr.ReadLine()
                txtDepth.Text = sr.ReadLine()
                txtLeng1.Text = sr.ReadLine()
                txtX1.Text = sr.ReadLine()
                txtY1.Text = sr.ReadLine()
                txtR1.Text = sr.ReadLine()
                txtLeng2.Text = sr.ReadLine()
                txtX2.Text = sr.ReadLine()
                txtY2.Text = sr.ReadLine()
                txtR2.Text = sr.ReadLine()
                txtDir.Text = sr.ReadLine()
                txtFile.Text = sr.ReadLine()
                txtFile3.Text = sr.ReadLine()

                ' The next six lines are flags. Each one picks one radio button of a pair below: 1
                ' checks the first button and any other value checks the second.
                G92 = sr.ReadLine
                ReturnHeight = sr.ReadLine
                APflag = sr.ReadLine
                ARCflag1 = sr.ReadLine
                ESflag = sr.ReadLine
                ARCflag2 = sr.ReadLine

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
                '''''''ラジオボタンの復旧
                If APflag = 1 Then                  'アプローチアドレス/自動
                    rbnAuto1.Checked = True
                Else
                    rbnCood1.Checked = True
                End If
                If ARCflag1 = 1 Then                  'アプローチＡＲＣ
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
            ' Each line of the data file becomes one grid row of eleven pipe-separated fields,
            ' mapped to columns 0 to 10. A line with fewer fields throws at the missing index, and
            ' the Catch below then shows the message. Rows read before that point stay in the
            ' grid, including the row just added.
            If File.Exists(Curdr & "\EasyProfileData.ini") Then   'データファイルがある場合
                Using sr As New System.IO.StreamReader(Curdr & "\EasyProfileData.ini")
                ' n starts at 0 because the grid is empty at load, so row n is always the row
                ' Rows.Add has just created.
                Dim n As Integer = 0
                Do
                    str = sr.ReadLine()
                    If str Is Nothing Then Exit Do

                    Dim itms() As String
                    itms = str.Split("|"c)
                    DataGridView1.Rows.Add()
                    DataGridView1(0, n).Value = itms(0)
                    DataGridView1(1, n).Value = itms(1)
                    DataGridView1(2, n).Value = itms(2)
                    DataGridView1(3, n).Value = itms(3)
                    DataGridView1(4, n).Value = itms(4)
                    DataGridView1(5, n).Value = itms(5)
                    DataGridView1(6, n).Value = itms(6)
                    DataGridView1(7, n).Value = itms(7)
                    DataGridView1(8, n).Value = itms(8)
                    DataGridView1(9, n).Value = itms(9)
                    DataGridView1(10, n).Value = itms(10)

                    n = n + 1
                Loop
                End Using
            End If
            ' Only the headers of columns 3 to 10 are renamed; columns 0 to 2 keep their designer
            ' captions. If either file fails to read, this block is skipped and the form keeps its
            ' default captions.
            If English = True Then
                '英語化
                Me.Text = "Easy Profile Roughing  (OFFSET G41)"
                Label1.Text = "Roughing (OFFSET)"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Offset D No. :"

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
                DataGridView1.Columns.Item(3).HeaderText = "Corner R"
                DataGridView1.Columns.Item(4).HeaderText = "Base X"
                DataGridView1.Columns.Item(5).HeaderText = "Base Y"
                DataGridView1.Columns.Item(6).HeaderText = "Angle"
                DataGridView1.Columns.Item(7).HeaderText = "Sub X"
                DataGridView1.Columns.Item(8).HeaderText = "Sub Y"
                DataGridView1.Columns.Item(9).HeaderText = "Angle2"
                DataGridView1.Columns.Item(10).HeaderText = "Typ"
            End If

        Catch ex As Exception
            ' Any failure in either file, or in the relabelling, ends here with one message that
            ' names both files.
            If English = True Then
                MsgBox(Curdr & "\EasyProfile.ini or \EasyProfileData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\EasyProfile.iniまたは、\EasyProfileData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub
    Private Sub btnDisp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        Dim Form2 As New FormGraphFigure

        ' The figure dialog opens only when analysis(1) succeeds, and Nokoshi is zeroed only on
        ' that path.
        If analysis(1) = False Then Return
        Nokoshi = 0.0
        Form2.ShowDialog()
    End Sub
    Private Sub BtnDispR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispR.Click
        Dim Form3 As New FormGraphCircle 'FormGraphCircleのインスタンスを作成

        ' The order is analysis(0), then a check that FilePath exists, then ZukeiPlot, then
        ' ncplotC on the roughing file. A result of 1 from ncplotC stops the handler before the
        ' circle graph is shown.
        If analysis(0) = False Then Return
        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Return
        End If

        ZukeiPlot()
        If ncplotC(FilePath) = 1 Then   'エラーチェック付きバージョン
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If
        Form3.ShowDialog() 'フォームを表示
    End Sub
    ''' <summary>
    ''' Same flow as the roughing display, but it plots the confirmation file FilePath3.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim Form3 As New FormGraphCircle 'FormGraphCircleのインスタンスを作成

        If analysis(0) = False Then Return
        If File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Return
        End If

        ZukeiPlot()
        If ncplotC(FilePath3) = 1 Then   'エラーチェック付きバージョン
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If
        Form3.ShowDialog() 'フォームを表示
    End Sub
    ''' <summary>
    ''' Reading adds to the rows already in the grid. Cancelling either the DialogData dialog or the
    ''' file dialog ends the handler without reading. DataMode and DataUnit are read only after
    ''' DialogData closes.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Try
            Dim MyFormData As New DialogData
            Dim DefFileName As String
            If MyFormData.ShowDialog() = DialogResult.Cancel Then Return

            OpenFileDialog1.FileName = "EasyProfileData"
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Return
            DefFileName = OpenFileDialog1.FileName

            Ssr = New System.IO.StreamReader(DefFileName)
            Dim dataLine As String    '各行を読み込む一時変数
            Dim itms() As String
            Dim n As Integer
            ' RowCount - 1 is the index of the blank entry row at the bottom, so the first added
            ' row lands there. For example, with 3 data rows plus the entry row, RowCount is 4,
            ' StartRow is 3 and the first Rows.Add fills index 3.
            Dim StartRow As Integer = DataGridView1.RowCount - 1
            n = StartRow

            ' Mode 1 uses the same eleven-field pipe format as EasyProfileData.ini and the Write
            ' button.
            If DataMode = 1 Then   'データ形式「EasyMill」
                Do
                    dataLine = Ssr.ReadLine
                    If dataLine Is Nothing Then Exit Do

                    itms = dataLine.Split("|"c)
                    DataGridView1.Rows.Add()
                    DataGridView1(0, n).Value = itms(0)
                    DataGridView1(1, n).Value = itms(1)
                    DataGridView1(2, n).Value = itms(2)
                    DataGridView1(3, n).Value = itms(3)
                    DataGridView1(4, n).Value = itms(4)
                    DataGridView1(5, n).Value = itms(5)
                    DataGridView1(6, n).Value = itms(6)
                    DataGridView1(7, n).Value = itms(7)
                    DataGridView1(8, n).Value = itms(8)
                    DataGridView1(9, n).Value = itms(9)
                    DataGridView1(10, n).Value = itms(10)

                    n = n + 1

                Loop

            Else 'NC形式
                Dim buf As String

                ' Any mode other than 1 is treated as NC text. NCflag is 1 only for mode 2 and 0
                ' otherwise, and both it and the unit factor go to GetData for each line.
                If DataMode = 2 Then
                    NCflag = 1
                Else
                    NCflag = 0
                End If

                ' The factor is 0.001 for DataUnit 2, 0.01 for DataUnit 3 and 1.0 for any other
                ' value.
                Dim UnitHosei As Double
                If DataUnit = 2 Then 'mm bitをmmに直す
                    UnitHosei = 0.001
                ElseIf DataUnit = 3 Then 'inch bitをmmに直す
                    UnitHosei = 0.01
                Else
                    UnitHosei = 1.0
                End If

                n = DataGridView1.RowCount - 1
                Do

                    buf = Ssr.ReadLine
                    If buf Is Nothing Then Exit Do
                    ' A line is skipped when GetData returns False or when it yields X = 0 and Y =
                    ' 0, so no point at the origin is imported. Only columns 1 and 2 are filled
                    ' for NC input, and the other cells stay empty.
                    If GetData(UnitHosei, NCflag, buf, 2, out) = False Then Continue Do
                    If out(1) = 0 And out(2) = 0 Then Continue Do

                    DataGridView1.Rows.Add()
                    DataGridView1(1, n).Value = out(1)  'X
                    DataGridView1(2, n).Value = out(2)  'Y
                    n = n + 1

                Loop While Not buf Is Nothing
            End If

            ' Ssr is a form-level field, so it is closed here on success and again in the Catch
            ' when reading fails partway.
            Ssr.Close()

            If English = True Then
                ' n - StartRow is the number of rows added by this read. For example, StartRow 3
                ' and five added rows leave n at 8, and the message reports 5.
                MsgBox(n - StartRow & " lines are read.")
            Else
                MsgBox(n - StartRow & " 件読み込みました。")
            End If

        Catch ex As Exception
            ' Rows added before the exception stay in the grid; only the message and the reader
            ' cleanup happen here.
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' The cell's own style colours are saved before the highlight, and CellEndEdit puts them back.
    ''' Both handlers locate the cell through CurrentCellAddress rather than the event arguments, so
    ''' they rely on the current cell not changing during an edit.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim X As Integer = DataGridView1.CurrentCellAddress.X
        Dim Y As Integer = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(X, Y).Style.BackColor
        OrgColorF = DataGridView1.Item(X, Y).Style.ForeColor

        DataGridView1.Item(X, Y).Style.BackColor = Color.Aqua
        DataGridView1.Item(X, Y).Style.ForeColor = Color.DarkBlue
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim X As Integer = DataGridView1.CurrentCellAddress.X
        Dim Y As Integer = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(X, Y).Style.BackColor = OrgColorB
        DataGridView1.Item(X, Y).Style.ForeColor = OrgColorF
    End Sub

    ''' <summary>
    ''' The new row goes above the current row, with "0" in column 0 and every other cell empty.
    ''' Write skips it until X, Y or a base value is filled in.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim GridRow As Integer
        GridRow = DataGridView1.CurrentCell.RowIndex
        DataGridView1.Rows.Insert(GridRow, "0")
    End Sub

    ''' <summary>
    ''' Only columns 1 to 9 are copied; column 0 and the type column 10 are neither copied nor
    ''' pasted.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim GridRow As Integer
        GridRow = DataGridView1.CurrentCell.RowIndex
        txtXV = DataGridView1(1, GridRow).Value
        txtYV = DataGridView1(2, GridRow).Value
        txtCorner = DataGridView1(3, GridRow).Value
        txtBX = DataGridView1(4, GridRow).Value
        txtBY = DataGridView1(5, GridRow).Value
        txtAng = DataGridView1(6, GridRow).Value
        txtBXV = DataGridView1(7, GridRow).Value
        txtBYV = DataGridView1(8, GridRow).Value
        txtAng2 = DataGridView1(9, GridRow).Value
    End Sub

    ''' <summary>
    ''' Paste overwrites the current row with the values last copied.
    ''' </summary>
    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Dim GridRow As Integer
        GridRow = DataGridView1.CurrentCell.RowIndex

        ' When the current row is the blank entry row, Rows.Add first inserts a real row at that
        ' index. The pasted values then go into a committed row, and the entry row moves down.
        If DataGridView1.RowCount - 1 = GridRow Then
            DataGridView1.Rows.Add()
        End If

        DataGridView1(1, GridRow).Value = txtXV
        DataGridView1(2, GridRow).Value = txtYV
        DataGridView1(3, GridRow).Value = txtCorner
        DataGridView1(4, GridRow).Value = txtBX
        DataGridView1(5, GridRow).Value = txtBY
        DataGridView1(6, GridRow).Value = txtAng
        DataGridView1(7, GridRow).Value = txtBXV
        DataGridView1(8, GridRow).Value = txtBYV
        DataGridView1(9, GridRow).Value = txtAng2
    End Sub

    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        ' Both the folder and the file name must be filled in before the path is built.
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Return
        End If

        ' FilePath3 is set here, and the confirm button later checks that this file exists. The
        ' path is wrapped in Chr(34) quotes so that a path with spaces reaches the editor as one
        ' argument.
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        Call Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", vbNormalFocus)
    End Sub
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Return
        End If

        ' FilePath is set here, and the roughing display and time buttons later check that this
        ' file exists.
        FilePath = txtDir.Text & "\" & txtFile.Text
        Call Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", vbNormalFocus)
    End Sub
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        'Time A
        Dim Form5 As New FormNcTime 'FormNcTimeのインスタンスを作成

        ' Like the display buttons, this runs analysis(0) and the existence check first. Pmd(3) is
        ' set before GetNcTime, and a result of 1 from GetNcTime stops the handler before the time
        ' form opens.
        If analysis(0) = False Then Return
        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If

        Pmd(3) = RapidZ

        If GetNcTime(FilePath) = 1 Then   'エラーチェック付きバージョン
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Return
        End If
        ' The file name label is set before the modal form is shown, so the form displays it when
        ' it opens.
        Form5.LblFile.Text = txtFile.Text
        Form5.ShowDialog() 'フォームを表示
    End Sub
    ''' <summary>
    ''' Each kept row is written as columns 0 to 10 joined with "|", which is the format the Load
    ''' handler and Read mode 1 parse back.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try
            Dim n As Integer
            SaveFileDialog1.FileName = "EasyProfileData"
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Return
            Dim Ssw As New System.IO.StreamWriter(SaveFileDialog1.FileName)
            ' RowCount includes the blank entry row, whose empty cells make the skip test below
            ' drop it.
            Num2 = DataGridView1.RowCount

            For n = 0 To Num2 - 1
                txtNo = DataGridView1(0, n).Value
                txtXV = DataGridView1(1, n).Value
                txtYV = DataGridView1(2, n).Value
                txtCorner = DataGridView1(3, n).Value
                txtBX = DataGridView1(4, n).Value
                txtBY = DataGridView1(5, n).Value
                txtAng = DataGridView1(6, n).Value
                txtBXV = DataGridView1(7, n).Value
                txtBYV = DataGridView1(8, n).Value
                txtAng2 = DataGridView1(9, n).Value
                txtTYPE = DataGridView1(10, n).Value

                ' A row whose X, Y, Base X, Base Y and Angle are all empty, such as an inserted
                ' row not yet filled in or the blank entry row, is not saved; the rows after it
                ' are. Empty cells hold Nothing, which compares equal to "".
                If txtXV = "" And txtYV = "" And txtBX = "" And txtBY = "" And txtAng = "" Then Continue For
                Ssw.WriteLine(txtNo & "|" & txtXV & "|" & txtYV & "|" & txtCorner _
                   & "|" & txtBX & "|" & txtBY & "|" & txtAng & "|" & txtBXV & "|" & txtBYV _
                   & "|" & txtAng2 & "|" & txtTYPE)

            Next
            Ssw.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This uses analysis2 rather than analysis, and it opens FormList with Show, so the form stays
    ''' modeless while the grid can still be edited.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnList.Click
        Dim Form2 As New FormList
        If analysis2(1) = False Then Return
        Form2.Show()
    End Sub

End Class
