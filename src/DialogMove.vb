' SKELETON: to be written
Public Class DialogMove
End Class
