Imports System.IO
Imports SP40_Program.My

''' <summary>
''' The program used as a user uses it: its own forms and USART1 on the stand-in board's port
''' (stubs/board.sh), each button's handler run by a click.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class BenchTests
    ''' <summary>
    ''' This mirrors the memory file handed to the board, so expected dump bytes can be computed
    ''' from it.
    ''' </summary>
    Private image(65535) As Byte
    ''' <summary>
    ''' This is the single GetDataForm instance, opened in setup and shared by every ordered test.
    ''' </summary>
    Private getData As GetDataForm

    ''' <summary>
    ''' Runs once on the STA thread that owns the forms, and later tests rely on the board and open
    ''' port it leaves behind.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub StartBoardAndProgram()
        For i As Integer = 0 To image.Length - 1
            ' Byte i is the low 8 bits of 7i + i\256; for example C008H gives 344120 + 192 =
            ' 344312, whose low byte is F8.
            image(i) = CByte((i * 7 + i \ 256) And &HFF)
        Next
        File.WriteAllBytes(Path.Combine(Path.GetTempPath(), "sp40-image.bin"), image)
        ' board.sh prints the port the board serves, and that port becomes the program's port
        ' name; the values passed here set the labels expected in test 2.
        Dim port As String = Board("start --id 12345678 --pcode ABCD --pressure 250.5 --temperature 25 " & _
                                   "--acceleration 1.5 --voltage 3000 --image " & Path.Combine(Path.GetTempPath(), "sp40-image.bin"))
        Dim main As Main = MyProject.Forms.Main
        main.Show()
        ' Text is set rather than an item selected, because the name need not be among the listed
        ' ports.
        main.PortComboBox.Text = port
        main.OpenPortButton.PerformClick()
        main.GetDataFormButton.PerformClick()
        ' This is the default instance that the button's GetDataForm.Show() opened.
        getData = MyProject.Forms.GetDataForm
    End Sub

    <OneTimeTearDown>
    Public Sub StopBoard()
        GlobalVal.GetDataThreadContinue = False
        ' Board asserts exit code 0 here as well, even though test 9 has already stopped the
        ' board.
        Board("stop")
    End Sub

    ''' <summary>
    ''' Order fixes the sequence, because each test leaves form, port and board state for the next.
    ''' </summary>
    <Test, Order(1)>
    Public Sub StartOpensPortAndGetData()
        Assert.IsTrue(MyProject.Forms.Main.USART1.IsOpen)
        Assert.AreEqual("关闭串口", MyProject.Forms.Main.OpenPortButton.Text)
        Assert.IsTrue(getData.Visible)
    End Sub

    <Test, Order(2)>
    Public Sub SingleReadShowsEveryValue()
        ' With the box unchecked, one click does a single read.
        getData.ReGetDataCheckBox.Checked = False
        getData.GetDataButtun.PerformClick()
        ' These are the board's values shown as 250.5 kPa ≈ 36.3319 psi = 2.505 bar, 25 ℃ = 77 ℉,
        ' and 3000 mV = 3 V.
        Assert.AreEqual({"12345678", "ABCD", "250.5000kPa", "36.3319Psi", "2.50500Bar", "25.000℃", "77.000℉", "01.5000g", "3000.000mV", "3.000V"}, _
                        {getData.ChipIDLabel.Text, getData.ChipPCodeLabel.Text, getData.PressureKpaLabel.Text, getData.PressurePsiLabel.Text, _
                         getData.PressureBarLabel.Text, getData.TemperatureCLabel.Text, getData.TemperatureFLabel.Text, _
                         getData.AccelerationGLabel.Text, getData.VoltageMvLabel.Text, getData.VoltageVLabel.Text})
        For Each group As GroupBox In {getData.IDGroupBox, getData.PressureGroupBox, getData.TemperatureGroupBox, getData.AccelerationGGroupBox, getData.VoltageGroupBox}
            Assert.AreEqual(Color.Crimson, group.ForeColor, group.Name)
        Next
        ' A single read ends by switching back from download mode, so those two lines close the
        ' log.
        StringAssert.EndsWith("切换下载模式成功" & vbCrLf & "切换正常模式成功" & vbCrLf, getData.Log.Text)
    End Sub

    <Test, Order(3)>
    Public Sub LoopReadCountsUntilStoppedAndRefusesClose()
        getData.CleanBufButton.PerformClick()
        getData.ReGetDataCheckBox.Checked = True
        getData.GetDataButtun.PerformClick()
        ' WaitFor pumps messages so the loop thread's Invoke calls can update the labels.
        WaitFor(Function() Val(getData.ReceivedNumLabel.Text) >= 10)
        Assert.IsFalse(getData.ReGetDataCheckBox.Enabled Or getData.CleanBufButton.Enabled Or getData.GetBinLineDataButton.Enabled Or getData.AddrTextBox.Enabled)
        ' Closing during a loop opens a box titled 提示 and leaves the form open.
        Assert.AreEqual({"提示"}, Answering(Sub() getData.Close()))
        Assert.IsTrue(getData.Visible)
        ' This first click asks the running loop to stop.
        getData.GetDataButtun.PerformClick()
        ' Until the stopped loop's last pass ends, a click starts no second loop and closing is refused.
        getData.GetDataButtun.PerformClick()
        Assert.AreEqual({"提示"}, Answering(Sub() getData.Close()))
        WaitFor(Function() getData.ReGetDataCheckBox.Enabled)
        Dim received As String = getData.ReceivedNumLabel.Text
        WaitFor(Function() getData.Log.Text.Contains("切换正常模式成功"))
        ' The count has not changed since the loop ended, which shows the second click started no
        ' new loop.
        Assert.AreEqual(received, getData.ReceivedNumLabel.Text)
        Assert.AreEqual("0000", getData.ErrorNumLabel.Text)
        ' The whole log holds one start, one end and one switch back, so the second click added
        ' nothing.
        Assert.AreEqual("循环获取数据..." & vbCrLf & "结束..." & vbCrLf & "切换正常模式成功" & vbCrLf, getData.Log.Text)
        getData.ReGetDataCheckBox.Checked = False
    End Sub

    <Test, Order(4)>
    Public Sub DumpAlignsTheAddressAndShowsFourRows()
        ' The input is lower-case and unaligned: C013H masked down to its 32-byte row gives C000H.
        getData.AddrTextBox.Text = "c013"
        getData.GetBinLineDataButton.PerformClick()
        Assert.AreEqual("C000", getData.AddrTextBox.Text)
        ' Four labels of 8 bytes each cover the 32-byte row.
        Assert.AreEqual({"C000H:", "C008H:", "C010H:", "C018H:"}, {getData.Addr1Label.Text, getData.Addr2Label.Text, getData.Addr3Label.Text, getData.Addr4Label.Text})
        ' C008H starts at F8 (see the image formula), and each next byte adds 7 modulo 256: FF,
        ' 06, 0D and so on.
        Assert.AreEqual("F8,FF,06,0D,14,1B,22,29,", getData.AddrVal2Label.Text)
        Assert.AreEqual(String.Join("", image.Skip(&HC018).Take(8).Select(Function(b) b.ToString("X2") & ",")), getData.AddrVal4Label.Text)
    End Sub

    <Test, Order(5)>
    Public Sub BadDumpAddressIsLoggedAndNothingSent()
        getData.Log.Clear()
        ' G is not a hex digit, so the check fails, a message is logged and the box keeps the raw
        ' input.
        getData.AddrTextBox.Text = "C0G0"
        getData.GetBinLineDataButton.PerformClick()
        Assert.AreEqual("SP40地址输入错误..." & vbCrLf, getData.Log.Text)
        Assert.AreEqual("C0G0", getData.AddrTextBox.Text)
    End Sub

    <Test, Order(6)>
    Public Sub ClearResetsEverything()
        getData.GetDataButtun.PerformClick()
        ' After the clear below, the labels show C000H..C018H again, not the 1220H row read here.
        getData.AddrTextBox.Text = "1234"
        getData.GetBinLineDataButton.PerformClick()
        getData.CleanBufButton.PerformClick()
        Assert.AreEqual("", getData.Log.Text)
        Assert.AreEqual({"C000H:", "00,00,00,00,00,00,00,00,", "C018H:", "00,00,00,00,00,00,00,00,"}, _
                        {getData.Addr1Label.Text, getData.AddrVal1Label.Text, getData.Addr4Label.Text, getData.AddrVal4Label.Text})
        Assert.AreEqual({"00000000", "0000", "000.0000kPa", "00.000℃", "00.0000g", "0000.000mV", "00000", "0000"}, _
                        {getData.ChipIDLabel.Text, getData.ChipPCodeLabel.Text, getData.PressureKpaLabel.Text, getData.TemperatureCLabel.Text, _
                         getData.AccelerationGLabel.Text, getData.VoltageMvLabel.Text, getData.ReceivedNumLabel.Text, getData.ErrorNumLabel.Text})
        Assert.AreEqual(SystemColors.ControlText, getData.IDGroupBox.ForeColor)
    End Sub

    <Test, Order(7)>
    Public Sub GetBinReadsSavesAndClears()
        getData.GetBinDataButton.PerformClick()
        Dim getBin As GetBinForm = MyProject.Forms.GetBinForm
        Dim rows As ListView.ListViewItemCollection = getBin.HexFileListView.Items
        Assert.AreEqual(64, rows.Count)
        ' The first row is B800H and the last is B800H + 63·32 = BFE0H, and every row starts
        ' unread.
        Assert.AreEqual({"未读取", "B800", "未读取", "BFE0"}, {rows(0).Text, rows(0).SubItems(1).Text, rows(63).Text, rows(63).SubItems(1).Text})

        ' A row that fails stops the read there.
        rows(3).SubItems(1).Text = "XYZ"
        ' The bad address stops the read at row 3, so rows 0–2 are read and row 4 is never tried.
        getBin.AnalysisHexButton.PerformClick()
        Assert.AreEqual({"已读取", "未读取", "未读取"}, {rows(2).Text, rows(3).Text, rows(4).Text})
        StringAssert.DoesNotContain("芯片读取成功", getBin.GetBinLog.Text)
        ' This restores row 3's real address, B800H + 3·32.
        rows(3).SubItems(1).Text = "B860"

        getBin.AnalysisHexButton.PerformClick()
        For Each row As ListViewItem In rows
            Assert.AreEqual({"已读取", "1"}, {row.Text, row.ImageIndex.ToString()}, row.SubItems(1).Text)
        Next
        Assert.AreEqual(String.Join(" ", image.Skip(&HB820).Take(32).Select(Function(b) b.ToString("X2"))), rows(1).SubItems(2).Text)
        Assert.AreEqual(100, getBin.GetBinProgressBar.Value)
        StringAssert.Contains("芯片读取成功", getBin.GetBinLog.Text)

        Dim binPath As String = Path.Combine(Path.GetTempPath(), "sp40-test.bin")
        File.Delete(binPath)
        getBin.SaveFileDialog1.FileName = binPath
        ' Answering clicks Save in the file dialog, which already holds binPath.
        Answering(Sub() getBin.FilePathButton.PerformClick())
        Dim saved() As Byte = File.ReadAllBytes(binPath)
        ' 47104 is B800H, so the file has B800H bytes before the 64·32-byte dump, which sits at
        ' its own address.
        Assert.AreEqual(47104 + 64 * 32, saved.Length)
        Assert.AreEqual(image.Skip(&HB800).Take(2048).ToArray(), saved.Skip(47104).ToArray())

        getBin.CleanBufButton.PerformClick()
        Assert.AreEqual("", getBin.GetBinLog.Text)
        getBin.Close()
    End Sub

    <Test, Order(8)>
    Public Sub ReadOutsideDownloadModeGetsAnErrorReply()
        ' A second communicator on the same open port sends raw commands, bypassing the forms.
        Dim com As New SP37Communicate(MyProject.Forms.Main.USART1)
        Dim cmd As UShort
        getData.Log.Clear()
        Assert.IsTrue(com.SP37SendCmd2Slave(SP37CmdMode.Switch_Normal_Mode))
        ' Outside download mode the board replies with a non-zero status, which SP37ReplyCheck
        ' rejects as 应答错误.
        Assert.IsFalse(com.SP37SendCmd2Slave(SP37CmdMode.GetChipID, New Byte(64) {}, cmd, getData.Log))
        Assert.AreEqual("获取芯片ID失败: 应答错误" & vbCrLf, getData.Log.Text)
    End Sub

    <Test, Order(9)>
    Public Sub NoBoardShowsTheSwitchErrorAndFailedReads()
        Board("stop")
        getData.CleanBufButton.PerformClick()
        ' With nothing answering, the switch to download mode fails and a box titled 错误 appears,
        ' while the values stay cleared.
        Assert.AreEqual({"错误"}, Answering(Sub() getData.GetDataButtun.PerformClick()))
        Assert.AreEqual(SystemColors.ControlText, getData.PressureGroupBox.ForeColor)
        Assert.AreEqual("000.0000kPa", getData.PressureKpaLabel.Text)
        StringAssert.StartsWith("切换下载模式失败", getData.Log.Text)

        getData.ReGetDataCheckBox.Checked = True
        getData.GetDataButtun.PerformClick()
        ' The loop keeps running and counting errors; received stays 00000 because no reply
        ' arrives.
        WaitFor(Function() Val(getData.ErrorNumLabel.Text) >= 5)
        getData.GetDataButtun.PerformClick()
        WaitFor(Function() getData.ReGetDataCheckBox.Enabled)
        Assert.AreEqual("00000", getData.ReceivedNumLabel.Text)
        getData.ReGetDataCheckBox.Checked = False
    End Sub

    ' Runs bash stubs/board.sh with the given words; returns what it prints.
    Private Function Board(ByVal words As String) As String
        Dim dir As New DirectoryInfo(TestContext.CurrentContext.TestDirectory)
        ' This walks up from the test directory until it finds stubs/board.sh.
        While Not File.Exists(Path.Combine(dir.FullName, "stubs", "board.sh"))
            dir = dir.Parent
        End While
        Dim info As New ProcessStartInfo("bash", Path.Combine(dir.FullName, "stubs", "board.sh") & " " & words)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using proc As Process = Process.Start(info)
            ' The output is read to the end before WaitForExit, so a full output pipe cannot block
            ' the script.
            Dim output As String = proc.StandardOutput.ReadToEnd().Trim()
            proc.WaitForExit()
            ' A non-zero exit fails the calling test, and the message names the words passed in.
            Assert.AreEqual(0, proc.ExitCode, "board.sh " & words)
            Return output
        End Using
    End Function

    ' Lets the form's thread run (the loop thread's Invoke calls) until the condition holds.
    Private Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition()
            ' The test fails after 20 s if the condition never holds.
            Assert.Less(watch.ElapsedMilliseconds, 20000, "timed out")
            ' The test runs on the forms' thread, so Invoke calls from the loop thread complete
            ' only while messages are pumped here.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Runs a click while a timer answers the modal boxes it opens: a file dialog with its Save
    ' button, any other box by closing it. Returns the boxes' titles.
    Private Function Answering(ByVal click As Action) As String()
        Dim titles As New List(Of String)
        ' A Forms timer ticks on this thread, and it still fires while click() is blocked inside a
        ' modal box's own message loop.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                       titles.Add(box.Text)
                                       ' A box with a button labelled Save is treated as the file
                                       ' dialog, and any other box is simply closed.
                                       Dim save As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Save")
                                       If save IsNot Nothing Then save.PerformClick() Else box.Close()
                                   Next
                               End Sub
        timer.Start()
        click()
        timer.Stop()
        Return titles.ToArray()
    End Function
End Class
