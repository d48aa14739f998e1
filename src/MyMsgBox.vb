Module MyMsgBox

    '----------------------------------------------------------------------
    '函数名：    MsgBoxInformation
    '功能：      弹出提示框，显示 str1 与 str2 连成的信息
    '入口参数：  str1, str2   ——提示的内容
    Public Sub MsgBoxInformation(ByVal str1 As String, ByVal str2 As String)
        MessageBox.Show(str1 & str2, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Module
