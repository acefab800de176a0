' SKELETON: to be written
Public Class UserFormMente
End Class
