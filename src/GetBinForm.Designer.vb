<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GetBinForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GetBinForm))
        Me.GetBinProgressBar = New System.Windows.Forms.ProgressBar()
        Me.AnalysisHexButton = New System.Windows.Forms.Button()
        Me.FilePathButton = New System.Windows.Forms.Button()
        Me.HexFileListView = New System.Windows.Forms.ListView()
        Me.GetBinLog = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CleanBufButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'GetBinProgressBar
        '
        Me.GetBinProgressBar.BackColor = System.Drawing.SystemColors.Highlight
        Me.GetBinProgressBar.Location = New System.Drawing.Point(12, 12)
        Me.GetBinProgressBar.Name = "GetBinProgressBar"
        Me.GetBinProgressBar.Size = New System.Drawing.Size(429, 31)
        Me.GetBinProgressBar.Step = 1
        Me.GetBinProgressBar.TabIndex = 50
        Me.GetBinProgressBar.Tag = ""
        '
        'AnalysisHexButton
        '
        Me.AnalysisHexButton.Location = New System.Drawing.Point(447, 12)
        Me.AnalysisHexButton.Name = "AnalysisHexButton"
        Me.AnalysisHexButton.Size = New System.Drawing.Size(40, 31)
        Me.AnalysisHexButton.TabIndex = 49
        Me.AnalysisHexButton.UseVisualStyleBackColor = True
        '
        'FilePathButton
        '
        Me.FilePathButton.Location = New System.Drawing.Point(493, 12)
        Me.FilePathButton.Name = "FilePathButton"
        Me.FilePathButton.Size = New System.Drawing.Size(40, 31)
        Me.FilePathButton.TabIndex = 48
        Me.FilePathButton.UseVisualStyleBackColor = True
        '
        'HexFileListView
        '
        Me.HexFileListView.Alignment = System.Windows.Forms.ListViewAlignment.[Default]
        Me.HexFileListView.Location = New System.Drawing.Point(12, 47)
        Me.HexFileListView.Name = "HexFileListView"
        Me.HexFileListView.Size = New System.Drawing.Size(520, 454)
        Me.HexFileListView.TabIndex = 46
        Me.HexFileListView.UseCompatibleStateImageBehavior = False
        '
        'GetBinLog
        '
        Me.GetBinLog.Location = New System.Drawing.Point(533, 12)
        Me.GetBinLog.Multiline = True
        Me.GetBinLog.Name = "GetBinLog"
        Me.GetBinLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetBinLog.Size = New System.Drawing.Size(240, 442)
        Me.GetBinLog.TabIndex = 47
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.Tag = "0"
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "errorIco.png")
        Me.ImageList1.Images.SetKeyName(1, "rightIco.png")
        '
        'CleanBufButton
        '
        Me.CleanBufButton.Location = New System.Drawing.Point(533, 456)
        Me.CleanBufButton.Name = "CleanBufButton"
        Me.CleanBufButton.Size = New System.Drawing.Size(240, 45)
        Me.CleanBufButton.TabIndex = 61
        Me.CleanBufButton.UseVisualStyleBackColor = True
        '
        'GetBinForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 502)
        Me.Controls.Add(Me.CleanBufButton)
        Me.Controls.Add(Me.GetBinProgressBar)
        Me.Controls.Add(Me.AnalysisHexButton)
        Me.Controls.Add(Me.FilePathButton)
        Me.Controls.Add(Me.HexFileListView)
        Me.Controls.Add(Me.GetBinLog)
        Me.Name = "GetBinForm"
        Me.Text = "GetBin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GetBinProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents AnalysisHexButton As System.Windows.Forms.Button
    Friend WithEvents FilePathButton As System.Windows.Forms.Button
    Friend WithEvents HexFileListView As System.Windows.Forms.ListView
    Friend WithEvents GetBinLog As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CleanBufButton As System.Windows.Forms.Button
End Class
