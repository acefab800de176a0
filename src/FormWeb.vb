' SKELETON: to be written
Public Class FormWeb
End Class
