' Stand-in for the maker's licence DLL EasyPro_UserMath.dll, which cannot be had here.
' It has only the members UserRightCheck.vb calls, and it always refuses: no answer of Ask
' matches a Reply, so UserCheckRight shows "EasyPro_UserMath.dll is broken." and returns False.
Namespace EasyPro_UserMath
    Public Class RightUser
        Public CustomerName As String = ""
        Public MachineName As String = ""

        ' Answers every request with an empty string, which never matches a Reply.
        Public Function Ask(ByVal Request As String) As String
            Return ""
        End Function

        Public Function PrName(ByVal Name As String) As String
            Return ""
        End Function

        Public Sub User(ByVal Question As String, ByRef Ucode1 As String, ByRef Ucode2 As String)
            Ucode1 = ""
            Ucode2 = ""
        End Sub
    End Class
End Namespace
