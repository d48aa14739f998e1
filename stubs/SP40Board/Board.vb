'----------------------------------------------------------------------
' Stand-in SP40 board: NOT the real board, a plain device stand-in for machines without one.
' It serves one end of a serial link and answers the frame format written at the top of
' src/SP37Protocol.vb from its own state: a mode (normal or download), a chip ID and PCode, the
' physical values given on the command line encoded into the raw layout, and a 64 KB memory
' image read from a file (zeros where none). Data requests outside download mode get status 01H.
' Usage: SP40Board.exe PORT [--id HEX8] [--pcode HEX4] [--pressure kPa] [--temperature C]
'                           [--acceleration g] [--voltage mV] [--image FILE]
' It serves until stopped.
'----------------------------------------------------------------------
Imports System.IO
Imports System.IO.Ports

Module Board
    Private downloadMode As Boolean = False
    Private chipId As UInteger = &H12345678UI
    Private pcode As UShort = &HABCD
    Private pressureKpa As Double = 250.5
    Private temperatureC As Double = 25
    Private accelerationG As Double = 1.5
    Private voltageMv As Double = 3000
    Private memory(65535) As Byte

    Sub Main(ByVal args() As String)
        For i As Integer = 1 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--id" : chipId = Convert.ToUInt32(args(i + 1), 16)
                Case "--pcode" : pcode = Convert.ToUInt16(args(i + 1), 16)
                Case "--pressure" : pressureKpa = Double.Parse(args(i + 1), Globalization.CultureInfo.InvariantCulture)
                Case "--temperature" : temperatureC = Double.Parse(args(i + 1), Globalization.CultureInfo.InvariantCulture)
                Case "--acceleration" : accelerationG = Double.Parse(args(i + 1), Globalization.CultureInfo.InvariantCulture)
                Case "--voltage" : voltageMv = Double.Parse(args(i + 1), Globalization.CultureInfo.InvariantCulture)
                Case "--image"
                    Dim image() As Byte = File.ReadAllBytes(args(i + 1))
                    Array.Copy(image, memory, Math.Min(image.Length, memory.Length))
            End Select
        Next
        Dim port As New SerialPort(args(0))
        port.Open()
        Console.WriteLine("SP40 board stand-in serving " & args(0))
        While True
            Serve(port)
        End While
    End Sub

    ' Reads one request frame (AAH, command, length, data, checksum) and writes its reply.
    Private Sub Serve(ByVal port As SerialPort)
        If port.ReadByte() <> &HAA Then
            Return
        End If
        Dim cmd As Integer = port.ReadByte()
        Dim len As Integer = port.ReadByte()
        Dim data(len - 1) As Byte
        For i As Integer = 0 To len - 1
            data(i) = CByte(port.ReadByte())
        Next
        Dim sum As Integer = cmd + len
        For Each b As Byte In data
            sum += b
        Next
        If port.ReadByte() <> (sum And &HFF) Then
            Reply(port, cmd, 2, New Byte() {})
            Return
        End If
        If cmd = &H1 Then
            downloadMode = True
            Reply(port, cmd, 0, New Byte() {})
        ElseIf cmd = &H2 Then
            downloadMode = False
            Reply(port, cmd, 0, New Byte() {})
        ElseIf Not downloadMode Then
            Reply(port, cmd, 1, New Byte() {})
        ElseIf cmd = &H10 Then
            Reply(port, cmd, 0, New Byte() {CByte(chipId >> 24), CByte((chipId >> 16) And &HFF), _
                  CByte((chipId >> 8) And &HFF), CByte(chipId And &HFF), CByte(pcode >> 8), CByte(pcode And &HFF)})
        ElseIf cmd = &H11 Then
            Reply(port, cmd, 0, Raw16(pressureKpa * 16))
        ElseIf cmd = &H12 Then
            Reply(port, cmd, 0, Raw16(temperatureC * 100))
        ElseIf cmd = &H13 Then
            Reply(port, cmd, 0, Raw16(accelerationG * 1000))
        ElseIf cmd = &H14 Then
            Reply(port, cmd, 0, Raw16(voltageMv))
        ElseIf cmd = &H20 AndAlso len = 2 Then
            Dim addr As Integer = (data(0) * 256 + data(1)) And &HFFE0
            Dim line(33) As Byte
            line(0) = CByte(addr >> 8)
            line(1) = CByte(addr And &HFF)
            Array.Copy(memory, addr, line, 2, 32)
            Reply(port, cmd, 0, line)
        Else
            Reply(port, cmd, 3, New Byte() {})
        End If
    End Sub

    ' A value as 16 bits, high byte first (two's complement when negative).
    Private Function Raw16(ByVal value As Double) As Byte()
        Dim raw As Integer = CInt(Math.Round(value)) And &HFFFF
        Return New Byte() {CByte(raw >> 8), CByte(raw And &HFF)}
    End Function

    ' Writes 55H, command, status, length, data, checksum (low byte of the sum after 55H).
    Private Sub Reply(ByVal port As SerialPort, ByVal cmd As Integer, ByVal status As Integer, ByVal data() As Byte)
        Dim frame(data.Length + 4) As Byte
        frame(0) = &H55
        frame(1) = CByte(cmd)
        frame(2) = CByte(status)
        frame(3) = CByte(data.Length)
        data.CopyTo(frame, 4)
        Dim sum As Integer = 0
        For i As Integer = 1 To frame.Length - 2
            sum += frame(i)
        Next
        frame(frame.Length - 1) = CByte(sum And &HFF)
        port.Write(frame, 0, frame.Length)
    End Sub
End Module
