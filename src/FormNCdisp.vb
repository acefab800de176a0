''' <summary>
''' ＮＣ作図（重ね書き）：選んだＮＣファイルを FormGraphCircle の描画に重ねていく。
''' 開く時にファイルを選び（複数可）、「ファイル追加」で更に重ねる。
''' </summary>
Public Class FormNCdisp

    '   最初のファイルを描画が決まる前（FormGraphCircle の Load の前）に選ぶ。1 つも描けない時は閉じる。
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Clearing first makes each opening start from an empty drawing with only the origin in
        ' range.
        PlotClear()
        ' Returning before the base OnLoad means the Load handling that fits the view never runs
        ' on an empty drawing.
        If AddFiles() = 0 Then
            Me.Close()
            Return
        End If
        MyBase.OnLoad(e)
        If English Then
            Me.Text = "Easy Profile  Display NC data (Multi) ( grid interval 10mm  Rapid: yellow  Cutting: white )"
            ToolAdd.Text = "Add File"
        End If
    End Sub

    '   ファイルを選んで ncplotC で加える。加えたファイルの数を返す。
    Private Function AddFiles() As Integer
        Dim n As Integer = 0
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return 0
        For Each fn As String In OpenFileDialog1.FileNames
            ' A failed file only shows a message; the other files are still added, and ncplotC
            ' adds nothing from the failed one.
            If ncplotC(fn) = 1 Then
                If English Then
                    MessageBox.Show(fn & vbCrLf & "There is an error, so it can't be displayed.", "Confirmation")
                Else
                    MessageBox.Show(fn & vbCrLf & "エラーがあるので描画できません。", "確認")
                End If
            Else
                n += 1
            End If
        Next
        Return n
    End Function

    Private Sub ToolAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolAdd.Click
        If AddFiles() > 0 Then
            grp = PictureBox1.CreateGraphics()
            ' 1 refits the view so the range includes the new files.
            CirclePlot(1)
            grp.Dispose()
        End If
    End Sub
End Class
