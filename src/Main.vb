Imports System.IO.Ports
''' <summary>
''' 主窗体：选择或输入串口名，打开/关闭 USART1，打开 GetData 窗体。
''' </summary>
Public Class Main

    ''' <summary>
    ''' Lists the ports present now and selects the first if there is one; with none, the user types
    ''' a port name into the combo box.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.getdataIco
        MyForm.FormInit(Me)
        PortComboBox.Items.AddRange(SerialPort.GetPortNames())
        If PortComboBox.Items.Count > 0 Then
            PortComboBox.SelectedIndex = 0
        End If
    End Sub

    '----------------------------------------------------------------------
    '函数名：    OpenPortButton_Click
    '功能：      打开或关闭 USART1
    Private Sub OpenPortButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenPortButton.Click
        ' The same button closes an open port or opens a closed one, and its caption names what
        ' the next click will do.
        If USART1.IsOpen Then
            USART1.Close()
            OpenPortButton.Text = "打开串口"
            PortComboBox.Enabled = True
            Exit Sub
        End If
        Try
            USART1.PortName = PortComboBox.Text
            ' On failure the caption and combo box stay as they were, so the port remains closed.
            USART1.Open()
        Catch ex As Exception
            MyMsgBox.MsgBoxInformation(PortComboBox.Text, " 串口打开失败")
            Exit Sub
        End Try
        OpenPortButton.Text = "关闭串口"
        ' The name is locked while the port is open because setting PortName on an open SerialPort
        ' throws InvalidOperationException.
        PortComboBox.Enabled = False
    End Sub

    Private Sub GetDataFormButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetDataFormButton.Click
        GetDataForm.Show()
    End Sub
End Class
