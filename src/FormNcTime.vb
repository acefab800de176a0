''' <summary>
''' Shows the times of the last GetNcTime (NcModule.RapidTime, CutTime, in minutes) as
''' minutes:seconds. The caller sets LblFile before showing it.
''' </summary>
Public Class FormNcTime

    Private Sub FormNcTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblRapid.Text = MinSec(RapidTime)
        LblCut.Text = MinSec(CutTime)
        LblTotal.Text = MinSec(RapidTime + CutTime)
        If English Then
            Me.Text = "MACHINING TIME"
            Label1.Text = "File Name :"
            Label2.Text = "Rapid Time :"
            Label3.Text = "Cutting Time :"
            Label4.Text = "Total Time :"
            btnClose.Text = "CLOSE"
        End If
    End Sub

    ' 分 → "分:秒"（例: 2.5 → "2:30"）
    Private Function MinSec(ByVal t As Double) As String
        Dim s As Long = CLng(Math.Round(t * 60))
        Return Format(s \ 60, "0") & ":" & Format(s Mod 60, "00")
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
