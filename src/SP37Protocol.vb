'----------------------------------------------------------------------
' SP37 串口帧格式（上位机 <-> SP40板，SP40板替身 stubs/SP40Board 按同一格式应答）
'   请求: AAH, 命令, 长度N, 数据(N字节), 校验
'   应答: 55H, 命令, 状态, 长度N, 数据(N字节), 校验
'   命令见 SP37CmdMode；状态 00H 成功，其他为失败（例如不在下载模式时请求数据）
'   校验 = 帧头之后、校验之前各字节之和的低8位
' 应答数据（多字节数值高字节在前）:
'   切换模式    : 无数据
'   芯片ID      : ID 4字节, PCode 2字节
'   气压        : 无符号16位, 1/16 kPa
'   温度        : 有符号16位, 0.01 ℃
'   重力加速度  : 有符号16位, 0.001 g
'   电池电压    : 无符号16位, 1 mV
'   读取一行    : 请求数据为行地址2字节; 应答数据为行地址2字节 + 32字节
Module SP37Protocol
    Public Const SP37_REQUEST_HEAD As Byte = &HAA
    Public Const SP37_REPLY_HEAD As Byte = &H55
    Public Const SP37_LINE_BYTES As Integer = 32

    '----------------------------------------------------------------------
    '函数名：    SP37AddrCheckAndAline
    '功能：      检查输入的地址(1~4位十六进制)，并对齐到所在32字节行的起始地址
    '入口参数：  addrStr   ——输入的地址字符串
    '            addrDec   ——返回对齐后的地址
    Public Function SP37AddrCheckAndAline(ByVal addrStr As String, ByRef addrDec As UInteger) As Boolean
        If addrStr Is Nothing OrElse addrStr.Length < 1 OrElse addrStr.Length > 4 Then
            Return False
        End If
        If Not UInteger.TryParse(addrStr, Globalization.NumberStyles.AllowHexSpecifier, Nothing, addrDec) Then
            Return False
        End If
        addrDec = addrDec And Not CUInt(SP37_LINE_BYTES - 1)
        Return True
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37AddrCheckAndAline
    '功能：      同上，返回对齐后的4位十六进制地址字符串，例如 c013 返回 C000
    '入口参数：  addrStr   ——输入的地址字符串
    '            addr      ——返回对齐后的地址字符串
    Public Function SP37AddrCheckAndAline(ByVal addrStr As String, ByRef addr As String) As Boolean
        Dim addrDec As UInteger
        If Not SP37AddrCheckAndAline(addrStr, addrDec) Then
            Return False
        End If
        addr = Format(addrDec, "X4")
        Return True
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37MakeFrame
    '功能：      组成请求帧
    '入口参数：  mode      ——命令
    '            data      ——请求数据
    Public Function SP37MakeFrame(ByVal mode As SP37CmdMode, ByVal data() As Byte) As Byte()
        Dim frame(data.Length + 3) As Byte
        frame(0) = SP37_REQUEST_HEAD
        frame(1) = mode
        frame(2) = CByte(data.Length)
        data.CopyTo(frame, 3)
        frame(frame.Length - 1) = SP37CheckSum(frame, 1, frame.Length - 2)
        Return frame
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37ReplyCheck
    '功能：      检查应答帧：帧头、命令、状态、数据长度及校验
    '入口参数：  reply     ——收到的应答帧
    '            mode      ——所发送的命令
    Public Function SP37ReplyCheck(ByVal reply() As Byte, ByVal mode As SP37CmdMode) As Boolean
        If reply.Length < 5 OrElse reply.Length <> reply(3) + 5 Then
            Return False
        End If
        If reply(0) <> SP37_REPLY_HEAD Or reply(1) <> mode Or reply(2) <> 0 Then
            Return False
        End If
        If reply(3) <> SP37ReplyDataLen(mode) Then
            Return False
        End If
        Return reply(reply.Length - 1) = SP37CheckSum(reply, 1, reply.Length - 2)
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37ReplyDataLen
    '功能：      各命令应答数据的字节数
    Private Function SP37ReplyDataLen(ByVal mode As SP37CmdMode) As Integer
        Select Case mode
            Case SP37CmdMode.GetChipID
                Return 6
            Case SP37CmdMode.GetPressureData, SP37CmdMode.GetTemperatureData, _
                 SP37CmdMode.GetAccelerateData, SP37CmdMode.GetvoltageData
                Return 2
            Case SP37CmdMode.GetBinLineData
                Return SP37_LINE_BYTES + 2
            Case Else
                Return 0
        End Select
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37CheckSum
    '功能：      buf(first) 到 buf(last) 各字节之和的低8位
    Private Function SP37CheckSum(ByVal buf() As Byte, ByVal first As Integer, ByVal last As Integer) As Byte
        Dim sum As Integer = 0
        For i As Integer = first To last
            sum = sum + buf(i)
        Next
        Return CByte(sum And &HFF)
    End Function

End Module
