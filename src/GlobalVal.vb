''' <summary>
''' Holds program-wide shared values: fixed strings for a device-ID file path, a board label and two
''' web addresses, a byte sequence, and two public Boolean flags, starting False, that any code can
''' change.
''' </summary>
Module GlobalVal
    Public Const BOARD_DEVICE_ID_PATH As String = "E:\CODE\VB\STM32 Active ID.txt" '验证银行用的设备ID
    Public Const BOARD_DEVICE As String = "SP40" ' BOM版本号。
    Public Const MY_HOME_HTTP As String = "http:\\www.homepage.example"
    Public Const MY_TAOBAO_HTTP As String = "http:\\shop.taobao.example"

    '''<summary>硬件认证状态</summary>
    Public GenuineStatus As Boolean = False

    Public UPDATE_FILE_SYMBOL() As Byte = {&H3, &H4, &H5, &H21, 0, &H5}

    ''' <summary>获取数据线程状态</summary>
    ''' <remarks>只有当前值需要断开USB重新获取数据，除此情况不需要重新获取数据。</remarks>
    Public GetDataThreadContinue As Boolean = False

End Module
