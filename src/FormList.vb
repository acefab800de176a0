' SKELETON: to be written
Public Class FormList
End Class
