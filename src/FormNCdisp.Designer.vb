<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNCdisp
    Inherits System.Windows.Forms.Form
End Class
