Partial Class FormProfileRC
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents rbnLine2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtR2 As System.Windows.Forms.TextBox
    Friend WithEvents rbnArc2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtX2 As System.Windows.Forms.TextBox
    Friend WithEvents rbnCood2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnAuto2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtLeng2 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtY2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtDepth As System.Windows.Forms.TextBox
    Friend WithEvents btnDisp As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnSame As System.Windows.Forms.RadioButton
    Friend WithEvents rbnRapid As System.Windows.Forms.RadioButton
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CnerR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Angl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BX2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BY2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Angl2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents [Type] As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
