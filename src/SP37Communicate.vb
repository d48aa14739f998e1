Imports System.IO.Ports
'----------------------------------------------------------------------
'SP37 串口通讯：每个操作发送一个请求帧，接收并检查一个应答帧（帧格式见 SP37Protocol）。
'任何失败（串口未打开、超时无应答、应答校验错误或应答失败）都返回 False，有日志框时写入日志。
Public Class SP37Communicate
    ''' <summary>
    ''' The port is given to the constructor and opened or closed elsewhere; every operation fails
    ''' with 串口未打开 while it is closed.
    ''' </summary>
    Private USART As SerialPort

    Public Sub New(ByVal usartPort As SerialPort)
        USART = usartPort
    End Sub

    '----------------------------------------------------------------------
    '函数名：    SP37SendCmd2Slave
    '功能：      发送模式切换命令（下载模式/正常模式）
    '入口参数：  mode      ——命令
    '            log       ——日志框，可省略
    Public Function SP37SendCmd2Slave(ByVal mode As SP37CmdMode, Optional ByVal log As TextBox = Nothing) As Boolean
        ' A mode switch sends no data and expects a reply with no data; on success only a line
        ' such as 切换下载模式成功 is logged.
        Dim reply() As Byte = Nothing
        If Not SP37Transfer(mode, New Byte() {}, reply, log) Then
            Return False
        End If
        SP37Log(log, SP37ReturnStatusStr(SP37CmdName(mode), True))
        Return True
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37SendCmd2Slave
    '功能：      发送读取命令，应答数据从下标0开始填入 dataBuf
    '入口参数：  mode      ——命令
    '            dataBuf   ——返回的应答数据
    '            cmd       ——返回应答的命令字节
    '            log       ——日志框，可省略
    Public Function SP37SendCmd2Slave(ByVal mode As SP37CmdMode, ByVal dataBuf() As Byte, ByRef cmd As UShort, Optional ByVal log As TextBox = Nothing) As Boolean
        Dim reply() As Byte = Nothing
        If Not SP37Transfer(mode, New Byte() {}, reply, log) Then
            Return False
        End If
        ' reply(1) has already been checked equal to mode by SP37ReplyCheck.
        cmd = reply(1)
        ' The data is reply(3) bytes long and starts at reply(4), so dataBuf must hold at least
        ' that many bytes, for example 6 for GetChipID and 2 for each measured value.
        Array.Copy(reply, 4, dataBuf, 0, reply(3))
        Return True
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37ReadLineDataFromSlave
    '功能：      读取 addrStr 所在行的32字节，填入 dataBuf(0) 到 dataBuf(31)
    '入口参数：  mode      ——命令
    '            addrStr   ——行地址(十六进制)
    '            dataBuf   ——返回的32字节
    '            lineAddr  ——返回应答中的行地址
    '            log       ——日志框
    Public Function SP37ReadLineDataFromSlave(ByVal mode As SP37CmdMode, ByVal addrStr As String, ByVal dataBuf() As Byte, ByRef lineAddr As UShort, ByVal log As TextBox) As Boolean
        Dim addrDec As UInteger
        Dim reply() As Byte = Nothing
        ' The address is checked and aligned before anything is sent, so a bad address is only
        ' logged and never reaches the port.
        If Not SP37Protocol.SP37AddrCheckAndAline(addrStr, addrDec) Then
            SP37LogError(log, mode, "地址错误 " & addrStr)
            Return False
        End If
        ' The aligned address goes high byte first; for example "c013" aligns to C000H and is sent
        ' as C0 00.
        If Not SP37Transfer(mode, New Byte() {CByte(addrDec >> 8), CByte(addrDec And &HFF)}, reply, log) Then
            Return False
        End If
        ' The reply data opens with the row address echoed back, and a reply for another row is
        ' refused even when its frame checks out.
        lineAddr = reply(4) * 256 + reply(5)
        If lineAddr <> addrDec Then
            SP37LogError(log, mode, "应答地址错误 " & Format(lineAddr, "X4"))
            Return False
        End If
        ' The 32 row bytes follow the 2 echoed address bytes, starting at reply(6).
        Array.Copy(reply, 6, dataBuf, 0, SP37Protocol.SP37_LINE_BYTES)
        Return True
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37ShowSwitchDownloadModeErr
    '功能：      提示切换下载模式失败
    Public Sub SP37ShowSwitchDownloadModeErr()
        MessageBox.Show("切换下载模式失败,请检查串口及芯片连接!", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    '----------------------------------------------------------------------
    '函数名：    SP37ReturnStatusStr
    '功能：      操作结果的日志字符串，例如 "芯片读取成功"
    Public Function SP37ReturnStatusStr(ByVal name As String, ByVal status As Boolean) As String
        If status Then
            Return name & "成功"
        End If
        Return name & "失败"
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37Transfer
    '功能：      发送请求帧，接收并检查应答帧
    Private Function SP37Transfer(ByVal mode As SP37CmdMode, ByVal sendData() As Byte, ByRef reply() As Byte, ByVal log As TextBox) As Boolean
        ' An empty errStr means success; each failure path sets it, and the single exit below logs
        ' it and returns False.
        Dim errStr As String = ""
        Try
            If Not USART.IsOpen Then
                errStr = "串口未打开"
            Else
                ' Bytes left over from an earlier exchange are dropped so they cannot be read as
                ' this reply's head.
                USART.DiscardInBuffer()
                Dim frame() As Byte = SP37Protocol.SP37MakeFrame(mode, sendData)
                USART.Write(frame, 0, frame.Length)
                Dim head(3) As Byte
                ' The 4-byte head is 55H, command, status and length N, and N sizes the rest of
                ' the frame.
                SP37ReadBytes(head, 0, 4)
                ' reply gets N+5 bytes: the head, N data bytes and the checksum. A pressure reply
                ' with N=2 is 7 bytes, 3 of them read after the head.
                ReDim reply(head(3) + 4)
                head.CopyTo(reply, 0)
                SP37ReadBytes(reply, 4, head(3) + 1)
                ' A wrong head, a different command, a non-zero status, an unexpected length or a
                ' bad checksum all end up as 应答错误.
                If Not SP37Protocol.SP37ReplyCheck(reply, mode) Then
                    errStr = "应答错误"
                End If
            End If
        Catch ex As TimeoutException
            ' A TimeoutException thrown by Read inside SP37ReadBytes ends up here.
            errStr = "无应答"
        Catch ex As Exception
            errStr = ex.Message
        End Try
        If errStr <> "" Then
            SP37LogError(log, mode, errStr)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Read may return fewer bytes than requested, so this loops until count bytes have arrived; it
    ''' ends only when all arrive or Read throws.
    ''' </summary>
    Private Sub SP37ReadBytes(ByVal buf() As Byte, ByVal offset As Integer, ByVal count As Integer)
        Dim readNum As Integer
        While count > 0
            readNum = USART.Read(buf, offset, count)
            offset = offset + readNum
            count = count - readNum
        End While
    End Sub

    Private Sub SP37Log(ByVal log As TextBox, ByVal str As String)
        If log IsNot Nothing Then
            MyTextBox.TextBoxAddLine(log, str)
        End If
    End Sub

    '失败日志，例如 "获取芯片ID失败: 无应答"
    Private Sub SP37LogError(ByVal log As TextBox, ByVal mode As SP37CmdMode, ByVal errStr As String)
        SP37Log(log, SP37ReturnStatusStr(SP37CmdName(mode), False) & ": " & errStr)
    End Sub

    ''' <summary>
    ''' The name is used in both success and failure log lines; Case Else covers GetBinLineData and
    ''' any other value.
    ''' </summary>
    Private Function SP37CmdName(ByVal mode As SP37CmdMode) As String
        Select Case mode
            Case SP37CmdMode.Switch_Download_Mode
                Return "切换下载模式"
            Case SP37CmdMode.Switch_Normal_Mode
                Return "切换正常模式"
            Case SP37CmdMode.GetChipID
                Return "获取芯片ID"
            Case SP37CmdMode.GetPressureData
                Return "获取气压"
            Case SP37CmdMode.GetTemperatureData
                Return "获取温度"
            Case SP37CmdMode.GetAccelerateData
                Return "获取重力加速度"
            Case SP37CmdMode.GetvoltageData
                Return "获取电池电压"
            Case Else
                Return "读取数据"
        End Select
    End Function

End Class
