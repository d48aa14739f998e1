<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GetDataForm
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
        Me.ErrorNumLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReceivedNumLabel = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ReGetDataCheckBox = New System.Windows.Forms.CheckBox()
        Me.VoltageMvLabel = New System.Windows.Forms.Label()
        Me.VoltageVLabel = New System.Windows.Forms.Label()
        Me.VoltageGroupBox = New System.Windows.Forms.GroupBox()
        Me.GetDataButtun = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.AccelerationGGroupBox = New System.Windows.Forms.GroupBox()
        Me.AccelerationGLabel = New System.Windows.Forms.Label()
        Me.PressureGroupBox = New System.Windows.Forms.GroupBox()
        Me.PressurePsiLabel = New System.Windows.Forms.Label()
        Me.PressureBarLabel = New System.Windows.Forms.Label()
        Me.PressureKpaLabel = New System.Windows.Forms.Label()
        Me.TemperatureGroupBox = New System.Windows.Forms.GroupBox()
        Me.TemperatureFLabel = New System.Windows.Forms.Label()
        Me.TemperatureCLabel = New System.Windows.Forms.Label()
        Me.GetBinLineDataButton = New System.Windows.Forms.Button()
        Me.AddrVal1Label = New System.Windows.Forms.Label()
        Me.AddrTextBox = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Log = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.AddrVal2Label = New System.Windows.Forms.Label()
        Me.AddrVal3Label = New System.Windows.Forms.Label()
        Me.AddrVal4Label = New System.Windows.Forms.Label()
        Me.Addr1Label = New System.Windows.Forms.Label()
        Me.Addr2Label = New System.Windows.Forms.Label()
        Me.Addr3Label = New System.Windows.Forms.Label()
        Me.Addr4Label = New System.Windows.Forms.Label()
        Me.CleanBufButton = New System.Windows.Forms.Button()
        Me.GetBinDataButton = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.IDGroupBox = New System.Windows.Forms.GroupBox()
        Me.ChipPCodeLabel = New System.Windows.Forms.Label()
        Me.ChipIDLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.VoltageGroupBox.SuspendLayout()
        Me.AccelerationGGroupBox.SuspendLayout()
        Me.PressureGroupBox.SuspendLayout()
        Me.TemperatureGroupBox.SuspendLayout()
        Me.IDGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorNumLabel
        '
        Me.ErrorNumLabel.AutoSize = True
        Me.ErrorNumLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ErrorNumLabel.Location = New System.Drawing.Point(187, 195)
        Me.ErrorNumLabel.Name = "ErrorNumLabel"
        Me.ErrorNumLabel.Size = New System.Drawing.Size(29, 12)
        Me.ErrorNumLabel.TabIndex = 34
        Me.ErrorNumLabel.Text = "0000"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(116, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Received:"
        '
        'ReceivedNumLabel
        '
        Me.ReceivedNumLabel.AutoSize = True
        Me.ReceivedNumLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ReceivedNumLabel.Location = New System.Drawing.Point(181, 183)
        Me.ReceivedNumLabel.Name = "ReceivedNumLabel"
        Me.ReceivedNumLabel.Size = New System.Drawing.Size(35, 12)
        Me.ReceivedNumLabel.TabIndex = 32
        Me.ReceivedNumLabel.Text = "00000"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(116, 195)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Error:"
        '
        'ReGetDataCheckBox
        '
        Me.ReGetDataCheckBox.AutoSize = True
        Me.ReGetDataCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ReGetDataCheckBox.Location = New System.Drawing.Point(116, 210)
        Me.ReGetDataCheckBox.Name = "ReGetDataCheckBox"
        Me.ReGetDataCheckBox.Size = New System.Drawing.Size(96, 16)
        Me.ReGetDataCheckBox.TabIndex = 36
        Me.ReGetDataCheckBox.Text = "循环获取数据"
        Me.ReGetDataCheckBox.UseVisualStyleBackColor = True
        '
        'VoltageMvLabel
        '
        Me.VoltageMvLabel.AutoSize = True
        Me.VoltageMvLabel.Location = New System.Drawing.Point(18, 21)
        Me.VoltageMvLabel.Name = "VoltageMvLabel"
        Me.VoltageMvLabel.Size = New System.Drawing.Size(65, 12)
        Me.VoltageMvLabel.TabIndex = 0
        Me.VoltageMvLabel.Text = "0000.000mV"
        '
        'VoltageVLabel
        '
        Me.VoltageVLabel.AutoSize = True
        Me.VoltageVLabel.Location = New System.Drawing.Point(36, 33)
        Me.VoltageVLabel.Name = "VoltageVLabel"
        Me.VoltageVLabel.Size = New System.Drawing.Size(41, 12)
        Me.VoltageVLabel.TabIndex = 1
        Me.VoltageVLabel.Text = "0.000V"
        '
        'VoltageGroupBox
        '
        Me.VoltageGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.VoltageGroupBox.Controls.Add(Me.VoltageVLabel)
        Me.VoltageGroupBox.Controls.Add(Me.VoltageMvLabel)
        Me.VoltageGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VoltageGroupBox.Location = New System.Drawing.Point(117, 117)
        Me.VoltageGroupBox.Name = "VoltageGroupBox"
        Me.VoltageGroupBox.Size = New System.Drawing.Size(99, 60)
        Me.VoltageGroupBox.TabIndex = 40
        Me.VoltageGroupBox.TabStop = False
        Me.VoltageGroupBox.Text = "电池电压:"
        '
        'GetDataButtun
        '
        Me.GetDataButtun.Location = New System.Drawing.Point(12, 182)
        Me.GetDataButtun.Name = "GetDataButtun"
        Me.GetDataButtun.Size = New System.Drawing.Size(98, 44)
        Me.GetDataButtun.TabIndex = 41
        Me.GetDataButtun.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(-5, 232)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(235, 10)
        Me.GroupBox5.TabIndex = 42
        Me.GroupBox5.TabStop = False
        '
        'AccelerationGGroupBox
        '
        Me.AccelerationGGroupBox.Controls.Add(Me.AccelerationGLabel)
        Me.AccelerationGGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AccelerationGGroupBox.Location = New System.Drawing.Point(12, 117)
        Me.AccelerationGGroupBox.Name = "AccelerationGGroupBox"
        Me.AccelerationGGroupBox.Size = New System.Drawing.Size(99, 60)
        Me.AccelerationGGroupBox.TabIndex = 43
        Me.AccelerationGGroupBox.TabStop = False
        Me.AccelerationGGroupBox.Text = "重力加速度:"
        '
        'AccelerationGLabel
        '
        Me.AccelerationGLabel.AutoSize = True
        Me.AccelerationGLabel.Location = New System.Drawing.Point(24, 27)
        Me.AccelerationGLabel.Name = "AccelerationGLabel"
        Me.AccelerationGLabel.Size = New System.Drawing.Size(53, 12)
        Me.AccelerationGLabel.TabIndex = 0
        Me.AccelerationGLabel.Text = "00.0000g"
        '
        'PressureGroupBox
        '
        Me.PressureGroupBox.Controls.Add(Me.PressurePsiLabel)
        Me.PressureGroupBox.Controls.Add(Me.PressureBarLabel)
        Me.PressureGroupBox.Controls.Add(Me.PressureKpaLabel)
        Me.PressureGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PressureGroupBox.Location = New System.Drawing.Point(12, 52)
        Me.PressureGroupBox.Name = "PressureGroupBox"
        Me.PressureGroupBox.Size = New System.Drawing.Size(99, 60)
        Me.PressureGroupBox.TabIndex = 44
        Me.PressureGroupBox.TabStop = False
        Me.PressureGroupBox.Text = "气压:"
        '
        'PressurePsiLabel
        '
        Me.PressurePsiLabel.AutoSize = True
        Me.PressurePsiLabel.Location = New System.Drawing.Point(19, 28)
        Me.PressurePsiLabel.Name = "PressurePsiLabel"
        Me.PressurePsiLabel.Size = New System.Drawing.Size(65, 12)
        Me.PressurePsiLabel.TabIndex = 2
        Me.PressurePsiLabel.Text = "00.0000Psi"
        '
        'PressureBarLabel
        '
        Me.PressureBarLabel.AutoSize = True
        Me.PressureBarLabel.Location = New System.Drawing.Point(19, 40)
        Me.PressureBarLabel.Name = "PressureBarLabel"
        Me.PressureBarLabel.Size = New System.Drawing.Size(65, 12)
        Me.PressureBarLabel.TabIndex = 1
        Me.PressureBarLabel.Text = "0.00000Bar"
        '
        'PressureKpaLabel
        '
        Me.PressureKpaLabel.AutoSize = True
        Me.PressureKpaLabel.Location = New System.Drawing.Point(13, 16)
        Me.PressureKpaLabel.Name = "PressureKpaLabel"
        Me.PressureKpaLabel.Size = New System.Drawing.Size(71, 12)
        Me.PressureKpaLabel.TabIndex = 0
        Me.PressureKpaLabel.Text = "000.0000kPa"
        '
        'TemperatureGroupBox
        '
        Me.TemperatureGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.TemperatureGroupBox.Controls.Add(Me.TemperatureFLabel)
        Me.TemperatureGroupBox.Controls.Add(Me.TemperatureCLabel)
        Me.TemperatureGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TemperatureGroupBox.Location = New System.Drawing.Point(117, 52)
        Me.TemperatureGroupBox.Name = "TemperatureGroupBox"
        Me.TemperatureGroupBox.Size = New System.Drawing.Size(99, 60)
        Me.TemperatureGroupBox.TabIndex = 45
        Me.TemperatureGroupBox.TabStop = False
        Me.TemperatureGroupBox.Text = "温度:"
        '
        'TemperatureFLabel
        '
        Me.TemperatureFLabel.AutoSize = True
        Me.TemperatureFLabel.Location = New System.Drawing.Point(24, 33)
        Me.TemperatureFLabel.Name = "TemperatureFLabel"
        Me.TemperatureFLabel.Size = New System.Drawing.Size(53, 12)
        Me.TemperatureFLabel.TabIndex = 1
        Me.TemperatureFLabel.Text = "00.000℉"
        '
        'TemperatureCLabel
        '
        Me.TemperatureCLabel.AutoSize = True
        Me.TemperatureCLabel.Location = New System.Drawing.Point(24, 21)
        Me.TemperatureCLabel.Name = "TemperatureCLabel"
        Me.TemperatureCLabel.Size = New System.Drawing.Size(53, 12)
        Me.TemperatureCLabel.TabIndex = 0
        Me.TemperatureCLabel.Text = "00.000℃"
        '
        'GetBinLineDataButton
        '
        Me.GetBinLineDataButton.Location = New System.Drawing.Point(180, 242)
        Me.GetBinLineDataButton.Name = "GetBinLineDataButton"
        Me.GetBinLineDataButton.Size = New System.Drawing.Size(32, 30)
        Me.GetBinLineDataButton.TabIndex = 46
        Me.GetBinLineDataButton.UseVisualStyleBackColor = True
        '
        'AddrVal1Label
        '
        Me.AddrVal1Label.AutoSize = True
        Me.AddrVal1Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AddrVal1Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddrVal1Label.Location = New System.Drawing.Point(60, 272)
        Me.AddrVal1Label.Name = "AddrVal1Label"
        Me.AddrVal1Label.Size = New System.Drawing.Size(149, 12)
        Me.AddrVal1Label.TabIndex = 47
        Me.AddrVal1Label.Text = "00,00,00,00,00,00,00,00,"
        '
        'AddrTextBox
        '
        Me.AddrTextBox.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AddrTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddrTextBox.Location = New System.Drawing.Point(60, 248)
        Me.AddrTextBox.Name = "AddrTextBox"
        Me.AddrTextBox.Size = New System.Drawing.Size(114, 21)
        Me.AddrTextBox.TabIndex = 49
        Me.AddrTextBox.Text = "C000"
        Me.AddrTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(13, 251)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Addr :"
        '
        'Log
        '
        Me.Log.Location = New System.Drawing.Point(3, 391)
        Me.Log.Multiline = True
        Me.Log.Name = "Log"
        Me.Log.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Log.Size = New System.Drawing.Size(220, 139)
        Me.Log.TabIndex = 51
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(-5, 322)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(235, 10)
        Me.GroupBox6.TabIndex = 52
        Me.GroupBox6.TabStop = False
        '
        'AddrVal2Label
        '
        Me.AddrVal2Label.AutoSize = True
        Me.AddrVal2Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AddrVal2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddrVal2Label.Location = New System.Drawing.Point(60, 284)
        Me.AddrVal2Label.Name = "AddrVal2Label"
        Me.AddrVal2Label.Size = New System.Drawing.Size(149, 12)
        Me.AddrVal2Label.TabIndex = 53
        Me.AddrVal2Label.Text = "00,00,00,00,00,00,00,00,"
        '
        'AddrVal3Label
        '
        Me.AddrVal3Label.AutoSize = True
        Me.AddrVal3Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AddrVal3Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddrVal3Label.Location = New System.Drawing.Point(60, 296)
        Me.AddrVal3Label.Name = "AddrVal3Label"
        Me.AddrVal3Label.Size = New System.Drawing.Size(149, 12)
        Me.AddrVal3Label.TabIndex = 54
        Me.AddrVal3Label.Text = "00,00,00,00,00,00,00,00,"
        '
        'AddrVal4Label
        '
        Me.AddrVal4Label.AutoSize = True
        Me.AddrVal4Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.AddrVal4Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddrVal4Label.Location = New System.Drawing.Point(60, 308)
        Me.AddrVal4Label.Name = "AddrVal4Label"
        Me.AddrVal4Label.Size = New System.Drawing.Size(149, 12)
        Me.AddrVal4Label.TabIndex = 55
        Me.AddrVal4Label.Text = "00,00,00,00,00,00,00,00,"
        '
        'Addr1Label
        '
        Me.Addr1Label.AutoSize = True
        Me.Addr1Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Addr1Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Addr1Label.Location = New System.Drawing.Point(13, 272)
        Me.Addr1Label.Name = "Addr1Label"
        Me.Addr1Label.Size = New System.Drawing.Size(41, 12)
        Me.Addr1Label.TabIndex = 56
        Me.Addr1Label.Text = "C000H:"
        '
        'Addr2Label
        '
        Me.Addr2Label.AutoSize = True
        Me.Addr2Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Addr2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Addr2Label.Location = New System.Drawing.Point(13, 284)
        Me.Addr2Label.Name = "Addr2Label"
        Me.Addr2Label.Size = New System.Drawing.Size(41, 12)
        Me.Addr2Label.TabIndex = 57
        Me.Addr2Label.Text = "C008H:"
        '
        'Addr3Label
        '
        Me.Addr3Label.AutoSize = True
        Me.Addr3Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Addr3Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Addr3Label.Location = New System.Drawing.Point(13, 296)
        Me.Addr3Label.Name = "Addr3Label"
        Me.Addr3Label.Size = New System.Drawing.Size(41, 12)
        Me.Addr3Label.TabIndex = 58
        Me.Addr3Label.Text = "C010H:"
        '
        'Addr4Label
        '
        Me.Addr4Label.AutoSize = True
        Me.Addr4Label.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Addr4Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Addr4Label.Location = New System.Drawing.Point(13, 308)
        Me.Addr4Label.Name = "Addr4Label"
        Me.Addr4Label.Size = New System.Drawing.Size(41, 12)
        Me.Addr4Label.TabIndex = 59
        Me.Addr4Label.Text = "C018H:"
        '
        'CleanBufButton
        '
        Me.CleanBufButton.Location = New System.Drawing.Point(1, 533)
        Me.CleanBufButton.Name = "CleanBufButton"
        Me.CleanBufButton.Size = New System.Drawing.Size(222, 45)
        Me.CleanBufButton.TabIndex = 60
        Me.CleanBufButton.UseVisualStyleBackColor = True
        '
        'GetBinDataButton
        '
        Me.GetBinDataButton.Location = New System.Drawing.Point(1, 335)
        Me.GetBinDataButton.Name = "GetBinDataButton"
        Me.GetBinDataButton.Size = New System.Drawing.Size(222, 45)
        Me.GetBinDataButton.TabIndex = 61
        Me.GetBinDataButton.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Location = New System.Drawing.Point(-5, 376)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(235, 10)
        Me.GroupBox7.TabIndex = 53
        Me.GroupBox7.TabStop = False
        '
        'IDGroupBox
        '
        Me.IDGroupBox.Controls.Add(Me.ChipPCodeLabel)
        Me.IDGroupBox.Controls.Add(Me.ChipIDLabel)
        Me.IDGroupBox.Controls.Add(Me.Label3)
        Me.IDGroupBox.Controls.Add(Me.Label2)
        Me.IDGroupBox.Location = New System.Drawing.Point(12, 6)
        Me.IDGroupBox.Name = "IDGroupBox"
        Me.IDGroupBox.Size = New System.Drawing.Size(204, 40)
        Me.IDGroupBox.TabIndex = 1
        Me.IDGroupBox.TabStop = False
        Me.IDGroupBox.Text = "SP40芯片ID:"
        '
        'ChipPCodeLabel
        '
        Me.ChipPCodeLabel.AutoSize = True
        Me.ChipPCodeLabel.Location = New System.Drawing.Point(159, 17)
        Me.ChipPCodeLabel.Name = "ChipPCodeLabel"
        Me.ChipPCodeLabel.Size = New System.Drawing.Size(29, 12)
        Me.ChipPCodeLabel.TabIndex = 3
        Me.ChipPCodeLabel.Text = "0000"
        '
        'ChipIDLabel
        '
        Me.ChipIDLabel.AutoSize = True
        Me.ChipIDLabel.Location = New System.Drawing.Point(31, 17)
        Me.ChipIDLabel.Name = "ChipIDLabel"
        Me.ChipIDLabel.Size = New System.Drawing.Size(53, 12)
        Me.ChipIDLabel.TabIndex = 2
        Me.ChipIDLabel.Text = "00000000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "ID:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(121, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "PCode:"
        '
        'GetDataForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 582)
        Me.Controls.Add(Me.IDGroupBox)
        Me.Controls.Add(Me.GetBinDataButton)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.CleanBufButton)
        Me.Controls.Add(Me.Addr4Label)
        Me.Controls.Add(Me.Addr3Label)
        Me.Controls.Add(Me.Addr2Label)
        Me.Controls.Add(Me.Addr1Label)
        Me.Controls.Add(Me.AddrVal4Label)
        Me.Controls.Add(Me.AddrVal3Label)
        Me.Controls.Add(Me.AddrVal2Label)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Log)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.AddrTextBox)
        Me.Controls.Add(Me.AddrVal1Label)
        Me.Controls.Add(Me.GetBinLineDataButton)
        Me.Controls.Add(Me.TemperatureGroupBox)
        Me.Controls.Add(Me.PressureGroupBox)
        Me.Controls.Add(Me.AccelerationGGroupBox)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GetDataButtun)
        Me.Controls.Add(Me.VoltageGroupBox)
        Me.Controls.Add(Me.ErrorNumLabel)
        Me.Controls.Add(Me.ReGetDataCheckBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ReceivedNumLabel)
        Me.Controls.Add(Me.Label12)
        Me.Name = "GetDataForm"
        Me.Text = "GetData"
        Me.VoltageGroupBox.ResumeLayout(False)
        Me.VoltageGroupBox.PerformLayout()
        Me.AccelerationGGroupBox.ResumeLayout(False)
        Me.AccelerationGGroupBox.PerformLayout()
        Me.PressureGroupBox.ResumeLayout(False)
        Me.PressureGroupBox.PerformLayout()
        Me.TemperatureGroupBox.ResumeLayout(False)
        Me.TemperatureGroupBox.PerformLayout()
        Me.IDGroupBox.ResumeLayout(False)
        Me.IDGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ErrorNumLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ReceivedNumLabel As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ReGetDataCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VoltageMvLabel As System.Windows.Forms.Label
    Friend WithEvents VoltageVLabel As System.Windows.Forms.Label
    Friend WithEvents VoltageGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GetDataButtun As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents AccelerationGGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AccelerationGLabel As System.Windows.Forms.Label
    Friend WithEvents PressureGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PressureBarLabel As System.Windows.Forms.Label
    Friend WithEvents PressureKpaLabel As System.Windows.Forms.Label
    Friend WithEvents TemperatureGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TemperatureFLabel As System.Windows.Forms.Label
    Friend WithEvents TemperatureCLabel As System.Windows.Forms.Label
    Friend WithEvents GetBinLineDataButton As System.Windows.Forms.Button
    Friend WithEvents AddrVal1Label As System.Windows.Forms.Label
    Friend WithEvents AddrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Log As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents AddrVal2Label As System.Windows.Forms.Label
    Friend WithEvents AddrVal3Label As System.Windows.Forms.Label
    Friend WithEvents AddrVal4Label As System.Windows.Forms.Label
    Friend WithEvents Addr1Label As System.Windows.Forms.Label
    Friend WithEvents Addr2Label As System.Windows.Forms.Label
    Friend WithEvents Addr3Label As System.Windows.Forms.Label
    Friend WithEvents Addr4Label As System.Windows.Forms.Label
    Friend WithEvents CleanBufButton As System.Windows.Forms.Button
    Friend WithEvents PressurePsiLabel As System.Windows.Forms.Label
    Friend WithEvents GetBinDataButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents IDGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ChipIDLabel As System.Windows.Forms.Label
    Friend WithEvents ChipPCodeLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
