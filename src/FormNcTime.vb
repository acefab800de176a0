' SKELETON: to be written
Public Class FormNcTime
End Class
