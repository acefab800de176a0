''' <summary>
''' 回転の入力。OK で中心を Xmove, Ymove に、角度（度、反時計回りが正）を Angle に入れる。
''' 空欄や数値でない時はメッセージを出して閉じない。
''' </summary>
Public Class DialogRotate

    Private Sub DialogRotate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' English replaces the title and the three labels; otherwise they stay as they are.
        If English = True Then
            Me.Text = "Rotate"
            Label1.Text = "Center X"
            Label2.Text = "Center Y"
            Label3.Text = "Angle (deg)"
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' All three boxes must read as numbers; on any failure the dialog stays open and Xmove,
        ' Ymove and Angle keep their old values.
        If IsNumeric(txtX.Text) = False Or IsNumeric(txtY.Text) = False Or IsNumeric(txtAngle.Text) = False Then
            If English = True Then
                MsgBox("Center X, Y or Angle is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("中心Ｘ、中心Ｙまたは角度が数値ではありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' The centre goes into the same shared fields that DialogMove fills, so whichever of the
        ' two last closed with OK decides them.
        Xmove = CDbl(txtX.Text)
        Ymove = CDbl(txtY.Text)
        Angle = CDbl(txtAngle.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves all three fields unchanged.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
