<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGraphCircle
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolDisplay = New System.Windows.Forms.ToolStripButton
        Me.ToolXY = New System.Windows.Forms.ToolStripButton
        Me.ToolXZ = New System.Windows.Forms.ToolStripButton
        Me.ToolYZ = New System.Windows.Forms.ToolStripButton
        Me.ToolView1 = New System.Windows.Forms.ToolStripButton
        Me.ToolView1a = New System.Windows.Forms.ToolStripButton
        Me.ToolView2 = New System.Windows.Forms.ToolStripButton
        Me.ToolView3 = New System.Windows.Forms.ToolStripButton
        Me.ToolView3a = New System.Windows.Forms.ToolStripButton
        Me.ToolView4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolBtnCarline = New System.Windows.Forms.ToolStripButton
        Me.ToolBtnCentLine = New System.Windows.Forms.ToolStripButton
        Me.ToolBtnAxis = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolEnd = New System.Windows.Forms.ToolStripButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDisplay, Me.ToolXY, Me.ToolXZ, Me.ToolYZ, Me.ToolView1, Me.ToolView1a, Me.ToolView2, Me.ToolView3, Me.ToolView3a, Me.ToolView4, Me.ToolStripSeparator1, Me.ToolBtnCarline, Me.ToolBtnCentLine, Me.ToolBtnAxis, Me.ToolStripSeparator2, Me.ToolEnd})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(953, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolDisplay
        '
        Me.ToolDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.ToolDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolDisplay.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolDisplay.Name = "ToolDisplay"
        Me.ToolDisplay.Size = New System.Drawing.Size(60, 22)
        Me.ToolDisplay.Text = "再描画"
        '
        'ToolXY
        '
        Me.ToolXY.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolXY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolXY.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolXY.Name = "ToolXY"
        Me.ToolXY.Size = New System.Drawing.Size(51, 22)
        Me.ToolXY.Text = "  XY  "
        '
        'ToolXZ
        '
        Me.ToolXZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolXZ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolXZ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolXZ.Name = "ToolXZ"
        Me.ToolXZ.Size = New System.Drawing.Size(51, 22)
        Me.ToolXZ.Text = "  XZ  "
        '
        'ToolYZ
        '
        Me.ToolYZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolYZ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolYZ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolYZ.Name = "ToolYZ"
        Me.ToolYZ.Size = New System.Drawing.Size(50, 22)
        Me.ToolYZ.Text = "  YZ  "
        '
        'ToolView1
        '
        Me.ToolView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolView1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolView1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolView1.Name = "ToolView1"
        Me.ToolView1.Size = New System.Drawing.Size(51, 22)
        Me.ToolView1.Text = "View1"
        '
        'ToolView1a
        '
        Me.ToolView1a.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolView1a.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolView1a.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolView1a.Name = "ToolView1a"
        Me.ToolView1a.Size = New System.Drawing.Size(59, 22)
        Me.ToolView1a.Text = "View1a"
        '
        'ToolView2
        '
        Me.ToolView2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolView2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolView2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolView2.Name = "ToolView2"
        Me.ToolView2.Size = New System.Drawing.Size(51, 22)
        Me.ToolView2.Text = "View2"
        '
        'ToolView3
        '
        Me.ToolView3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolView3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolView3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolView3.Name = "ToolView3"
        Me.ToolView3.Size = New System.Drawing.Size(51, 22)
        Me.ToolView3.Text = "View3"
        '
        'ToolView3a
        '
        Me.ToolView3a.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.ToolView3a.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolView3a.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolView3a.Name = "ToolView3a"
        Me.ToolView3a.Size = New System.Drawing.Size(59, 22)
        Me.ToolView3a.Text = "View3a"
        '
        'ToolView4
        '
        Me.ToolView4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolView4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolView4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolView4.Name = "ToolView4"
        Me.ToolView4.Size = New System.Drawing.Size(51, 22)
        Me.ToolView4.Text = "View4"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBtnCarline
        '
        Me.ToolBtnCarline.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolBtnCarline.Checked = True
        Me.ToolBtnCarline.CheckOnClick = True
        Me.ToolBtnCarline.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBtnCarline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolBtnCarline.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBtnCarline.Name = "ToolBtnCarline"
        Me.ToolBtnCarline.Size = New System.Drawing.Size(71, 22)
        Me.ToolBtnCarline.Text = "カーライン"
        '
        'ToolBtnCentLine
        '
        Me.ToolBtnCentLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolBtnCentLine.Checked = True
        Me.ToolBtnCentLine.CheckOnClick = True
        Me.ToolBtnCentLine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBtnCentLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolBtnCentLine.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBtnCentLine.Name = "ToolBtnCentLine"
        Me.ToolBtnCentLine.Size = New System.Drawing.Size(88, 22)
        Me.ToolBtnCentLine.Text = "センターライン"
        '
        'ToolBtnAxis
        '
        Me.ToolBtnAxis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolBtnAxis.Checked = True
        Me.ToolBtnAxis.CheckOnClick = True
        Me.ToolBtnAxis.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBtnAxis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolBtnAxis.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBtnAxis.Name = "ToolBtnAxis"
        Me.ToolBtnAxis.Size = New System.Drawing.Size(60, 22)
        Me.ToolBtnAxis.Text = "座標系"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolEnd
        '
        Me.ToolEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolEnd.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolEnd.Name = "ToolEnd"
        Me.ToolEnd.Size = New System.Drawing.Size(52, 22)
        Me.ToolEnd.Text = "閉じる"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(953, 719)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'FormGraphCircle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 744)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "FormGraphCircle"
        Me.Text = "簡易輪郭　ＮＣ作図　（カーライン　ピッチ1０ｍｍ　早送り：黄　切削：白　輪郭：水色）"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolDisplay As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolXY As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolXZ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolYZ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolView1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolView1a As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolView2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolView3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolView3a As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolView4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolBtnCarline As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBtnCentLine As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBtnAxis As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolEnd As System.Windows.Forms.ToolStripButton
End Class
