<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTranse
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnAddX = New System.Windows.Forms.Button
        Me.btnAddY = New System.Windows.Forms.Button
        Me.btnMirX = New System.Windows.Forms.Button
        Me.btnMirY = New System.Windows.Forms.Button
        Me.btnMirX2 = New System.Windows.Forms.Button
        Me.btnMirY2 = New System.Windows.Forms.Button
        Me.btnRev = New System.Windows.Forms.Button
        Me.btnMove = New System.Windows.Forms.Button
        Me.btnRot = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnAddX
        '
        Me.btnAddX.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddX.Location = New System.Drawing.Point(12, 12)
        Me.btnAddX.Name = "btnAddX"
        Me.btnAddX.Size = New System.Drawing.Size(180, 30)
        Me.btnAddX.TabIndex = 0
        Me.btnAddX.Tag = "1"
        Me.btnAddX.Text = "左右対称を追加"
        Me.btnAddX.UseVisualStyleBackColor = True
        '
        'btnAddY
        '
        Me.btnAddY.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddY.Location = New System.Drawing.Point(12, 48)
        Me.btnAddY.Name = "btnAddY"
        Me.btnAddY.Size = New System.Drawing.Size(180, 30)
        Me.btnAddY.TabIndex = 1
        Me.btnAddY.Tag = "2"
        Me.btnAddY.Text = "上下対称を追加"
        Me.btnAddY.UseVisualStyleBackColor = True
        '
        'btnMirX
        '
        Me.btnMirX.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMirX.Location = New System.Drawing.Point(12, 84)
        Me.btnMirX.Name = "btnMirX"
        Me.btnMirX.Size = New System.Drawing.Size(180, 30)
        Me.btnMirX.TabIndex = 2
        Me.btnMirX.Tag = "3"
        Me.btnMirX.Text = "左右反転（逆順）"
        Me.btnMirX.UseVisualStyleBackColor = True
        '
        'btnMirY
        '
        Me.btnMirY.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMirY.Location = New System.Drawing.Point(12, 120)
        Me.btnMirY.Name = "btnMirY"
        Me.btnMirY.Size = New System.Drawing.Size(180, 30)
        Me.btnMirY.TabIndex = 3
        Me.btnMirY.Tag = "4"
        Me.btnMirY.Text = "上下反転（逆順）"
        Me.btnMirY.UseVisualStyleBackColor = True
        '
        'btnMirX2
        '
        Me.btnMirX2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMirX2.Location = New System.Drawing.Point(12, 156)
        Me.btnMirX2.Name = "btnMirX2"
        Me.btnMirX2.Size = New System.Drawing.Size(180, 30)
        Me.btnMirX2.TabIndex = 4
        Me.btnMirX2.Tag = "5"
        Me.btnMirX2.Text = "左右反転（頂点）"
        Me.btnMirX2.UseVisualStyleBackColor = True
        '
        'btnMirY2
        '
        Me.btnMirY2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMirY2.Location = New System.Drawing.Point(202, 12)
        Me.btnMirY2.Name = "btnMirY2"
        Me.btnMirY2.Size = New System.Drawing.Size(180, 30)
        Me.btnMirY2.TabIndex = 5
        Me.btnMirY2.Tag = "6"
        Me.btnMirY2.Text = "上下反転（頂点）"
        Me.btnMirY2.UseVisualStyleBackColor = True
        '
        'btnRev
        '
        Me.btnRev.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRev.Location = New System.Drawing.Point(202, 48)
        Me.btnRev.Name = "btnRev"
        Me.btnRev.Size = New System.Drawing.Size(180, 30)
        Me.btnRev.TabIndex = 6
        Me.btnRev.Tag = "7"
        Me.btnRev.Text = "順番を逆にする"
        Me.btnRev.UseVisualStyleBackColor = True
        '
        'btnMove
        '
        Me.btnMove.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMove.Location = New System.Drawing.Point(202, 84)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Size = New System.Drawing.Size(180, 30)
        Me.btnMove.TabIndex = 7
        Me.btnMove.Tag = "8"
        Me.btnMove.Text = "移動"
        Me.btnMove.UseVisualStyleBackColor = True
        '
        'btnRot
        '
        Me.btnRot.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRot.Location = New System.Drawing.Point(202, 120)
        Me.btnRot.Name = "btnRot"
        Me.btnRot.Size = New System.Drawing.Size(180, 30)
        Me.btnRot.TabIndex = 8
        Me.btnRot.Tag = "9"
        Me.btnRot.Text = "回転"
        Me.btnRot.UseVisualStyleBackColor = True
        '
        'btnUndo
        '
        Me.btnUndo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUndo.Location = New System.Drawing.Point(202, 156)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(180, 30)
        Me.btnUndo.TabIndex = 9
        Me.btnUndo.Tag = "10"
        Me.btnUndo.Text = "元に戻す"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cancel_Button.Location = New System.Drawing.Point(292, 192)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 27)
        Me.Cancel_Button.TabIndex = 10
        Me.Cancel_Button.Text = "CANCEL"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'FormTranse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(394, 231)
        Me.Controls.Add(Me.btnAddX)
        Me.Controls.Add(Me.btnAddY)
        Me.Controls.Add(Me.btnMirX)
        Me.Controls.Add(Me.btnMirY)
        Me.Controls.Add(Me.btnMirX2)
        Me.Controls.Add(Me.btnMirY2)
        Me.Controls.Add(Me.btnRev)
        Me.Controls.Add(Me.btnMove)
        Me.Controls.Add(Me.btnRot)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTranse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データ変換"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAddX As System.Windows.Forms.Button
    Friend WithEvents btnAddY As System.Windows.Forms.Button
    Friend WithEvents btnMirX As System.Windows.Forms.Button
    Friend WithEvents btnMirY As System.Windows.Forms.Button
    Friend WithEvents btnMirX2 As System.Windows.Forms.Button
    Friend WithEvents btnMirY2 As System.Windows.Forms.Button
    Friend WithEvents btnRev As System.Windows.Forms.Button
    Friend WithEvents btnMove As System.Windows.Forms.Button
    Friend WithEvents btnRot As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
