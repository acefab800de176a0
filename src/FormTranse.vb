' SKELETON: to be written
Public Class FormTranse
End Class
