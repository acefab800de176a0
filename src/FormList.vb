''' <summary>
''' Lists the main coordinates Xvv, Yvv, Rvv(1..Num) that analysis2 computed.
''' </summary>
Public Class FormList

    Private Sub FormList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' Rows are numbered from 1 like the arrays, and Num 0 gives an empty list.
        For i = 1 To Num
            ' Each value is shown to three decimals, so 12.3456 appears as 12.346.
            DataGridView1.Rows.Add(i, Format(Xvv(i), "0.000"), Format(Yvv(i), "0.000"), Format(Rvv(i), "0.000"))
        Next
        If English Then
            Me.Text = "Main Coordinates"
            ColX.HeaderText = "X"
            ColY.HeaderText = "Y"
            ColR.HeaderText = "Corner R"
            btnClose.Text = "CLOSE"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
