' SKELETON: to be written
Public Class FormGraphCircle
End Class
