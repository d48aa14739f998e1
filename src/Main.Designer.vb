<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.USART1 = New System.IO.Ports.SerialPort(Me.components)
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.PortComboBox = New System.Windows.Forms.ComboBox()
        Me.OpenPortButton = New System.Windows.Forms.Button()
        Me.GetDataFormButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'USART1
        '
        Me.USART1.ReadTimeout = 500
        Me.USART1.WriteTimeout = 500
        '
        'PortLabel
        '
        Me.PortLabel.AutoSize = True
        Me.PortLabel.Location = New System.Drawing.Point(12, 17)
        Me.PortLabel.Name = "PortLabel"
        Me.PortLabel.Size = New System.Drawing.Size(35, 12)
        Me.PortLabel.TabIndex = 0
        Me.PortLabel.Text = "串口:"
        '
        'PortComboBox
        '
        Me.PortComboBox.Location = New System.Drawing.Point(53, 13)
        Me.PortComboBox.Name = "PortComboBox"
        Me.PortComboBox.Size = New System.Drawing.Size(159, 20)
        Me.PortComboBox.TabIndex = 1
        '
        'OpenPortButton
        '
        Me.OpenPortButton.Location = New System.Drawing.Point(12, 42)
        Me.OpenPortButton.Name = "OpenPortButton"
        Me.OpenPortButton.Size = New System.Drawing.Size(200, 31)
        Me.OpenPortButton.TabIndex = 2
        Me.OpenPortButton.Text = "打开串口"
        Me.OpenPortButton.UseVisualStyleBackColor = True
        '
        'GetDataFormButton
        '
        Me.GetDataFormButton.Location = New System.Drawing.Point(12, 79)
        Me.GetDataFormButton.Name = "GetDataFormButton"
        Me.GetDataFormButton.Size = New System.Drawing.Size(200, 31)
        Me.GetDataFormButton.TabIndex = 3
        Me.GetDataFormButton.Text = "获取数据"
        Me.GetDataFormButton.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 122)
        Me.Controls.Add(Me.GetDataFormButton)
        Me.Controls.Add(Me.OpenPortButton)
        Me.Controls.Add(Me.PortComboBox)
        Me.Controls.Add(Me.PortLabel)
        Me.Name = "Main"
        Me.Text = "SP40"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents USART1 As System.IO.Ports.SerialPort
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents PortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OpenPortButton As System.Windows.Forms.Button
    Friend WithEvents GetDataFormButton As System.Windows.Forms.Button
End Class
