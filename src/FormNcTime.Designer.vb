<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNcTime
    Inherits System.Windows.Forms.Form
    Friend WithEvents LblFile As New System.Windows.Forms.Label
End Class
