' Picks a .hex or .bin file through a dialog, tests whether a path exists, appends a text line to
' a file, and gathers the lines of a text file that start with a given prefix. FileSearch calls
' FileCheckExist first, so a missing file shows a message box and returns False.
Imports System.IO
Module FileOpt

    '----------------------------------------------------------------------
    '函数名：    FileOpen
    '功能：      点击文件选择，在弹出窗口中选择文件
    '入口参数：  OpenFileDialog   ——选择的文件控件
    '            selectFilename   ——返回的文件名
    Public Function FileOpen(ByVal OpenFileDialog As OpenFileDialog, ByRef selectFilename As String) As Boolean
        '初始化选择文件对话框的目录为空
        OpenFileDialog.InitialDirectory = ""
        '设置文件类型过滤参数
        Dim Filter As String = "|*.hex;*.bin"
        OpenFileDialog.Filter = Filter
        '打开对话框，并进行规定文件类型的选择
        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '如果使用取消按钮，用户可以感觉到没选择上，防止误操作   自动屏蔽目录，只取文件名
            selectFilename = OpenFileDialog.FileName
            Return True
        End If
        ' selectFilename is assigned only on OK; on cancel the caller's variable keeps its old
        ' value and False comes back.
        Return False
    End Function


    Public Function FileCheckExist(ByVal path As String)
        If System.IO.File.Exists(path) = False Then
            Return False
        End If
        Return True
    End Function

    '将字符串写入txt文件一行
    Public Function FileWriteLine(ByVal path As String, ByVal lineStr As String) As Boolean
        ' The True argument opens the file for appending and creates it when absent, so each call
        ' adds exactly one line at the end.
        Dim sw As StreamWriter = New StreamWriter(path, True)
        sw.WriteLine(lineStr)
        sw.Close()
        Return True
    End Function


    '在指定路径 path 下，搜寻指定目录，返回是否有指定目录（searchStr）,
    Public Function FileSearch(ByVal path As String, ByVal searchStr As String, ByRef resultStr As String) As Boolean
        If FileCheckExist(path) = False Then
            MyMsgBox.MsgBoxInformation(path, "文件不存在")
            Return False
        End If
        Dim recvCmd As String
        Dim searchID As Boolean = False
        recvCmd = ""
        resultStr = ""
        Dim sr As StreamReader = New StreamReader(path)
        While (sr.Peek() >= 0)
            ' 从文件中,读取一行命令字符到目录赋值到recvCmd
            recvCmd = sr.ReadLine
            ' 判断是否是 命令目录
            Dim searchIDtmp As String = Mid(recvCmd, 1, Len(searchStr))
            ' Binary comparison is case-sensitive; every matching line is kept, each followed by
            ' CR LF.
            If StrComp(searchIDtmp, searchStr, CompareMethod.Binary) = 0 Then ' 查询成功
                resultStr = resultStr & recvCmd & vbCrLf
                searchID = True
            End If

        End While
        sr.Close()
        Return searchID
    End Function

End Module
