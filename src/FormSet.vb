' SKELETON: to be written
Public Class FormSet
End Class
