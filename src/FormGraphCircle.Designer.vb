<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGraphCircle
    Inherits System.Windows.Forms.Form
End Class
