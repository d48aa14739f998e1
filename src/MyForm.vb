Module MyForm

    '----------------------------------------------------------------------
    '函数名：    FormInit
    '功能：      窗体初始化：固定大小，不可最大化
    '入口参数：  form   ——需要初始化的窗体
    Public Sub FormInit(ByVal form As Form)
        form.FormBorderStyle = FormBorderStyle.FixedSingle
        form.MaximizeBox = False
    End Sub

End Module
