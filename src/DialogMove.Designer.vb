<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogMove
    Inherits System.Windows.Forms.Form
End Class
