Imports System.Reflection

''' <summary>
''' The contour screens' Load / Read Data / Write Data, grid edits, EDIT, TIME and Disp
''' Coord (FormProfile*.DataEntry.vb), with GetData, GetNcTime, FormNcTime and FormList. The four screens
''' are written differently, so most tests run on each of them.
''' </summary>
Public Class DataTests

    Public Sub New()
        Ui.CleanIni()
        English = False
        FastX = 10000 : FastY = 10000 : FastZ = 5000
        G00Hosei = 1 : G01Hosei = 1
        Pmd(1) = 0 : Pmd(2) = 0 : Pmd(3) = 0
    End Sub

    ' --- helpers: the screens share control names, reached by name ---
    Private Shared Function C(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Function Grid(ByVal f As Form) As DataGridView
        Return CType(C(f, "DataGridView1"), DataGridView)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        CType(C(f, name), Button).PerformClick()
    End Sub

    Private Shared Function Open(ByVal t As Type) As Form
        Dim f As Form = CType(Activator.CreateInstance(t), Form)
        f.Show()
        Return f
    End Function

    Private Shared Function Dialog(ByVal f As Form, ByVal name As String) As FileDialog
        Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FileDialog)
    End Function

    ' Mono's file dialog is a form: type the name into its file name box and press Open/Save.
    Private Shared Sub Answer(ByVal d As FileDialog, ByVal path As String)
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        CType(GetType(FileDialog).GetField("fileNameComboBox", fl).GetValue(d), ComboBox).Text = path
        CType(GetType(FileDialog).GetField("openSaveButton", fl).GetValue(d), Button).PerformClick()
    End Sub

    ' Read Data: choose the mode and unit in DialogData, then the file.
    Private Shared Function Read(ByVal f As Form, ByVal mode As String, ByVal unit As Integer, ByVal path As String) As List(Of String)
        Return Ui.Run(Sub() Click(f, "btnRead"),
                      Sub(w)
                          If TypeOf w Is DialogData Then
                              Dim dd As DialogData = CType(w, DialogData)
                              CType(dd.Controls.Find(mode, True)(0), RadioButton).Checked = True
                              Select Case unit
                                  Case 1 : dd.rbnUnit1.Checked = True
                                  Case 2 : dd.rbnUnit1000.Checked = True
                                  Case 3 : dd.rbnUnit100.Checked = True
                              End Select
                              dd.OK_Button.PerformClick()
                          Else
                              Answer(Dialog(f, "OpenFileDialog1"), path)
                          End If
                      End Sub)
    End Function

    Private Shared Sub AddRows(ByVal f As Form, ByVal ParamArray rows()() As String)
        For Each r As String() In rows
            Grid(f).Rows.Add(r)
        Next
    End Sub

    Private Shared Function RowText(ByVal f As Form, ByVal i As Integer) As String
        Dim s As New List(Of String)
        For c As Integer = 0 To 10
            s.Add(CStr(Grid(f)(c, i).Value))
        Next
        Return String.Join("|", s)
    End Function

    ' Whether the grid paints anything (the value's text) inside cell (c, i) besides its background.
    Private Shared Function Painted(ByVal f As Form, ByVal c As Integer, ByVal i As Integer) As Boolean
        Dim r As Rectangle = Grid(f).GetCellDisplayRectangle(c, i, False)
        Using bmp As New Bitmap(Grid(f).Width, Grid(f).Height)
            Grid(f).DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            For x As Integer = r.Left + 3 To r.Right - 3
                For y As Integer = r.Top + 3 To r.Bottom - 3
                    If bmp.GetPixel(x, y) <> bmp.GetPixel(r.Left + 2, r.Top + 2) Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    ' The editor runs on its own; wait until it has recorded n arguments.
    Private Shared Sub WaitLines(ByVal path As String, ByVal n As Integer)
        For i As Integer = 1 To 100
            If File.Exists(path) AndAlso File.ReadAllLines(path).Length >= n Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
    End Sub

    ' The fields a user fills for btnExe; R and RC cut by pitch, F and FC by number of passes.
    Private Shared Sub FillForExe(ByVal f As Form, ByVal dir As String)
        Dim v As New Dictionary(Of String, String) From {
            {"txtDia", "10"}, {"txtD", "1"}, {"txtPitch", "2"}, {"txtKaisu", "2"}, {"txtFeed", "300"},
            {"txtSpeed", "1000"}, {"txtZrapid", "50"}, {"txtZFchange", "3"}, {"txtHeight", "0"},
            {"txtDepth", "4"}, {"txtLeng1", "10"}, {"txtLeng2", "10"}, {"txtR1", "8"}, {"txtR2", "8"},
            {"txtDir", dir}, {"txtFile", "r.nc"}, {"txtFile3", "c.nc"}}
        For Each kv In v
            Dim found() As Control = f.Controls.Find(kv.Key, True)
            If found.Length > 0 Then found(0).Text = kv.Value
        Next
        AddRows(f, {"", "0", "0"}, {"", "50", "0"}, {"", "50", "30"}, {"", "0", "30"}, {"", "0", "0"})
    End Sub

    ' --- the screens' jobs ---

    ''' <summary>Closing saves fields, option buttons and grid; opening the screen again restores and shows them.</summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub LoadRestoresAndShowsWhatClosingSaved(ByVal t As Type)
        Dim names() As String = {"txtDia", "txtD", "txtPitch", "txtKaisu", "txtFeed", "txtSpeed", "txtZrapid",
            "txtZFchange", "txtHeight", "txtDepth", "txtLeng1", "txtX1", "txtY1", "txtR1", "txtLeng2", "txtX2",
            "txtY2", "txtR2", "txtDir", "txtFile", "txtFile3"}
        Dim radios() As String = {"RdoBtnYes", "rbnSame", "rbnCood1", "rbnArc1", "rbnCood2", "rbnArc2"}
        Dim f As Form = Open(t)
        For i As Integer = 0 To names.Length - 1
            If f.Controls.Find(names(i), True).Length > 0 Then C(f, names(i)).Text = "v" & i
        Next
        For Each r As String In radios
            CType(C(f, r), RadioButton).Checked = True
        Next
        AddRows(f, {"1", "10", "20", "5", "", "", "", "", "", "", "1"}, {"2", "", "", "", "0", "0", "45", "3", "", "", "7"})
        Assert.Empty(Ui.Messages(Sub() f.Close()))

        Dim g As Form = Open(t)
        For i As Integer = 0 To names.Length - 1
            If g.Controls.Find(names(i), True).Length > 0 Then Assert.Equal("v" & i, C(g, names(i)).Text)
        Next
        For Each r As String In radios
            Assert.True(CType(C(g, r), RadioButton).Checked, r)
        Next
        Assert.Equal(3, Grid(g).RowCount)
        Assert.Equal("1|10|20|5|||||||1", RowText(g, 0))
        Assert.Equal("2||||0|0|45|3|||7", RowText(g, 1))
        Assert.True(Painted(g, 1, 0))
        g.Close()
    End Sub

    ''' <summary>Write Data saves the grid rows, fields joined by "|"; a blank inserted row is left out, not the rows below it.</summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub WriteDataSavesTheGrid(ByVal t As Type)
        Dim path As String = IO.Path.Combine(Ui.TempDir(), "grid.dat")
        Dim f As Form = Open(t)
        AddRows(f, {"1", "10", "20", "5", "", "", "", "", "", "", "1"}, {"0"}, {"2", "", "", "", "0", "0", "45", "3", "", "", "7"})
        Assert.Empty(Ui.Run(Sub() Click(f, "btnWrite"), Sub(w) Answer(Dialog(f, "SaveFileDialog1"), path)))
        Assert.Equal({"1|10|20|5|||||||1", "2||||0|0|45|3|||7"}, File.ReadAllLines(path))
        f.Close()
    End Sub

    ''' <summary>Read Data with 簡易輪郭データ adds the rows of a Write Data file after the grid's rows and reports the count.</summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub ReadDataOwnFormat(ByVal t As Type)
        Dim path As String = IO.Path.Combine(Ui.TempDir(), "grid.dat")
        File.WriteAllLines(path, {"1|10|20|5|||||||1", "2||||0|0|45|3|||7"})
        Dim f As Form = Open(t)
        AddRows(f, {"1", "1", "2"})
        Assert.Equal({"2 件読み込みました。"}, Read(f, "rbnData", 1, path))
        Assert.Equal(4, Grid(f).RowCount)
        Assert.Equal("1|1|2||||||||", RowText(f, 0))
        Assert.Equal("1|10|20|5|||||||1", RowText(f, 1))
        Assert.Equal("2||||0|0|45|3|||7", RowText(f, 2))
        f.Close()
    End Sub

    ''' <summary>
    ''' Read Data with ＮＣデータ: the X/Y of each NC line (modal), values without a decimal point
    ''' scaled by 1/1000, the origin and lines without X/Y skipped, appended after existing rows.
    ''' </summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub ReadDataNcProgram(ByVal t As Type)
        Dim path As String = IO.Path.Combine(Ui.TempDir(), "p.nc")
        File.WriteAllLines(path, {"%", "(EASY PROFILE)", "G90G92X0Y0Z50.", "G00X10000Y-5000", "G01Z-3.", "X20.5", "G03X30Y-5.I5.J0", "M02", "%"})
        Dim f As Form = Open(t)
        AddRows(f, {"1", "1", "2"})
        Assert.Equal({"3 件読み込みました。"}, Read(f, "rbnNC", 2, path))
        Assert.Equal(5, Grid(f).RowCount)
        Dim want(,) As Double = {{1, 2}, {10, -5}, {20.5, -5}, {0.03, -5}}
        For i As Integer = 0 To 3
            Assert.Equal(want(i, 0), CDbl(Grid(f)(1, i).Value), 9)
            Assert.Equal(want(i, 1), CDbl(Grid(f)(2, i).Value), 9)
        Next
        f.Close()
    End Sub

    ''' <summary>Read Data with その他: the first two numbers of each line, 1/100 without a decimal point.</summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub ReadDataNumberPairs(ByVal t As Type)
        Dim path As String = IO.Path.Combine(Ui.TempDir(), "pts.txt")
        File.WriteAllLines(path, {"1 2", "3.5, 4000", "text only", "0 0"})
        Dim f As Form = Open(t)
        Assert.Equal({"2 件読み込みました。"}, Read(f, "rbnNoNC", 3, path))
        Assert.Equal(3, Grid(f).RowCount)
        Assert.Equal(0.01, CDbl(Grid(f)(1, 0).Value), 9)
        Assert.Equal(0.02, CDbl(Grid(f)(2, 0).Value), 9)
        Assert.Equal(3.5, CDbl(Grid(f)(1, 1).Value), 9)
        Assert.Equal(40.0, CDbl(Grid(f)(2, 1).Value), 9)
        f.Close()
    End Sub

    ''' <summary>Insert puts a "0" row above the current row; Copy / Paste copy columns 1-9 onto the entry row; Clear empties the grid.</summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub GridEdits(ByVal t As Type)
        Dim f As Form = Open(t)
        Dim g As DataGridView = Grid(f)
        AddRows(f, {"1", "1", "2"}, {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "1"})
        g.CurrentCell = g(1, 1)
        Click(f, "btnInsert")
        Assert.Equal(4, g.RowCount)
        Assert.Equal("0||||||||||", RowText(f, 1))
        Assert.Equal("2|3|4|5|6|7|8|9|10|11|1", RowText(f, 2))
        g.CurrentCell = g(1, 2)
        Click(f, "btnCopy")
        g.CurrentCell = g(1, 3)
        Click(f, "btnPaste")
        Assert.Equal(5, g.RowCount)
        Assert.Equal("|3|4|5|6|7|8|9|10|11|", RowText(f, 3))
        Click(f, "btnClear")
        Assert.Equal(1, g.RowCount)
        f.Close()
    End Sub

    ''' <summary>
    ''' TIME: without the NC file the screen says so; after btnExe wrote it, FormNcTime shows the
    ''' file name and the times GetNcTime found.
    ''' </summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub TimeShowsMachiningTime(ByVal t As Type)
        Dim f As Form = Open(t)
        FillForExe(f, Ui.TempDir())
        Assert.Equal({"荒取りＮＣファイル名が存在しません。"}, Ui.Messages(Sub() Click(f, "BtnTimeA")))
        Dim msgs As List(Of String) = Ui.Messages(Sub() Click(f, "btnExe"))
        Assert.Equal("完了！", msgs.Last())
        Dim shown As New List(Of String)
        Assert.Empty(Ui.Run(Sub() Click(f, "BtnTimeA"),
                            Sub(w)
                                Dim tf As FormNcTime = CType(w, FormNcTime)
                                shown.AddRange({tf.LblFile.Text, tf.LblRapid.Text, tf.LblCut.Text, tf.LblTotal.Text})
                                tf.btnClose.PerformClick()
                            End Sub))
        Assert.Equal(50, Pmd(3))
        Assert.True(CutTime > 0 And RapidTime > 0)
        Dim ms As Func(Of Double, String) = Function(m) (CLng(Math.Round(m * 60)) \ 60) & ":" & Format(CLng(Math.Round(m * 60)) Mod 60, "00")
        Assert.Equal({"r.nc", ms(RapidTime), ms(CutTime), ms(RapidTime + CutTime)}, shown.ToArray())
        f.Close()
    End Sub

    ''' <summary>Disp Coord opens FormList (modeless) with No, X, Y, R of every computed point.</summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub DispCoordListsPoints(ByVal t As Type)
        Dim f As Form = Open(t)
        ' the second point is computed: X 50 on the 45 degree line through the origin
        AddRows(f, {"", "0", "0"}, {"", "50", "", "2.5", "0", "0", "45"}, {"", "80", "10"})
        Assert.Equal({"データは 3 行です。"}, Ui.Messages(Sub() Click(f, "btnList")))
        Dim l As FormList = Application.OpenForms.OfType(Of FormList)().Last()
        Dim rows As New List(Of String)
        For Each r As DataGridViewRow In l.DataGridView1.Rows
            rows.Add(String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value))))
        Next
        Assert.Equal({"1 0.000 0.000 0.000", "2 50.000 50.000 2.500", "3 80.000 10.000 0.000"}, rows.ToArray())
        l.btnClose.PerformClick()
        f.Close()
    End Sub

    ''' <summary>Each EDIT button runs UseEditor on folder\its file; a blank file name gets the screen's message instead.</summary>
    <Theory>
    <InlineData(GetType(FormProfileR))>
    <InlineData(GetType(FormProfileF))>
    <InlineData(GetType(FormProfileRC))>
    <InlineData(GetType(FormProfileFC))>
    Public Sub EditRunsTheEditor(ByVal t As Type)
        Dim d As String = Ui.TempDir()
        Dim rec As String = IO.Path.Combine(d, "args.txt")
        UseEditor = IO.Path.Combine(d, "ed.sh")
        File.WriteAllText(UseEditor, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" >> " & rec & vbLf)
        Process.Start("chmod", "+x " & UseEditor).WaitForExit()
        Dim f As Form = Open(t)
        C(f, "txtDir").Text = d
        C(f, "txtFile").Text = ""
        C(f, "txtFile3").Text = "c.nc"
        Assert.Equal({"ディレクトリとファイル名を埋めてください。"}, Ui.Messages(Sub() Click(f, "btnEditR")))
        Click(f, "btnEditC")
        WaitLines(rec, 1)
        C(f, "txtFile").Text = "r.nc"
        C(f, "txtFile3").Text = ""
        Assert.Equal({"ディレクトリとファイル名を埋めてください。"}, Ui.Messages(Sub() Click(f, "btnEditC")))
        Click(f, "btnEditR")
        WaitLines(rec, 2)
        Assert.Equal({d & "\c.nc", d & "\r.nc"}, File.ReadAllLines(rec))
        f.Close()
    End Sub

    ' --- GetData and GetNcTime rules ---

    <Fact>
    Public Sub GetDataNcWordsAreModalAndScaled()
        Dim o(10) As Double
        Assert.False(GetData(0.001, 1, "%", 2, o))
        Assert.True(GetData(0.001, 1, "G00X1000Y2.5(Y9)", 2, o))
        Assert.Equal({1.0, 2.5}, {o(1), o(2)})
        Assert.True(GetData(0.001, 1, "G01X-3.", 2, o))    ' Y keeps its value
        Assert.Equal({-3.0, 2.5}, {o(1), o(2)})
        Assert.False(GetData(0.001, 1, "Z5.M03", 2, o))    ' no X or Y: nothing
        Assert.False(GetData(0.001, 1, "%", 2, o))         ' a new program starts from 0
        Assert.True(GetData(1, 1, "Y7", 2, o))
        Assert.Equal({0.0, 7.0}, {o(1), o(2)})
    End Sub

    <Fact>
    Public Sub GetDataPlainNumbers()
        Dim o(10) As Double
        Assert.True(GetData(0.01, 0, "P 12, -3.5 7", 2, o))
        Assert.Equal({0.12, -3.5}, {o(1), o(2)})
        Assert.False(GetData(0.01, 0, "5.", 2, o))
    End Sub

    ''' <summary>Rapid: each axis at its own rate, the slowest axis counts, times G00Hosei; cutting: length / F times G01Hosei.</summary>
    <Fact>
    Public Sub GetNcTimeRatesAndFactors()
        FastX = 1000 : FastY = 500 : FastZ = 100
        G00Hosei = 2 : G01Hosei = 1.5
        Pmd(3) = 10
        Dim p As String = IO.Path.Combine(Ui.TempDir(), "t.nc")
        File.WriteAllLines(p, {"%", "(TOOL 10.00)", "G90G00X100.Y100.", "Z0", "G01X130.Y140.F100", "M02", "%"})
        Assert.Equal(0, GetNcTime(p))
        Assert.Equal((0.2 + 0.1) * 2, RapidTime, 9)
        Assert.Equal(50 / 100 * 1.5, CutTime, 9)
    End Sub

    ''' <summary>Arcs: length from I/J (start to centre), G02 clockwise, G03 counterclockwise, same start and end a full circle; G92 resets the position.</summary>
    <Fact>
    Public Sub GetNcTimeArcsAndG92()
        Pmd(1) = 100 : Pmd(2) = 100 : Pmd(3) = 100
        Dim p As String = IO.Path.Combine(Ui.TempDir(), "a.nc")
        File.WriteAllLines(p, {"G90G92X0Y0Z0", "G01X10.Y0F100", "G02X0Y10.I-10.J0", "G03X-10.Y0I0J-10.", "G03X-10.Y0I10.J0"})
        Assert.Equal(0, GetNcTime(p))
        Assert.Equal(0.0, RapidTime)
        Assert.Equal((10 + 15 * Math.PI + 5 * Math.PI + 20 * Math.PI) / 100, CutTime, 9)
    End Sub

    <Fact>
    Public Sub GetNcTimeErrors()
        Dim d As String = Ui.TempDir()
        Assert.Equal(1, GetNcTime(IO.Path.Combine(d, "none.nc")))
        Dim bad As New Dictionary(Of String, String) From {
            {"nofeed.nc", "G01X10."}, {"noij.nc", "F100" & vbLf & "G02X10.Y10."}, {"junk.nc", "G00X1.#"}, {"noword.nc", "G00X"}}
        For Each kv In bad
            File.WriteAllText(IO.Path.Combine(d, kv.Key), kv.Value)
            Assert.Equal(1, GetNcTime(IO.Path.Combine(d, kv.Key)))
        Next
    End Sub
End Class
