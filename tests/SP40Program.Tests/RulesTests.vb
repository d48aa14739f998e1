''' <summary>
''' The rules the reads rest on: the address check, the reply frame check, the raw value layout and
''' the row text of GetBin.
''' </summary>
<TestFixture>
Public Class RulesTests

    <Test>
    Public Sub AddressCheckTakesOneToFourHexDigitsAndAlignsTo32()
        ' The string overload hands back the aligned address as upper-case hex and the UInteger
        ' overload as a number, each rounded down to a multiple of 32: FFFF becomes FFE0 and 3F
        ' (63) becomes 20H (32).
        Dim addr As String = ""
        Dim addrDec As UInteger
        Assert.IsTrue(SP37Protocol.SP37AddrCheckAndAline("ffff", addr))
        Assert.AreEqual("FFE0", addr)
        Assert.IsTrue(SP37Protocol.SP37AddrCheckAndAline("3F", addrDec))
        Assert.AreEqual(&H20UI, addrDec)
        ' Refused inputs are empty, five digits, a non-hex digit, a sign, a leading space and the
        ' &H prefix.
        For Each bad As String In {"", "12345", "C0G0", "-1", " C00", "&HC0"}
            Assert.IsFalse(SP37Protocol.SP37AddrCheckAndAline(bad, addr), bad)
        Next
    End Sub

    <Test>
    Public Sub ReplyCheckRefusesCorruptAndErrorReplies()
        ' 55H, GetPressureData, status 0, two data bytes, sum of the bytes after 55H.
        Dim good() As Byte = {&H55, &H11, 0, 2, &HF, &HA8, &HCA}
        ' The checksum byte is 11H+0+2+0FH+A8H = CAH.
        Assert.IsTrue(SP37Protocol.SP37ReplyCheck(good, SP37CmdMode.GetPressureData))
        Assert.IsFalse(SP37Protocol.SP37ReplyCheck(good, SP37CmdMode.GetvoltageData), "other command")
        ' The fourth case has a correct sum (21H) but only one data byte.
        For Each bad() As Byte In {New Byte() {&H55, &H11, 0, 2, &HF, &HA8, &HCB}, New Byte() {&HAA, &H11, 0, 2, &HF, &HA8, &HCA}, _
                                    New Byte() {&H55, &H11, 1, 2, &HF, &HA8, &HCB}, New Byte() {&H55, &H11, 0, 1, &HF, &H21}, _
                                    New Byte() {&H55, &H11, 0, 2, &HF, &HA8}}
            Assert.IsFalse(SP37Protocol.SP37ReplyCheck(bad, SP37CmdMode.GetPressureData), BitConverter.ToString(bad))
        Next
    End Sub

    <Test>
    Public Sub NegativeTemperatureAndAccelerationAreSigned()
        ' As signed 16 bits FC18H is -1000, giving -10 °C (hundredths) and -1 g (thousandths);
        ' pressure reads it unsigned, 64536 / 16 = 4033.5 kPa.
        Dim raw() As Byte = {&HFC, &H18}
        Assert.AreEqual(-10.0, SP37DataConver.SP37ConverTemperatureToC(raw), 0.000001)
        Assert.AreEqual(14.0, SP37DataConver.SP37ConverTemperatureToF(-10.0), 0.000001)
        Assert.AreEqual(-1.0, SP37DataConver.SP37ConverAccelerationToG(raw), 0.000001)
        Assert.AreEqual(4033.5, SP37DataConver.SP37ConverPressureToKpa(raw), 0.000001)
    End Sub

    <Test>
    Public Sub RowTextRoundTripsItsBytes()
        Dim data(31) As Byte
        For i As Integer = 0 To 31
            ' Values run 7 to 255, so every byte stays in range.
            data(i) = CByte(i * 8 + 7)
        Next
        ' Only the first 32 of the 33 elements are compared.
        Dim back(32) As Byte
        StrChangeToLine32BytesData(Line32BytesDataChangeToStr(data), back)
        Assert.AreEqual(data, back.Take(32).ToArray())
    End Sub
End Class
