<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogRotate
    Inherits System.Windows.Forms.Form
End Class
