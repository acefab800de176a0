''' <summary>
''' Parameter.ini の６つの値（エディタ、早送り速度 X Y Z、G00 / G01 補正係数）を編集する。
''' OK で CommonModule に入れ、ファイルは FormMain が閉じる時に書く。CANCEL では何も変えない。
''' </summary>
Public Class FormSet

    '   現在の値を表示する
    Private Sub FormSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The boxes are refilled from the shared values each time Load runs, so they always start
        ' from the last accepted settings.
        txtEditor.Text = UseEditor
        txtFastX.Text = CStr(FastX)
        txtFastY.Text = CStr(FastY)
        txtFastZ.Text = CStr(FastZ)
        txtG00Hosei.Text = CStr(G00Hosei)
        txtG01Hosei.Text = CStr(G01Hosei)
        If English Then
            Me.Text = "Parameter"
            Label1.Text = "Editor"
            Label2.Text = "Rapid feed X (mm/min)"
            Label3.Text = "Rapid feed Y (mm/min)"
            Label4.Text = "Rapid feed Z (mm/min)"
            Label5.Text = "G00 correction"
            Label6.Text = "G01 correction"
        End If
    End Sub

    '   数値がすべて読めて早送り速度が Integer に入る時だけ値を入れて閉じる。読めない時は何も入れずに開いたまま
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' VB's And does not short-circuit, so all five boxes are tested. A value that passes
        ' IsNumeric can still be too large for CInt, so the Try below is needed.
        Dim ok As Boolean = IsNumeric(txtFastX.Text) And IsNumeric(txtFastY.Text) And IsNumeric(txtFastZ.Text) _
                And IsNumeric(txtG00Hosei.Text) And IsNumeric(txtG01Hosei.Text)
        Dim x, y, z As Integer
        If ok Then
            Try
                ' CInt rounds a fraction to the nearest integer, with halves going to even:
                ' "1500.6" becomes 1501 and "2.5" becomes 2. A value such as "3000000000"
                ' overflows Integer and makes ok False.
                x = CInt(txtFastX.Text) : y = CInt(txtFastY.Text) : z = CInt(txtFastZ.Text)
            Catch ex As OverflowException
                ok = False
            End Try
        End If
        If Not ok Then
            If English Then
                MsgBox("Input numbers in Rapid feed and correction.", , "Error!")
            Else
                MsgBox("早送り速度と補正係数には数値を入力してください。", , "エラー！")
            End If
            Exit Sub
        End If
        UseEditor = txtEditor.Text
        ' GetNcTime uses these rates in mm/min. It returns 1 for a rapid move on any axis whose
        ' rate is 0 or less.
        FastX = x
        FastY = y
        FastZ = z
        ' GetNcTime multiplies rapid and cutting times by these factors, so 0.5 halves them and 0
        ' makes them zero.
        G00Hosei = CDbl(txtG00Hosei.Text)
        G01Hosei = CDbl(txtG01Hosei.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
