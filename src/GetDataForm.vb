' Reads a sensor chip over a serial link and shows its chip ID, pressure, temperature,
' acceleration and supply voltage, plus a 32-byte block of memory at an address the user picks.
' Each reading session does four things in turn: it switches the chip to download mode, sends the
' reads through an SP37Communicate object, converts the raw buffers with SP37DataConver and
' switches the chip back to normal mode. The readings are taken either once on the UI thread or
' over and over on a background thread, which keeps running while GlobalVal.GetDataThreadContinue
' stays True. That thread sends every display change through Invoke to the AddToLabel helpers.
' Each helper colours its group box crimson after a good read and plain after a failed one.
Imports System.Threading
Public Class GetDataForm
    ''' <summary>
    ''' Set only when the loop starts. It is kept after the thread ends so that IsAlive can tell
    ''' whether a stopped loop is still finishing its last pass.
    ''' </summary>
    Dim GetDataThread As Thread
    ''' <summary>
    ''' Created once at load on the port object held by Main. The single pass and the loop thread
    ''' both use it.
    ''' </summary>
    Dim SP37Com As SP37Communicate
    Private Sub GetDataForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The loop thread hands its reads and writes of this form's controls to this form's thread
        ' with Invoke, so this check has nothing left to catch.
        Control.CheckForIllegalCrossThreadCalls = False
        Me.Icon = My.Resources.getdataIco
        MyForm.FormInit(Me)
        ' Unticked at load, so the first click does a single pass rather than starting the loop.
        ReGetDataCheckBox.Checked = False
        ButtonImageInit() '初始化按钮图标
        SP37Com = New SP37Communicate(Main.USART1) '实例一个usart串口
    End Sub

    ''' <summary>
    ''' Gives the four buttons their starting pictures. The loop later swaps the start button's
    ''' picture for a stop picture and then back again.
    ''' </summary>
    Private Function ButtonImageInit() As Boolean
        GetDataButtun.Image = My.Resources.startGetData
        GetBinLineDataButton.Image = My.Resources.GetBinButton
        CleanBufButton.Image = My.Resources.startCleanBufSmall
        GetBinDataButton.Image = My.Resources.getBin
        Return False
    End Function

    Private Sub GetDataButtun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetDataButtun.Click
        ' One button does three things. With the box ticked and no loop running it starts the
        ' loop. While the loop runs it stops it. Otherwise it does a single pass of reads on this
        ' thread. While a stopped loop's thread still finishes its last pass, a click does nothing.
        If GlobalVal.GetDataThreadContinue = False AndAlso GetDataThread IsNot Nothing AndAlso GetDataThread.IsAlive Then
            Exit Sub
        End If
        ' The flag is set before Start, so the thread's While test sees True on its first check. A
        ' new Thread object is made each time because a finished thread cannot be started again.
        If ReGetDataCheckBox.Checked = True And GlobalVal.GetDataThreadContinue = False Then
            GetDataThread = New Thread(AddressOf GetDataThreadHandler)
            GlobalVal.GetDataThreadContinue = True
            GetDataThread.Start()
        ElseIf GlobalVal.GetDataThreadContinue = True Then
            ' This only clears the flag. The thread checks it at the top of its next pass, so one
            ' more full pass of five reads may run first.
            GlobalVal.GetDataThreadContinue = False
        Else
            ' The 65-byte dataBuf is reused by every read in this pass, so each result is
            ' converted before the next read overwrites it.
            Dim dataBuf(64) As Byte
            Dim cmd As UShort
            Dim getdataStatus As Boolean
            cmd = 0
            getdataStatus = False
            '发送切换至下载模式指令
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.Switch_Download_Mode, Log)
            ' A failed switch is reported, but the reads below still run.
            If getdataStatus = False Then
                SP37Com.SP37ShowSwitchDownloadModeErr()
            End If
            '发送获取芯片ID指令
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetChipID, dataBuf, cmd, Log)
            If getdataStatus Then
                ChipIDAddToLabel(getdataStatus, dataBuf)
            Else
                ' On failure, ChipIDAddToLabel zeroes the first six bytes of dataBuf itself, so
                ' the ID labels show zeros.
                ChipIDAddToLabel(getdataStatus, dataBuf)
            End If
            '发送获取气压数据指令
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetPressureData, dataBuf, cmd, Log)
            If getdataStatus Then
                Dim PressureKpa As Double
                Dim PressurePsi As Double
                Dim PressureBar As Double
                PressureKpa = SP37DataConver.SP37ConverPressureToKpa(dataBuf)
                PressurePsi = SP37DataConver.SP37ConverPressureToPsi(PressureKpa)
                PressureBar = SP37DataConver.SP37ConverPressureToBar(PressureKpa)
                PressureAddToLabel(getdataStatus, PressureKpa, PressurePsi, PressureBar)
            Else
                ' Nothing passed for a Double parameter arrives as 0, so a failed read shows
                ' 000.0000kPa and the like in plain text.
                PressureAddToLabel(getdataStatus, Nothing, Nothing, Nothing)
            End If
            '发送获取温度数据指令
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetTemperatureData, dataBuf, cmd, Log)
            If getdataStatus Then
                Dim TemperatureC As Double
                Dim TemperatureF As Double
                TemperatureC = SP37DataConver.SP37ConverTemperatureToC(dataBuf)
                TemperatureF = SP37DataConver.SP37ConverTemperatureToF(TemperatureC)
                TemperatureAddToLabel(getdataStatus, TemperatureC, TemperatureF)
            Else
                TemperatureAddToLabel(getdataStatus, Nothing, Nothing)
            End If
            '发送获取重力加速度指令
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetAccelerateData, dataBuf, cmd, Log)
            If getdataStatus Then
                Dim AccelerationG As Double
                AccelerationG = SP37DataConver.SP37ConverAccelerationToG(dataBuf)
                AccelerationAddToLabel(getdataStatus, AccelerationG)
            Else
                AccelerationAddToLabel(getdataStatus, Nothing)
            End If
            '发送获取电压指令
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetvoltageData, dataBuf, cmd, Log)
            If getdataStatus Then
                Dim voltageMv As Double
                Dim voltageV As Double
                voltageMv = SP37DataConver.SP37ConverVoltageToMv(dataBuf)
                voltageV = SP37DataConver.SP37ConverVoltageToV(voltageMv)
                VoltageAddToLabel(getdataStatus, voltageMv, voltageV)
            Else
                VoltageAddToLabel(getdataStatus, Nothing, Nothing)
            End If
            '发送切换至正常模式指令
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.Switch_Normal_Mode, Log)
            If getdataStatus = False Then
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on the background thread. Each pass switches to download mode and does the same five
    ''' reads as the single pass. Every success adds one to rightNum and every failure adds one to
    ''' errorNum, so each pass adds exactly five to their sum.
    ''' </summary>
    Private Sub GetDataThreadHandler()
        Dim dataBuf(64) As Byte
        Dim cmd As UShort
        Dim getDataStatus As Boolean
        Dim rightNum As UInteger
        Dim errorNum As UInteger
        cmd = 0
        getDataStatus = False
        ' The counters carry on from the numbers already on screen. Val stops at the first
        ' non-digit, so a label showing 00012 gives 12. Invoke runs the lambda on the form's
        ' thread and returns the text as an Object.
        rightNum = CUInt(Val(Me.Invoke(Function() ReceivedNumLabel.Text)))
        errorNum = CUInt(Val(Me.Invoke(Function() ErrorNumLabel.Text)))
        Me.Invoke(Sub() GetDataButtun.Image = My.Resources.StopRun)
        ' Locks the inputs that must not change while the loop runs. The start button stays
        ' enabled because it is also the stop button.
        Me.Invoke(Sub() ResourcesOperate(False))
        MyTextBox.TextBoxAddLine(Log, "循环获取数据...")
        While GlobalVal.GetDataThreadContinue
            ' Unlike the single pass, these calls get no Log argument. The result of this switch
            ' is overwritten by the next read without being checked or counted.
            getDataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.Switch_Download_Mode)
            getDataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetChipID, dataBuf, cmd)
            If getDataStatus Then
                ' Invoke waits until the form's thread has finished the update, so the next read
                ' does not overwrite dataBuf while the label code is still reading it.
                Me.Invoke(Sub() ChipIDAddToLabel(getDataStatus, dataBuf))
                rightNum = rightNum + 1
            Else
                Me.Invoke(Sub() ChipIDAddToLabel(getDataStatus, dataBuf))
                errorNum = errorNum + 1
            End If
            getDataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetPressureData, dataBuf, cmd)
            If getDataStatus Then
                Dim PressureKpa As Double
                Dim PressurePsi As Double
                Dim PressureBar As Double
                PressureKpa = SP37DataConver.SP37ConverPressureToKpa(dataBuf)
                PressurePsi = SP37DataConver.SP37ConverPressureToPsi(PressureKpa)
                PressureBar = SP37DataConver.SP37ConverPressureToBar(PressureKpa)
                ' The lambda captures these locals. Because Invoke is synchronous, the values
                ' shown are always the ones from this pass.
                Me.Invoke(Sub() PressureAddToLabel(getDataStatus, PressureKpa, PressurePsi, PressureBar))
                rightNum = rightNum + 1
            Else
                Me.Invoke(Sub() PressureAddToLabel(getDataStatus, Nothing, Nothing, Nothing))
                errorNum = errorNum + 1
            End If
            getDataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetTemperatureData, dataBuf, cmd)
            If getDataStatus Then
                Dim TemperatureC As Double
                Dim TemperatureF As Double
                TemperatureC = SP37DataConver.SP37ConverTemperatureToC(dataBuf)
                TemperatureF = SP37DataConver.SP37ConverTemperatureToF(TemperatureC)
                Me.Invoke(Sub() TemperatureAddToLabel(getDataStatus, TemperatureC, TemperatureF))
                rightNum = rightNum + 1
            Else
                Me.Invoke(Sub() TemperatureAddToLabel(getDataStatus, Nothing, Nothing))
                errorNum = errorNum + 1
            End If
            getDataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetAccelerateData, dataBuf, cmd)
            If getDataStatus Then
                Dim accelerationG As Double
                accelerationG = SP37DataConver.SP37ConverAccelerationToG(dataBuf)
                Me.Invoke(Sub() AccelerationAddToLabel(getDataStatus, accelerationG))
                rightNum = rightNum + 1
            Else
                Me.Invoke(Sub() AccelerationAddToLabel(getDataStatus, Nothing))
                errorNum = errorNum + 1
            End If
            getDataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.GetvoltageData, dataBuf, cmd)
            If getDataStatus Then
                Dim voltageMv As Double
                Dim voltageV As Double
                voltageMv = SP37DataConver.SP37ConverVoltageToMv(dataBuf)
                voltageV = SP37DataConver.SP37ConverVoltageToV(voltageMv)
                Me.Invoke(Sub() VoltageAddToLabel(getDataStatus, voltageMv, voltageV))
                rightNum = rightNum + 1
            Else
                Me.Invoke(Sub() VoltageAddToLabel(getDataStatus, Nothing, Nothing))
                errorNum = errorNum + 1
            End If
            ' The counter labels are refreshed once per pass, after all five reads.
            Me.Invoke(Sub() RightNumAddToLabel(rightNum))
            Me.Invoke(Sub() ErrorNumAddToLabel(errorNum))
        End While
        ' Once past the loop the flag is already False. The button picture and the inputs are
        ' restored before the chip is switched back to normal mode.
        Me.Invoke(Sub() GetDataButtun.Image = My.Resources.startGetData)
        Me.Invoke(Sub() ResourcesOperate(True))
        MyTextBox.TextBoxAddLine(Log, "结束...")
        getDataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.Switch_Normal_Mode, Log)
        If getDataStatus = False Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Reads one line of chip memory at the address typed into AddrTextBox and shows it in the four
    ''' rows of address and data labels.
    ''' </summary>
    Private Sub GetBinLineDataButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetBinLineDataButton.Click
        Dim dataBuf(64) As Byte
        Dim cmd As UInt16
        Dim getdataStatus As Boolean
        Dim addr As String
        cmd = 0
        getdataStatus = False
        addr = ""

        ' The check also hands back the address in its normalized text form in addr. A rejected
        ' entry is logged and nothing is sent to the chip.
        If Not SP37Protocol.SP37AddrCheckAndAline(AddrTextBox.Text, addr) Then
            MyTextBox.TextBoxAddLine(Log, "SP40地址输入错误...")
            Exit Sub
        End If
        ' Writes the normalized form back, so the box shows exactly the address that was read.
        AddrTextBox.Text = addr
        ' A local instance on the same port that hides the form's field for the rest of this
        ' handler.
        Dim SP37Com As SP37Communicate = New SP37Communicate(Main.USART1)
        getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.Switch_Download_Mode, Log)
        If getdataStatus = False Then
            ' As in the single pass, a failed switch is reported and the read is still tried.
            SP37Com.SP37ShowSwitchDownloadModeErr()
        End If
        getdataStatus = SP37Com.SP37ReadLineDataFromSlave(SP37CmdMode.GetBinLineData, addr, dataBuf, cmd, Log)
        ' A failed read also switches the chip back to normal mode before it returns.
        If getdataStatus = False Then
            SP37Com.SP37SendCmd2Slave(SP37CmdMode.Switch_Normal_Mode, Log)
            Exit Sub
        Else
            ' Shows the address and the first 32 bytes of dataBuf.
            LineData2Label(addr, dataBuf)
            MyTextBox.TextBoxAddLine(Log, SP37Com.SP37ReturnStatusStr("数据获取", True))
            getdataStatus = SP37Com.SP37SendCmd2Slave(SP37CmdMode.Switch_Normal_Mode, Log)
            If getdataStatus = False Then
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the display. The log is cleared, the memory view is set to address C000 with zero
    ''' bytes, every reading shows zeros in plain text, and the counters show 00000 and 0000. The
    ''' loop takes its starting counts from these labels, so clearing them also restarts the
    ''' tallies.
    ''' </summary>
    Private Sub CleanBufButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CleanBufButton.Click
        Log.Clear()
        AddrAddToLabel("C000")
        ' 33 zero bytes cover the 32 indexes that DataAddToLabel reads.
        Dim data(0 To 32) As Byte
        DataAddToLabel(data)
        ' Seven bytes cover the six that ChipIDAddToLabel zeroes and reads.
        Dim ChipId(0 To 6) As Byte
        ChipIDAddToLabel(False, ChipId)
        PressureAddToLabel(False, 0, 0, 0)
        TemperatureAddToLabel(False, 0, 0)
        AccelerationAddToLabel(False, 0)
        VoltageAddToLabel(False, 0, 0)
        RightNumAddToLabel(0)
        ErrorNumAddToLabel(0)
    End Sub
    Private Sub LineData2Label(ByVal addr As String, ByVal data() As Byte)
        AddrAddToLabel(addr)
        DataAddToLabel(data)
    End Sub
    ''' <summary>
    ''' Labels the four rows, eight bytes apart. If the address parses to C000 hex, the rows read
    ''' C000H:, C008H:, C010H: and C018H:. An address that fails the check leaves the old labels as
    ''' they were.
    ''' </summary>
    Private Sub AddrAddToLabel(ByVal addr As String)
        Dim addr1 As String
        Dim addr2 As String
        Dim addr3 As String
        Dim addr4 As String
        Dim addrDec As UInteger
        If Not SP37Protocol.SP37AddrCheckAndAline(addr, addrDec) Then
            Exit Sub
        End If
        addr1 = Format(addrDec, "X4") + "H:"
        addr2 = Format(addrDec + 8, "X4") + "H:"
        addr3 = Format(addrDec + 16, "X4") + "H:"
        addr4 = Format(addrDec + 24, "X4") + "H:"
        Addr1Label.Text = addr1
        Addr2Label.Text = addr2
        Addr3Label.Text = addr3
        Addr4Label.Text = addr4
    End Sub
    ''' <summary>
    ''' Prints bytes 0 to 31 as four rows of eight two-digit upper-case hex values, each followed by
    ''' a comma, so a row ends with a trailing comma. data must hold at least 32 elements.
    ''' </summary>
    Private Sub DataAddToLabel(ByVal data() As Byte)
        Dim str1 As String
        Dim str2 As String
        Dim str3 As String
        Dim str4 As String
        Dim i As UInt16
        str1 = ""
        For i = 0 To 7
            str1 = str1 + Format(data(i), "X2")
            str1 = str1 + ","
        Next
        AddrVal1Label.Text = str1
        str2 = ""
        For i = 8 To 15
            str2 = str2 + Format(data(i), "X2")
            str2 = str2 + ","
        Next
        AddrVal2Label.Text = str2
        str3 = ""
        For i = 16 To 23
            str3 = str3 + Format(data(i), "X2")
            str3 = str3 + ","
        Next
        AddrVal3Label.Text = str3
        str4 = ""
        For i = 24 To 31
            str4 = str4 + Format(data(i), "X2")
            str4 = str4 + ","
        Next
        AddrVal4Label.Text = str4
    End Sub
    ''' <summary>
    ''' Bytes 0 to 3 become the ID as eight hex digits and bytes 4 to 5 become the code as four. For
    ''' example, bytes 12 34 56 78 9A BC show as 12345678 and 9ABC.
    ''' </summary>
    Private Sub ChipIDAddToLabel(ByVal status As Boolean, ByVal idData() As Byte)
        Dim i As UInt16
        If status = True Then
            IDGroupBox.ForeColor = Color.Crimson
        Else
            IDGroupBox.ForeColor = SystemColors.ControlText
            ' The zeroing writes into the caller's array, because an array passed ByVal still
            ' refers to the same elements. A failed read therefore also clears those bytes of
            ' dataBuf.
            For i = 0 To 5
                idData(i) = 0
            Next
        End If
        Dim idStr As String
        Dim pcodeStr As String
        idStr = ""
        pcodeStr = ""
        For i = 0 To 3
            idStr = idStr + Format(idData(i), "X2")
        Next
        For i = 4 To 5
            pcodeStr = pcodeStr + Format(idData(i), "X2")
        Next
        ChipIDLabel.Text = idStr
        ChipPCodeLabel.Text = pcodeStr
    End Sub
    Private Sub PressureAddToLabel(ByVal status As Boolean, ByVal pressureKpa As Double, ByVal pressurePsi As Double, ByVal pressureBar As Double)
        If status = True Then
            PressureGroupBox.ForeColor = Color.Crimson
        Else
            PressureGroupBox.ForeColor = SystemColors.ControlText
        End If
        ' The custom formats pad with zeros and keep the unit letters as text. For example,
        ' 101.325 shows as 101.3250kPa and 14.6959 as 14.6959Psi.
        PressureKpaLabel.Text = Format(pressureKpa, "000.0000kPa")
        PressurePsiLabel.Text = Format(pressurePsi, "00.0000Psi")
        PressureBarLabel.Text = Format(pressureBar, "0.00000Bar")
    End Sub
    Private Sub AccelerationAddToLabel(ByVal status As Boolean, ByVal AccelerationG As Double)
        If status = True Then
            AccelerationGGroupBox.ForeColor = Color.Crimson
        Else
            AccelerationGGroupBox.ForeColor = SystemColors.ControlText
        End If
        ' For example, 1 shows as 01.0000g.
        AccelerationGLabel.Text = Format(AccelerationG, "00.0000g")
    End Sub
    Private Sub TemperatureAddToLabel(ByVal status As Boolean, ByVal temperatureC As Double, ByVal temperatureF As Double)
        If status = True Then
            TemperatureGroupBox.ForeColor = Color.Crimson
        Else
            TemperatureGroupBox.ForeColor = SystemColors.ControlText
        End If
        ' For example, 25.5 shows as 25.500℃. A value of 100 or more keeps all of its integer
        ' digits.
        TemperatureCLabel.Text = Format(temperatureC, "00.000℃")
        TemperatureFLabel.Text = Format(temperatureF, "00.000℉")
    End Sub
    Private Sub VoltageAddToLabel(ByVal status As Boolean, ByVal voltageMv As Double, ByVal voltageV As Double)
        If status = True Then
            VoltageGroupBox.ForeColor = Color.Crimson
        Else
            VoltageGroupBox.ForeColor = SystemColors.ControlText
        End If
        ' For example, 3000 shows as 3000.000mV and 3 as 3.000V.
        VoltageMvLabel.Text = Format(voltageMv, "0000.000mV")
        VoltageVLabel.Text = Format(voltageV, "0.000V")
    End Sub
    Private Sub RightNumAddToLabel(ByVal rightNum As UInteger)
        ' Pads to at least five digits, so 12 shows as 00012. The loop reads this text back with
        ' Val and gets 12.
        ReceivedNumLabel.Text = Format(rightNum, "00000")
    End Sub
    Private Sub ErrorNumAddToLabel(ByVal errorNum As UInteger)
        ' Pads to at least four digits and is read back by the loop in the same way.
        ErrorNumLabel.Text = Format(errorNum, "0000")
    End Sub
    ''' <summary>
    ''' True enables and False disables the controls that could change state while the loop runs.
    ''' </summary>
    Private Sub ResourcesOperate(ByVal status As Boolean)
        ReGetDataCheckBox.Enabled = status
        CleanBufButton.Enabled = status
        GetBinLineDataButton.Enabled = status
        AddrTextBox.Enabled = status
    End Sub
    Private Sub GetDataForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing is refused while the loop thread runs, a stopped loop's last pass included,
        ' because the thread writes to this form's controls until it ends.
        If GlobalVal.GetDataThreadContinue Or (GetDataThread IsNot Nothing AndAlso GetDataThread.IsAlive) Then
            MyMsgBox.MsgBoxInformation("正在获取芯片数据,", "请停止后再尝试关闭!")
            e.Cancel = True
        End If
    End Sub
    Private Sub GetBinDataButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetBinDataButton.Click
        ' Shows the default instance of GetBinForm.
        GetBinForm.Show()
    End Sub
End Class
