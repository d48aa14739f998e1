''' <summary>
''' Builds the dump list of 64 rows, one for each 32-byte row from B800H to BFFFH, with status,
''' address and data columns, and converts a row's 32 bytes to and from the space-separated hex text
''' in its data column. ListViewInit adds the rows once, and ListViewReset later rewrites status,
''' data and icon on those same rows without adding any.
''' </summary>
Module MyListView
    ' GetBin 读取的芯片范围：B800H 到 BFFFH，每行32字节，共64行
    Public Const LINE_START_ADDR As UInteger = &HB800
    Private Const LINE_NUM As Integer = 64

    '----------------------------------------------------------------------
    '函数名：    ListViewInit
    '功能：      列表初始化：状态、地址、数据三列，每个32字节行一行
    '入口参数：  listView    ——显示数据的列表
    '            imageList   ——行图标(0 未读取, 1 已读取)
    Public Sub ListViewInit(ByVal listView As ListView, ByVal imageList As ImageList)
        listView.View = View.Details
        listView.FullRowSelect = True
        listView.SmallImageList = imageList
        listView.Columns.Add("状态", 80)
        listView.Columns.Add("地址", 50)
        listView.Columns.Add("数据", 620)
        For i As Integer = 0 To LINE_NUM - 1
            ' Row i starts at B800H + 32·i and shows as four hex digits; for example row 1 is
            ' B820H and row 63 is BFE0H.
            listView.Items.Add(New ListViewItem(New String() {"", Format(LINE_START_ADDR + i * SP37Protocol.SP37_LINE_BYTES, "X4"), ""}))
        Next
    End Sub

    '----------------------------------------------------------------------
    '函数名：    ListViewReset
    '功能：      每行恢复为指定状态，数据清零
    '入口参数：  listView    ——显示数据的列表
    '            statusStr   ——状态字符串
    Public Sub ListViewReset(ByVal listView As ListView, ByVal statusStr As String)
        ' These are 32 zero bytes, the exact count the converter reads.
        Dim zeroData(31) As Byte
        For Each item As ListViewItem In listView.Items
            item.SubItems(0).Text = statusStr
            item.SubItems(2).Text = Line32BytesDataChangeToStr(zeroData)
            item.ImageIndex = 0
        Next
    End Sub

    '----------------------------------------------------------------------
    '函数名：    Line32BytesDataChangeToStr
    '功能：      32字节转换为一行数据字符串，例如 "00 1F ..."
    Public Function Line32BytesDataChangeToStr(ByVal data() As Byte) As String
        ' BitConverter gives text such as "00-1F-…", and the dashes become spaces; an array
        ' shorter than 32 bytes makes it throw, and bytes past 32 are ignored.
        Return BitConverter.ToString(data, 0, 32).Replace("-", " ")
    End Function

    '----------------------------------------------------------------------
    '函数名：    StrChangeToLine32BytesData
    '功能：      一行数据字符串转换回32字节
    '入口参数：  str    ——行数据字符串
    '            data   ——返回的32字节
    Public Function StrChangeToLine32BytesData(ByVal str As String, ByVal data() As Byte) As Boolean
        ' Tokens past the 32nd are ignored; fewer than 32 tokens, or a token that is not hex,
        ' makes this throw rather than return False.
        Dim byteStr() As String = str.Split(" "c)
        For i As Integer = 0 To 31
            data(i) = Convert.ToByte(byteStr(i), 16)
        Next
        Return True
    End Function

End Module
