' SKELETON: to be written
Public Class FormNCdisp
End Class
