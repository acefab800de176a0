''' <summary>
''' 移動量の入力。OK で Xmove, Ymove に入れる。空欄や数値でない時はメッセージを出して閉じない。
''' </summary>
Public Class DialogMove

    Private Sub DialogMove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only English switches the title and labels; otherwise the form keeps the texts it
        ' already has.
        If English = True Then
            Me.Text = "Move"
            Label1.Text = "X move"
            Label2.Text = "Y move"
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Or tests both boxes; if either is blank or not a number, the dialog stays open and Xmove
        ' and Ymove keep their old values.
        If IsNumeric(txtX.Text) = False Or IsNumeric(txtY.Text) = False Then
            If English = True Then
                MsgBox("X or Y move is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("Ｘ移動量またはＹ移動量が数値ではありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        Xmove = CDbl(txtX.Text)
        Ymove = CDbl(txtY.Text)
        ' DialogResult OK is how the caller learns that the values were set.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves Xmove and Ymove unchanged.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
