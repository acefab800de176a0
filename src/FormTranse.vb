''' <summary>
''' データ変換の選択。押したボタンの番号 (Tag 1～10) を SelectFlag に入れて閉じる。
''' 選ばずに閉じると SelectFlag は呼び出し側が入れた 0 のまま。
''' </summary>
Public Class FormTranse

    Private Sub FormTranse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English = True Then
            Me.Text = "Change Data"
            btnAddX.Text = "Add X mirror"
            btnAddY.Text = "Add Y mirror"
            btnMirX.Text = "Mirror X (reverse)"
            btnMirY.Text = "Mirror Y (reverse)"
            btnMirX2.Text = "Mirror X (same order)"
            btnMirY2.Text = "Mirror Y (same order)"
            btnRev.Text = "Reverse order"
            btnMove.Text = "Move"
            btnRot.Text = "Rotate"
            btnUndo.Text = "Undo"
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddX.Click, btnAddY.Click, btnMirX.Click, btnMirY.Click, btnMirX2.Click, btnMirY2.Click, btnRev.Click, btnMove.Click, btnRot.Click, btnUndo.Click
        ' Each button's Tag must hold a number, because CInt throws otherwise. btnEdit_Click maps
        ' 1 to 7 to backup and transform, 8 to move, 9 to rotate and 10 to restore.
        SelectFlag = CInt(CType(sender, Button).Tag)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' btnEdit_Click does not check the dialog result and reads only SelectFlag.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
