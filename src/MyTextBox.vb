''' <summary>
''' Appends a line to a log box from any thread, so a worker thread can log to a form's box.
''' </summary>
Module MyTextBox

    '----------------------------------------------------------------------
    '函数名：    TextBoxAddLine
    '功能：      在日志框末尾添加一行（其他线程调用时交由日志框所在线程添加）
    '入口参数：  textBox   ——日志框
    '            str       ——添加的字符串
    Public Sub TextBoxAddLine(ByVal textBox As TextBox, ByVal str As String)
        If textBox.InvokeRequired Then
            ' Invoke blocks the caller until the box's own thread has re-entered this method,
            ' where InvokeRequired is then false.
            textBox.Invoke(New Action(Of TextBox, String)(AddressOf TextBoxAddLine), textBox, str)
            Exit Sub
        End If
        textBox.AppendText(str & vbCrLf)
    End Sub

End Module
