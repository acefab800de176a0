' SKELETON: to be written (reading issue)
Public Module NcModule
    Public Function GetData(ByVal UnitHosei As Double, ByVal NCflag As Integer, ByVal line As String, ByVal n As Integer, ByVal out() As Double) As Boolean
        Return False
    End Function
    Public Function GetNcTime(ByVal path As String) As Integer
        Return 1
    End Function
End Module
