'----------------------------------------------------------------------
'SP37 应答数据转换为物理量（原始数据格式见 SP37Protocol）
Module SP37DataConver

    '----------------------------------------------------------------------
    '函数名：    SP37ConverPressureToKpa
    '功能：      气压原始数据(无符号, 1/16 kPa)转换为 kPa
    '入口参数：  dataBuf   ——应答数据，从下标0开始
    Public Function SP37ConverPressureToKpa(ByVal dataBuf() As Byte) As Double
        ' The value is unsigned and high byte first; for example 0F A8 is 4008, and 4008 / 16 =
        ' 250.5 kPa.
        Return (dataBuf(0) * 256 + dataBuf(1)) / 16
    End Function

    Public Function SP37ConverPressureToPsi(ByVal pressureKpa As Double) As Double
        ' For example, 250.5 kPa × 0.1450377 ≈ 36.3319 psi.
        Return pressureKpa * 0.1450377
    End Function

    Public Function SP37ConverPressureToBar(ByVal pressureKpa As Double) As Double
        Return pressureKpa / 100
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37ConverTemperatureToC
    '功能：      温度原始数据(有符号, 0.01 ℃)转换为 ℃
    Public Function SP37ConverTemperatureToC(ByVal dataBuf() As Byte) As Double
        Return SP37ConverSigned16(dataBuf) / 100
    End Function

    Public Function SP37ConverTemperatureToF(ByVal temperatureC As Double) As Double
        ' For example, 25 ℃ gives 25 × 9 / 5 + 32 = 77 ℉.
        Return temperatureC * 9 / 5 + 32
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37ConverAccelerationToG
    '功能：      重力加速度原始数据(有符号, 0.001 g)转换为 g
    Public Function SP37ConverAccelerationToG(ByVal dataBuf() As Byte) As Double
        Return SP37ConverSigned16(dataBuf) / 1000
    End Function

    '----------------------------------------------------------------------
    '函数名：    SP37ConverVoltageToMv
    '功能：      电池电压原始数据(无符号, 1 mV)转换为 mV
    Public Function SP37ConverVoltageToMv(ByVal dataBuf() As Byte) As Double
        ' The value is unsigned, high byte first, and needs no scaling; for example 0B B8 is 3000
        ' mV.
        Return dataBuf(0) * 256 + dataBuf(1)
    End Function

    Public Function SP37ConverVoltageToV(ByVal voltageMv As Double) As Double
        Return voltageMv / 1000
    End Function

    '高字节在前的有符号16位数
    Private Function SP37ConverSigned16(ByVal dataBuf() As Byte) As Integer
        ' The two bytes are read as 0..65535; values of 32768 and above wrap to negative. For
        ' example FF 38 is 65336, which gives −200, or −2.00 ℃.
        Dim raw As Integer = dataBuf(0) * 256 + dataBuf(1)
        If raw >= 32768 Then
            raw = raw - 65536
        End If
        Return raw
    End Function

End Module
