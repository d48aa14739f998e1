'----------------------------------------------------------------------
'SP37 串口命令，值即帧中的命令字节（帧格式见 SP37Protocol）
Public Enum SP37CmdMode As Byte
    Switch_Download_Mode = &H1      '切换至下载模式
    Switch_Normal_Mode = &H2        '切换至正常模式
    GetChipID = &H10                '获取芯片ID及PCode
    GetPressureData = &H11          '获取气压
    GetTemperatureData = &H12       '获取温度
    GetAccelerateData = &H13        '获取重力加速度
    GetvoltageData = &H14           '获取电池电压
    GetBinLineData = &H20           '读取一行(32字节)数据
End Enum
