<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.TxtSrt1 = New System.Windows.Forms.TextBox()
        Me.TxtSrt2 = New System.Windows.Forms.TextBox()
        Me.TxtResult = New System.Windows.Forms.TextBox()
        Me.BtOpenSrt1 = New System.Windows.Forms.Button()
        Me.BtOpenSrt2 = New System.Windows.Forms.Button()
        Me.BtSwap = New System.Windows.Forms.Button()
        Me.BtSaveResult = New System.Windows.Forms.Button()
        Me.BtMerge = New System.Windows.Forms.Button()
        Me.BtSaveSrt1 = New System.Windows.Forms.Button()
        Me.BtSaveSrt2 = New System.Windows.Forms.Button()
        Me.LinkYoutube = New System.Windows.Forms.LinkLabel()
        Me.Ofd = New System.Windows.Forms.OpenFileDialog()
        Me.BtFormatSRT1 = New System.Windows.Forms.Button()
        Me.BtFormatSRT2 = New System.Windows.Forms.Button()
        Me.BtYouTube = New System.Windows.Forms.Button()
        Me.BtText = New System.Windows.Forms.Button()
        Me.BtCopySRT1 = New System.Windows.Forms.Button()
        Me.BtCopySRT2 = New System.Windows.Forms.Button()
        Me.BtCopyResult = New System.Windows.Forms.Button()
        Me.LinkTwitter = New System.Windows.Forms.LinkLabel()
        Me.Linkpixabay = New System.Windows.Forms.LinkLabel()
        Me.BtCheck = New System.Windows.Forms.Button()
        Me.BtBcc = New System.Windows.Forms.Button()
        Me.BtToEn = New System.Windows.Forms.Button()
        Me.BtToLeft = New System.Windows.Forms.Button()
        Me.CombLanguage = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'TxtSrt1
        '
        Me.TxtSrt1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtSrt1.Location = New System.Drawing.Point(12, 12)
        Me.TxtSrt1.MaxLength = 0
        Me.TxtSrt1.Multiline = True
        Me.TxtSrt1.Name = "TxtSrt1"
        Me.TxtSrt1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtSrt1.Size = New System.Drawing.Size(346, 598)
        Me.TxtSrt1.TabIndex = 0
        Me.TxtSrt1.TabStop = False
        '
        'TxtSrt2
        '
        Me.TxtSrt2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtSrt2.Location = New System.Drawing.Point(376, 12)
        Me.TxtSrt2.MaxLength = 0
        Me.TxtSrt2.Multiline = True
        Me.TxtSrt2.Name = "TxtSrt2"
        Me.TxtSrt2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtSrt2.Size = New System.Drawing.Size(346, 598)
        Me.TxtSrt2.TabIndex = 0
        Me.TxtSrt2.TabStop = False
        '
        'TxtResult
        '
        Me.TxtResult.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TxtResult.Location = New System.Drawing.Point(738, 12)
        Me.TxtResult.MaxLength = 0
        Me.TxtResult.Multiline = True
        Me.TxtResult.Name = "TxtResult"
        Me.TxtResult.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtResult.Size = New System.Drawing.Size(346, 598)
        Me.TxtResult.TabIndex = 0
        Me.TxtResult.TabStop = False
        '
        'BtOpenSrt1
        '
        Me.BtOpenSrt1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtOpenSrt1.Location = New System.Drawing.Point(180, 672)
        Me.BtOpenSrt1.Name = "BtOpenSrt1"
        Me.BtOpenSrt1.Size = New System.Drawing.Size(86, 38)
        Me.BtOpenSrt1.TabIndex = 0
        Me.BtOpenSrt1.Text = "Open"
        Me.BtOpenSrt1.UseVisualStyleBackColor = True
        '
        'BtOpenSrt2
        '
        Me.BtOpenSrt2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtOpenSrt2.Location = New System.Drawing.Point(544, 672)
        Me.BtOpenSrt2.Name = "BtOpenSrt2"
        Me.BtOpenSrt2.Size = New System.Drawing.Size(86, 38)
        Me.BtOpenSrt2.TabIndex = 1
        Me.BtOpenSrt2.Text = "Open"
        Me.BtOpenSrt2.UseVisualStyleBackColor = True
        '
        'BtSwap
        '
        Me.BtSwap.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtSwap.Location = New System.Drawing.Point(814, 672)
        Me.BtSwap.Name = "BtSwap"
        Me.BtSwap.Size = New System.Drawing.Size(86, 38)
        Me.BtSwap.TabIndex = 1
        Me.BtSwap.TabStop = False
        Me.BtSwap.Text = "Swap"
        Me.BtSwap.UseVisualStyleBackColor = True
        '
        'BtSaveResult
        '
        Me.BtSaveResult.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtSaveResult.Location = New System.Drawing.Point(998, 672)
        Me.BtSaveResult.Name = "BtSaveResult"
        Me.BtSaveResult.Size = New System.Drawing.Size(86, 38)
        Me.BtSaveResult.TabIndex = 3
        Me.BtSaveResult.TabStop = False
        Me.BtSaveResult.Text = "Save"
        Me.BtSaveResult.UseVisualStyleBackColor = True
        '
        'BtMerge
        '
        Me.BtMerge.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtMerge.Location = New System.Drawing.Point(906, 672)
        Me.BtMerge.Name = "BtMerge"
        Me.BtMerge.Size = New System.Drawing.Size(86, 38)
        Me.BtMerge.TabIndex = 2
        Me.BtMerge.Text = "Merge"
        Me.BtMerge.UseVisualStyleBackColor = True
        '
        'BtSaveSrt1
        '
        Me.BtSaveSrt1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtSaveSrt1.Location = New System.Drawing.Point(272, 672)
        Me.BtSaveSrt1.Name = "BtSaveSrt1"
        Me.BtSaveSrt1.Size = New System.Drawing.Size(86, 38)
        Me.BtSaveSrt1.TabIndex = 1
        Me.BtSaveSrt1.TabStop = False
        Me.BtSaveSrt1.Text = "Save"
        Me.BtSaveSrt1.UseVisualStyleBackColor = True
        '
        'BtSaveSrt2
        '
        Me.BtSaveSrt2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtSaveSrt2.Location = New System.Drawing.Point(636, 672)
        Me.BtSaveSrt2.Name = "BtSaveSrt2"
        Me.BtSaveSrt2.Size = New System.Drawing.Size(86, 38)
        Me.BtSaveSrt2.TabIndex = 1
        Me.BtSaveSrt2.TabStop = False
        Me.BtSaveSrt2.Text = "Save"
        Me.BtSaveSrt2.UseVisualStyleBackColor = True
        '
        'LinkYoutube
        '
        Me.LinkYoutube.AutoSize = True
        Me.LinkYoutube.Font = New System.Drawing.Font("宋体", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkYoutube.Location = New System.Drawing.Point(18, 633)
        Me.LinkYoutube.Name = "LinkYoutube"
        Me.LinkYoutube.Size = New System.Drawing.Size(141, 19)
        Me.LinkYoutube.TabIndex = 4
        Me.LinkYoutube.TabStop = True
        Me.LinkYoutube.Text = "Instructions"
        '
        'Ofd
        '
        Me.Ofd.FileName = """*.srt"""
        '
        'BtFormatSRT1
        '
        Me.BtFormatSRT1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtFormatSRT1.Location = New System.Drawing.Point(88, 672)
        Me.BtFormatSRT1.Name = "BtFormatSRT1"
        Me.BtFormatSRT1.Size = New System.Drawing.Size(86, 38)
        Me.BtFormatSRT1.TabIndex = 0
        Me.BtFormatSRT1.TabStop = False
        Me.BtFormatSRT1.Text = "Format"
        Me.BtFormatSRT1.UseVisualStyleBackColor = True
        '
        'BtFormatSRT2
        '
        Me.BtFormatSRT2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtFormatSRT2.Location = New System.Drawing.Point(452, 672)
        Me.BtFormatSRT2.Name = "BtFormatSRT2"
        Me.BtFormatSRT2.Size = New System.Drawing.Size(86, 38)
        Me.BtFormatSRT2.TabIndex = 0
        Me.BtFormatSRT2.TabStop = False
        Me.BtFormatSRT2.Text = "Format"
        Me.BtFormatSRT2.UseVisualStyleBackColor = True
        '
        'BtYouTube
        '
        Me.BtYouTube.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtYouTube.Location = New System.Drawing.Point(636, 621)
        Me.BtYouTube.Name = "BtYouTube"
        Me.BtYouTube.Size = New System.Drawing.Size(86, 38)
        Me.BtYouTube.TabIndex = 0
        Me.BtYouTube.TabStop = False
        Me.BtYouTube.Text = "YouTube"
        Me.BtYouTube.UseVisualStyleBackColor = True
        '
        'BtText
        '
        Me.BtText.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtText.Location = New System.Drawing.Point(544, 621)
        Me.BtText.Name = "BtText"
        Me.BtText.Size = New System.Drawing.Size(86, 37)
        Me.BtText.TabIndex = 6
        Me.BtText.TabStop = False
        Me.BtText.Text = "Text"
        Me.BtText.UseVisualStyleBackColor = True
        '
        'BtCopySRT1
        '
        Me.BtCopySRT1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtCopySRT1.Location = New System.Drawing.Point(12, 672)
        Me.BtCopySRT1.Name = "BtCopySRT1"
        Me.BtCopySRT1.Size = New System.Drawing.Size(70, 38)
        Me.BtCopySRT1.TabIndex = 7
        Me.BtCopySRT1.TabStop = False
        Me.BtCopySRT1.Text = "Copy"
        Me.BtCopySRT1.UseVisualStyleBackColor = True
        '
        'BtCopySRT2
        '
        Me.BtCopySRT2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtCopySRT2.Location = New System.Drawing.Point(376, 672)
        Me.BtCopySRT2.Name = "BtCopySRT2"
        Me.BtCopySRT2.Size = New System.Drawing.Size(70, 38)
        Me.BtCopySRT2.TabIndex = 8
        Me.BtCopySRT2.TabStop = False
        Me.BtCopySRT2.Text = "Copy"
        Me.BtCopySRT2.UseVisualStyleBackColor = True
        '
        'BtCopyResult
        '
        Me.BtCopyResult.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtCopyResult.Location = New System.Drawing.Point(738, 672)
        Me.BtCopyResult.Name = "BtCopyResult"
        Me.BtCopyResult.Size = New System.Drawing.Size(70, 38)
        Me.BtCopyResult.TabIndex = 9
        Me.BtCopyResult.TabStop = False
        Me.BtCopyResult.Text = "Copy"
        Me.BtCopyResult.UseVisualStyleBackColor = True
        '
        'LinkTwitter
        '
        Me.LinkTwitter.AutoSize = True
        Me.LinkTwitter.Font = New System.Drawing.Font("宋体", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkTwitter.Location = New System.Drawing.Point(777, 634)
        Me.LinkTwitter.Name = "LinkTwitter"
        Me.LinkTwitter.Size = New System.Drawing.Size(86, 19)
        Me.LinkTwitter.TabIndex = 12
        Me.LinkTwitter.TabStop = True
        Me.LinkTwitter.Text = "Twitter"
        '
        'Linkpixabay
        '
        Me.Linkpixabay.AutoSize = True
        Me.Linkpixabay.Font = New System.Drawing.Font("宋体", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Linkpixabay.Location = New System.Drawing.Point(372, 633)
        Me.Linkpixabay.Name = "Linkpixabay"
        Me.Linkpixabay.Size = New System.Drawing.Size(86, 19)
        Me.Linkpixabay.TabIndex = 11
        Me.Linkpixabay.TabStop = True
        Me.Linkpixabay.Text = "Pixabay"
        '
        'BtCheck
        '
        Me.BtCheck.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtCheck.Location = New System.Drawing.Point(998, 624)
        Me.BtCheck.Name = "BtCheck"
        Me.BtCheck.Size = New System.Drawing.Size(86, 38)
        Me.BtCheck.TabIndex = 13
        Me.BtCheck.Text = "Check"
        Me.BtCheck.UseVisualStyleBackColor = True
        '
        'BtBcc
        '
        Me.BtBcc.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtBcc.Location = New System.Drawing.Point(180, 624)
        Me.BtBcc.Name = "BtBcc"
        Me.BtBcc.Size = New System.Drawing.Size(68, 38)
        Me.BtBcc.TabIndex = 14
        Me.BtBcc.TabStop = False
        Me.BtBcc.Text = "BCC"
        Me.BtBcc.UseVisualStyleBackColor = True
        '
        'BtToEn
        '
        Me.BtToEn.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtToEn.Location = New System.Drawing.Point(254, 624)
        Me.BtToEn.Name = "BtToEn"
        Me.BtToEn.Size = New System.Drawing.Size(104, 38)
        Me.BtToEn.TabIndex = 15
        Me.BtToEn.Text = "Translate"
        Me.BtToEn.UseVisualStyleBackColor = True
        '
        'BtToLeft
        '
        Me.BtToLeft.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BtToLeft.Location = New System.Drawing.Point(906, 626)
        Me.BtToLeft.Name = "BtToLeft"
        Me.BtToLeft.Size = New System.Drawing.Size(86, 38)
        Me.BtToLeft.TabIndex = 16
        Me.BtToLeft.Text = "To Left"
        Me.BtToLeft.UseVisualStyleBackColor = True
        '
        'CombLanguage
        '
        Me.CombLanguage.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CombLanguage.FormattingEnabled = True
        Me.CombLanguage.Items.AddRange(New Object() {"en", "zh", "jp", "kor", "th", "vie", "ru"})
        Me.CombLanguage.Location = New System.Drawing.Point(476, 632)
        Me.CombLanguage.Name = "CombLanguage"
        Me.CombLanguage.Size = New System.Drawing.Size(62, 28)
        Me.CombLanguage.TabIndex = 17
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1098, 722)
        Me.Controls.Add(Me.CombLanguage)
        Me.Controls.Add(Me.BtToLeft)
        Me.Controls.Add(Me.BtToEn)
        Me.Controls.Add(Me.BtBcc)
        Me.Controls.Add(Me.BtCheck)
        Me.Controls.Add(Me.Linkpixabay)
        Me.Controls.Add(Me.LinkTwitter)
        Me.Controls.Add(Me.BtCopyResult)
        Me.Controls.Add(Me.BtCopySRT2)
        Me.Controls.Add(Me.BtCopySRT1)
        Me.Controls.Add(Me.BtText)
        Me.Controls.Add(Me.LinkYoutube)
        Me.Controls.Add(Me.BtSaveResult)
        Me.Controls.Add(Me.BtMerge)
        Me.Controls.Add(Me.BtSwap)
        Me.Controls.Add(Me.BtSaveSrt2)
        Me.Controls.Add(Me.BtOpenSrt2)
        Me.Controls.Add(Me.BtSaveSrt1)
        Me.Controls.Add(Me.BtYouTube)
        Me.Controls.Add(Me.BtFormatSRT2)
        Me.Controls.Add(Me.BtFormatSRT1)
        Me.Controls.Add(Me.BtOpenSrt1)
        Me.Controls.Add(Me.TxtResult)
        Me.Controls.Add(Me.TxtSrt2)
        Me.Controls.Add(Me.TxtSrt1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Subtitles Merging"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtSrt1 As TextBox
    Friend WithEvents TxtSrt2 As TextBox
    Friend WithEvents TxtResult As TextBox
    Friend WithEvents BtOpenSrt1 As Button
    Friend WithEvents BtOpenSrt2 As Button
    Friend WithEvents BtSwap As Button
    Friend WithEvents BtSaveResult As Button
    Friend WithEvents BtMerge As Button
    Friend WithEvents BtSaveSrt1 As Button
    Friend WithEvents BtSaveSrt2 As Button
    Friend WithEvents LinkYoutube As LinkLabel
    Friend WithEvents Ofd As OpenFileDialog
    Friend WithEvents BtFormatSRT1 As Button
    Friend WithEvents BtFormatSRT2 As Button
    Friend WithEvents BtYouTube As Button
    Friend WithEvents BtText As Button
    Friend WithEvents BtCopySRT1 As Button
    Friend WithEvents BtCopySRT2 As Button
    Friend WithEvents BtCopyResult As Button
    Friend WithEvents LinkTwitter As LinkLabel
    Friend WithEvents Linkpixabay As LinkLabel
    Friend WithEvents BtCheck As Button
    Friend WithEvents BtBcc As Button
    Friend WithEvents BtToEn As Button
    Friend WithEvents BtToLeft As Button
    Friend WithEvents CombLanguage As ComboBox
End Class
