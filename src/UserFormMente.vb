Imports System.Net.NetworkInformation
''' <summary>
''' このパソコンのユーザーコードを表示する。UserRightCheck.GetUsrCode がライセンスと比べる組で、
''' コード１がネットワークアダプタの種類、コード２がその物理アドレス。
''' </summary>
Public Class UserFormMente

    Private Sub UserFormMente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only English changes the captions; otherwise they stay as they are.
        If English Then
            Me.Text = "Maintenance"
            Label1.Text = "User codes of this computer"
            ColumnHeader1.Text = "User code 1"
            ColumnHeader2.Text = "User code 2"
            btnClose.Text = "Close"
        End If
        '   GetUsrCode と同じ並び、同じ書き方で
        For Each NIC As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            ' GetAllNetworkInterfaces returns every adapter, including ones that are down, so each
            ' gets a row; PhysicalAddress.ToString gives the hex digits with no separators.
            lvwCode.Items.Add(New ListViewItem(New String() {NIC.NetworkInterfaceType.ToString, NIC.GetPhysicalAddress().ToString}))
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
