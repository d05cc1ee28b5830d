<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogFind
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TxtFind = New System.Windows.Forms.TextBox()
        Me.BtFindNext = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TxtFind
        '
        Me.TxtFind.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtFind.Location = New System.Drawing.Point(12, 16)
        Me.TxtFind.Name = "TxtFind"
        Me.TxtFind.Size = New System.Drawing.Size(260, 26)
        Me.TxtFind.TabIndex = 0
        '
        'BtFindNext
        '
        Me.BtFindNext.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtFindNext.Location = New System.Drawing.Point(284, 10)
        Me.BtFindNext.Name = "BtFindNext"
        Me.BtFindNext.Size = New System.Drawing.Size(104, 38)
        Me.BtFindNext.TabIndex = 1
        Me.BtFindNext.Text = "Find Next"
        Me.BtFindNext.UseVisualStyleBackColor = True
        '
        'DialogFind
        '
        Me.AcceptButton = Me.BtFindNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 58)
        Me.Controls.Add(Me.BtFindNext)
        Me.Controls.Add(Me.TxtFind)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogFind"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtFind As TextBox
    Friend WithEvents BtFindNext As Button
End Class
