<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTranse
    Inherits System.Windows.Forms.Form
End Class
