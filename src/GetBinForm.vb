' Reads row data back from the slave into the list view and saves it as a binary file. Reading
' comes first: the analysis handler switches the slave into download mode, requests each row using
' the text in that row's second column, stores the converted data in the third column, and then
' switches the slave back to normal mode. Saving converts the third-column text back to bytes, row
' by row. Both actions log to GetBinLog, which the clean button empties.
Imports System.IO
Public Class GetBinForm

    '----------------------------------------------------------------------
    '函数名：    GetBin_Load
    '功能：      填充代码窗体的初始化工作
    '入口参数：  sender   ——调用事件的主窗体
    '            e        ——调用事件
    Private Sub GetBin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '设置图标
        Me.Icon = My.Resources.getdataIco
        '窗体初始化
        FormInit(Me)
        ButtonImageInit()
        '负责hex显示 listview初始化
        ListViewInit(Me.HexFileListView, Me.ImageList1)
        ListViewReset(Me.HexFileListView, "未读取")

    End Sub

    '----------------------------------------------------------------------
    '函数名：    ButtonImageInit
    '功能：      确定编码 保存代码按钮，
    '入口参数：  
    Private Function ButtonImageInit() As Boolean
        Me.FilePathButton.Image = My.Resources.folder
        Me.AnalysisHexButton.Image = My.Resources.Analysis
        Me.CleanBufButton.Image = My.Resources.startCleanBufSmall
        Return True
    End Function

    '----------------------------------------------------------------------
    '函数名：    AnalysisHexButton_Click
    '功能：      解析文件，将hex转换成二进制的字符串
    '入口参数：  
    Private Sub AnalysisHexButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnalysisHexButton.Click
        Dim lineBufAddr As UShort = 0
        ' The bound is 64, so the buffer has 65 bytes. It is reused for every row and overwritten
        ' on each read.
        Dim lineDataBuf(64) As Byte          ' hex文件数据
        Dim returnBoolValue As Boolean = False   '显示日志文件用于判断是否需要显示的标示位
        Dim recvline As UShort = 0               '  判断是否是向上位机发送的第几行的数据
        '  记录数据之前，清空HexFileListView的显示
        ListViewReset(Me.HexFileListView, "未读取")
        ProgressBarReSet(Me.GetBinProgressBar)
        '  向从机发送通讯命令

        Dim changeToBinarycmd As New SP37Communicate(Main.USART1)
        ' Download mode must be entered before any row is read; on failure nothing is read and the
        ' list stays in its reset state.
        returnBoolValue = changeToBinarycmd.SP37SendCmd2Slave(SP37CmdMode.Switch_Download_Mode, Me.GetBinLog)

        If Not returnBoolValue Then
            changeToBinarycmd.SP37ShowSwitchDownloadModeErr()
            Exit Sub
        End If

        For recvline = 0 To Me.HexFileListView.Items.Count - 1
            returnBoolValue = changeToBinarycmd.SP37ReadLineDataFromSlave(SP37CmdMode.GetBinLineData, _
                              Me.HexFileListView.Items(recvline).SubItems(1).Text, lineDataBuf, lineBufAddr, Me.GetBinLog)
            ' Stops at the first failed row: later rows keep their reset state, and the chip is
            ' switched back to normal mode.
            If returnBoolValue = False Then  ''  判断返回值是否正确
                changeToBinarycmd.SP37SendCmd2Slave(SP37CmdMode.Switch_Normal_Mode, Me.GetBinLog)
                Exit Sub
            End If
            '将数据字符串进行转换
            Me.HexFileListView.Items(recvline).SubItems(2).Text = Line32BytesDataChangeToStr(lineDataBuf)
            ' Integer division gives the percentage. With 5 rows, row 2 gives 2 * 100 \ 4 = 50 and
            ' the last row gives 100.
            ProgressBarSet(Me.GetBinProgressBar, recvline * 100 \ (Me.HexFileListView.Items.Count - 1))
            Me.HexFileListView.Items(recvline).SubItems(0).Text = "已读取"
            Me.HexFileListView.Items(recvline).ImageIndex = 1
            ' EnsureVisible and Update scroll to the row and repaint it immediately, because the
            ' loop runs on the UI thread without yielding.
            Me.HexFileListView.Items(recvline).EnsureVisible()
            Me.HexFileListView.Update()
        Next

        '  向从机发送通讯命令
        '  发送切换到 正常通讯模式 命令
        returnBoolValue = changeToBinarycmd.SP37SendCmd2Slave(SP37CmdMode.Switch_Normal_Mode, Me.GetBinLog)
        ' When the switch back fails, the success lines are not logged, although the rows already
        ' hold the data read.
        If Not returnBoolValue Then
            '   发送返回代码失败！
            Exit Sub
        End If
        TextBoxAddLine(Me.GetBinLog, changeToBinarycmd.SP37ReturnStatusStr("芯片读取", True))
        TextBoxAddLine(Me.GetBinLog, "******************************")
    End Sub

    Private Sub FilePathButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilePathButton.Click
        Me.SaveFileDialog1.Filter = "|*.bin"
        If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim fName As String = Me.SaveFileDialog1.FileName
            ' FileMode.Create truncates an existing file. Any bytes before the start position are
            ' filled with zeros when writing begins past the end.
            Dim dataFileStream As New FileStream(fName, FileMode.Create, FileAccess.Write)
            Dim dataWriter As New BinaryWriter(dataFileStream)
            ' Each row goes at its own chip address: rows start at byte B800H and take 32 bytes each.
            dataFileStream.Position = MyListView.LINE_START_ADDR
            For i As UShort = 0 To Me.HexFileListView.Items.Count - 1
                ' The array has 33 elements, but only SP37_LINE_BYTES of them are written, so each
                ' row moves the position forward by exactly that count.
                Dim bufByteArray(32) As Byte
                StrChangeToLine32BytesData(Me.HexFileListView.Items(i).SubItems(2).Text, bufByteArray) ' 转换每行的表值
                dataWriter.Write(bufByteArray, 0, SP37Protocol.SP37_LINE_BYTES)
                dataWriter.Flush()
            Next i
            dataWriter.Close()
            dataFileStream.Close()
            dataFileStream.Dispose()
            TextBoxAddLine(Me.GetBinLog, "******************************")
        End If

    End Sub

    Private Sub CleanBufButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanBufButton.Click
        Me.GetBinLog.Clear()
    End Sub
End Class
