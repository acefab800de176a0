' SKELETON: to be written
Public Class DialogRotate
End Class
