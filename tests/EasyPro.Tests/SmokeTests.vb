Public Class SmokeTests
    <Fact>
    Public Sub Licence_always_refuses()
        Dim u As New EasyPro_UserMath.RightUser
        Assert.Equal("", u.Ask("ABCDEFG"))
    End Sub
End Class
