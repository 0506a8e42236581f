<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.DragPanel = New System.Windows.Forms.Panel()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DragPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DragPanel
        '
        Me.DragPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DragPanel.Controls.Add(Me.SubtitleLabel)
        Me.DragPanel.Controls.Add(Me.TitleLabel)
        Me.DragPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DragPanel.Location = New System.Drawing.Point(1, 1)
        Me.DragPanel.Name = ""
        Me.DragPanel.Size = New System.Drawing.Size(391, 170)
        Me.DragPanel.TabIndex = 0
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.Font = New System.Drawing.Font("", 8.0!)
        Me.SubtitleLabel.Location = New System.Drawing.Point(122, 88)
        Me.SubtitleLabel.Name = ""
        Me.SubtitleLabel.Size = New System.Drawing.Size(142, 13)
        Me.SubtitleLabel.TabIndex = 1
        Me.SubtitleLabel.Text = ""
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("", 16.0!)
        Me.TitleLabel.Location = New System.Drawing.Point(136, 55)
        Me.TitleLabel.Name = ""
        Me.TitleLabel.Size = New System.Drawing.Size(118, 30)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = ""
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkCyan
        Me.ClientSize = New System.Drawing.Size(393, 172)
        Me.Controls.Add(Me.DragPanel)
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Gainsboro
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = ""
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TransparencyKey = System.Drawing.Color.Red
        Me.DragPanel.ResumeLayout(False)
        Me.DragPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DragPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
End Class
