' Drives a Windows Forms test panel for a ZDNMA device library. It reads device types and channel
' counts from an INI file, opens a chosen device, initializes channels and tracks the slaves added
' to each channel. Three flags, opened, channelSelected and slaveSelected, hold the session state,
' and UpdateControls turns them into enabled controls, so channel work needs an open device and
' slave work also needs a selected channel. Channel handles live in ListBoxItem_hChannel entries,
' each with its own slave table. The read-only properties turn the current selections into
' arguments for the ZDNMA calls, returning UInt32.MaxValue or an empty string when nothing is
' selected.
Imports System.Text

Namespace ZDNMATest
Public Class Form_Main

#Region "API"

    ''' <summary>
    ''' ANSI Win32 call that copies every key=value line of an INI section into the buffer starting
    ''' at lpReturnedString; callers pass the first array element ByRef so the native side writes
    ''' into the array. Each line ends in a NUL, the list ends in a second NUL, and the return value
    ''' counts the characters copied without that final NUL.
    ''' </summary>
    Declare Function GetPrivateProfileSectionA Lib "kernel32.dll" ( _
        ByVal lpAppName As String, _
        ByRef lpReturnedString As Byte, _
        ByVal nSize As UInt32, _
        ByVal lpFileName As String) As UInt32

    ''' <summary>
    ''' Returns the integer value of lpKeyName in section lpAppName, or nDefault when the key or
    ''' section is absent; the String arguments go out as ANSI text read up to its first NUL.
    ''' </summary>
    Declare Function GetPrivateProfileIntA Lib "kernel32.dll" ( _
         ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal nDefault As UInt32, _
         ByVal lpFileName As String) As UInt32

#End Region

#Region "Form and controls"

    ''' <summary>
    ''' One line of the DevType INI section: the name shown in comboBox_DevType through ToString,
    ''' the device type code read for it, and its channel count.
    ''' </summary>
    Public Class ComboBoxItem_DevType
        Private _DevName As String = ""
        Private _DevType As UInt32
        Private _Channels As UInt32


        Public Sub New(ByVal DevName As String, ByVal DevType As UInt32, ByVal Channels As UInt32)
            _DevName = DevName
            _DevType = DevType
            _Channels = Channels
        End Sub

        Public Overrides Function ToString() As String
            Return _DevName
        End Function

        Public ReadOnly Property DevName() As String
            Get
                Return _DevName
            End Get
        End Property

        ''' <summary>
        ''' Declared As String, so this property and Channels return the UInt32 fields as decimal
        ''' text, which the form's UInt32 DevType and Channels properties convert back to numbers.
        ''' </summary>
        Public ReadOnly Property DevType() As String
            Get
                Return _DevType
            End Get
        End Property

        Public ReadOnly Property Channels() As String
            Get
                Return _Channels
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Entry of listBox_hChannel for one initialized channel: the channel index it was set up on,
    ''' the handle returned by ZDNMA_Init, and the slaves added through it.
    ''' </summary>
    Public Class ListBoxItem_hChannel
        Private _ChIndex As UInt32
        Private _hChannel As UInt32
        ''' <summary>
        ''' Indexed by MAC ID and covering 0 through 63; True marks a slave added on this channel.
        ''' The add and remove handlers keep it current, and listBox_hChannel_SelectedIndexChanged
        ''' rebuilds listBox_Slave from it.
        ''' </summary>
        Public _Slaves(63) As Boolean


        Public Sub New(ByVal ChIndex As UInt32, ByVal hChannel As UInt32)
            _ChIndex = ChIndex
            _hChannel = hChannel
        End Sub

        Public ReadOnly Property ChIndex() As UInt32
            Get
                Return _ChIndex
            End Get
        End Property

        Public ReadOnly Property hChannel() As UInt32
            Get
                Return _hChannel
            End Get
        End Property

        ''' <summary>
        ''' Lowercase hex without padding, so channel 1 with handle 255 shows as "Ch1: 0xff".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "Ch" + _ChIndex.ToString + ": 0x" + _hChannel.ToString("x")
        End Function
    End Class

    ''' <summary>
    ''' Session flags read only by UpdateControls; opened is set by the Open and Close handlers, and
    ''' the other two by the list selection handlers. Close clears all three, and Uninit clears the
    ''' last two.
    ''' </summary>
    Private opened As Boolean = False
    Private channelSelected As Boolean = False
    Private slaveSelected As Boolean = False

#End Region

#Region "Property and function"

    Private Function BytesToString(ByVal buffer() As Byte, ByVal count As Integer) As String
        ' Decodes the first count bytes of buffer as ASCII and returns the text before the first NUL.
        Dim s As String = System.Text.Encoding.ASCII.GetString(buffer, 0, count)
        ' If the bytes hold no NUL, Split returns the whole decoded text as its first element.
        Return s.Split(vbNullChar)(0)
    End Function

    ''' <summary>
    ''' Returns an empty string when no device type is selected.
    ''' </summary>
    ReadOnly Property DevName() As String
        Get
            If (comboBox_DevType.Items.Count = 0 Or comboBox_DevType.SelectedIndex = -1) Then
                Return ""
            End If
            Dim item As ComboBoxItem_DevType = comboBox_DevType.SelectedItem
            Return item.DevName
        End Get
    End Property

    ''' <summary>
    ''' Returns UInt32.MaxValue when no device type is selected, and callers pass it on without
    ''' checking; Channels below does the same.
    ''' </summary>
    ReadOnly Property DevType() As UInt32
        Get
            If (comboBox_DevType.Items.Count = 0 Or comboBox_DevType.SelectedIndex = -1) Then
                Return UInt32.MaxValue
            End If
            Dim item As ComboBoxItem_DevType = comboBox_DevType.SelectedItem
            Return item.DevType
        End Get
    End Property

    ReadOnly Property Channels() As UInt32
        Get
            If (comboBox_DevType.Items.Count = 0 Or comboBox_DevType.SelectedIndex = -1) Then
                Return UInt32.MaxValue
            End If
            Dim item As ComboBoxItem_DevType = comboBox_DevType.SelectedItem
            Return item.Channels
        End Get
    End Property

    ''' <summary>
    ''' Parses the selected text, which comboBox_DevType_SelectedIndexChanged fills with the decimal
    ''' indices that opened during its probe.
    ''' </summary>
    ReadOnly Property DevIndex() As UInt32
        Get
            If (comboBox_DevIndex.SelectedIndex = -1) Then
                Return UInt32.MaxValue
            End If
            Return UInt32.Parse(comboBox_DevIndex.SelectedItem.ToString())
        End Get
    End Property

    ''' <summary>
    ''' comboBox_ChIndex holds "0" through Channels - 1, so the parsed text is the channel number
    ''' itself.
    ''' </summary>
    ReadOnly Property ChIndex() As UInt32
        Get
            If (comboBox_ChIndex.SelectedIndex = -1) Then
                Return UInt32.MaxValue
            End If
            Return UInt32.Parse(comboBox_ChIndex.SelectedItem.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Handle of the highlighted channel entry; Uninit, AddSlave, SaveCfg, Online, scan, Offline,
    ''' slave I/O and explicit requests all read it here, so they act on whichever channel is
    ''' selected.
    ''' </summary>
    ReadOnly Property hChannel() As UInt32
        Get
            If (listBox_hChannel.Items.Count = 0 Or listBox_hChannel.SelectedIndex = -1) Then
                Return UInt32.MaxValue
            End If
            Dim item As ListBoxItem_hChannel = listBox_hChannel.SelectedItem
            Return item.hChannel
        End Get
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' Sets Enabled for each listed control from the three flags: device selection only while
    ''' closed, device actions once opened, channel actions once a handle entry is selected, and
    ''' slave I/O and explicit requests only when a slave is also selected. Call it after any flag
    ''' change.
    ''' </summary>
    Private Sub UpdateControls()
        comboBox_DevType.Enabled = Not opened
        comboBox_DevIndex.Enabled = Not opened

        button_Open.Enabled = Not opened
        button_Close.Enabled = opened
        button_ReadBoardInfo.Enabled = opened
        comboBox_ChIndex.Enabled = opened
        button_Init.Enabled = opened
        button_Uninit.Enabled = (opened And channelSelected)
        button_AddSlave.Enabled = opened And channelSelected
        button_RemoveSlave.Enabled = (opened And channelSelected And slaveSelected)
        button_GetSlaveStatus.Enabled = (opened And channelSelected And slaveSelected)
        button_SaveCfg.Enabled = (opened And channelSelected)

        button_Online.Enabled = (opened And channelSelected)
        button_StartScan.Enabled = (opened And channelSelected)
        button_StopScan.Enabled = (opened And channelSelected)
        button_Offline.Enabled = (opened And channelSelected)

        textBox_IoArea.Enabled = (opened And channelSelected And slaveSelected)
        textBox_IoData.Enabled = (opened And channelSelected And slaveSelected)
        button_ReadSlaveIo.Enabled = (opened And channelSelected And slaveSelected)
        button_WriteSlaveIo.Enabled = (opened And channelSelected And slaveSelected)

        textBox_Service.Enabled = (opened And channelSelected And slaveSelected)
        textBox_ClassId.Enabled = (opened And channelSelected And slaveSelected)
        textBox_InstanceId.Enabled = (opened And channelSelected And slaveSelected)
        textBox_ServiceData.Enabled = (opened And channelSelected And slaveSelected)
        textBox_ReceiveData.Enabled = (opened And channelSelected And slaveSelected)
        button_EmRequest.Enabled = (opened And channelSelected And slaveSelected)
    End Sub

    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' keybuf has 8193 elements because VB array bounds are inclusive, while 8192 is given to
        ' the call as its size.
        Dim keybuf(8 * 1024) As Byte
        Dim sectionLen As UInt32
        sectionLen = GetPrivateProfileSectionA("DevType", keybuf(0), 8 * 1024, ".\\ZDNMATest_cfg.ini")

        ' Setting Length to 512 pads the builder with NUL characters, so indexed writes at pos up
        ' to 511 are valid. Past the current line the builder holds NULs or text left from a
        ' longer earlier line.
        Dim name As New System.Text.StringBuilder(512)
        name.Length = 512
        Dim pos As Integer = 0
        Dim devType As UInt32
        Dim Channels As UInt32
        ' Walks the copied section one byte at a time; a NUL ends one "key=value" line and
        ' restarts pos at 0 for the next. Because sectionLen excludes the final NUL, the last byte
        ' visited is the last line's own NUL.
        For i As Integer = 0 To sectionLen - 1
            name(pos) = Chr(keybuf(i))
            pos = pos + 1
            If (keybuf(i) = 0) Then
                pos = 0

                ' Turns "key=value" into key, NUL, value, so the native calls below see only the
                ' key. For a line "Card=5" the type is read from key Card in section DevType, and
                ' the channel count from key Channels in a section named Card, each defaulting to
                ' 1.
                name.Replace("=", vbNullChar)

                devType = GetPrivateProfileIntA("DevType", name.ToString, 1, ".\\ZDNMATest_cfg.ini")
                Channels = GetPrivateProfileIntA(name.ToString, "Channels", 1, ".\\ZDNMATest_cfg.ini")
                Dim item As New ComboBoxItem_DevType(name.ToString, devType, Channels)
                comboBox_DevType.Items.Add(item)
            End If
        Next

        If Not comboBox_DevType.Items.Count = 0 Then
            ' Setting SelectedIndex raises comboBox_DevType_SelectedIndexChanged, which probes
            ' device indices and fills the index and channel lists before UpdateControls runs.
            comboBox_DevType.SelectedIndex = 0
        End If
        ' Starting text so the number parses in the I/O and explicit-request handlers begin from
        ' valid input.
        textBox_IoArea.Text = "0"
        textBox_Service.Text = "0"
        textBox_ClassId.Text = "0"
        textBox_InstanceId.Text = "0"

        UpdateControls()
    End Sub

    Private Sub button_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Open.Click
        Dim dwRet As UInt32
        ' opened is set only on success, so after a failed open the device type and index stay
        ' selectable.
        dwRet = ZDNMA_Open(DevType, DevIndex, 0)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_Open", dwRet)
        Else
            opened = True
            UpdateControls()
        End If
    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        Dim dwRet As UInt32
        dwRet = ZDNMA_Close(DevType, DevIndex)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_Close", dwRet)
        Else
            ' The lists are emptied and all three flags reset only after a successful close; on
            ' failure the form keeps its state.
            listBox_hChannel.Items.Clear()
            listBox_Slave.Items.Clear()
            opened = False
            channelSelected = False
            slaveSelected = False
            UpdateControls()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every device type change, including the one Load triggers. It probes indices 0
    ''' through 16 by opening each one and closing it at once, and lists only those that opened, in
    ''' ascending order: with devices at 0 and 2 the list is "0", "2". UpdateControls disables this
    ''' combo box while a device is open, so the user cannot start a probe then.
    ''' </summary>
    Private Sub comboBox_DevType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBox_DevType.SelectedIndexChanged
        comboBox_DevIndex.Items.Clear()
        comboBox_ChIndex.Items.Clear()
        Dim i As UInt32 = 0

        For j As UInt32 = 0 To 16
            Dim dwRet As UInt32
            dwRet = ZDNMA_Open(DevType, j, 0)
            If dwRet = 0 Then
                ZDNMA_Close(DevType, j)
                ' i counts successful probes, so each insert lands at the end of the list.
                comboBox_DevIndex.Items.Insert(i, j.ToString)
                i = i + 1
            End If
        Next

        If Not comboBox_DevIndex.Items.Count = 0 Then
            comboBox_DevIndex.SelectedIndex = 0
        End If

        ' A Channels value of 0 gives no entries, since Channels - 1 is computed as Long and j is
        ' an Integer.
        For j As Integer = 0 To Channels - 1
            comboBox_ChIndex.Items.Insert(j, j.ToString)
        Next

        If Not comboBox_ChIndex.Items.Count = 0 Then
            comboBox_ChIndex.SelectedIndex = 0
        End If
    End Sub

    Private Sub button_ReadBoardInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ReadBoardInfo.Click
        Dim boardInfo As ZDNMA_BOARDINFO = New ZDNMA_BOARDINFO()
        Dim dwRet As UInt32
        dwRet = ZDNMA_ReadBoardInfo(DevType, DevIndex, boardInfo)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_ReadBoardInfo", dwRet)
            Return
        End If
        Dim msgText As String
        ' The product name and serial number are fixed byte fields of 32 and 16 bytes, decoded up
        ' to the first NUL; the numeric fields print as lowercase hex without padding.
        msgText = "  ProdName:  " + BytesToString(boardInfo.szProdName, 32) + _
                  vbCrLf + "  VendorID:  0x" + boardInfo.dwVendorID.ToString("x") + _
                  vbCrLf + "  DevType:   0x" + boardInfo.dwDevType.ToString("x") + _
                  vbCrLf + "  MajorRev:  0x" + boardInfo.dwMajorRev.ToString("x") + _
                  vbCrLf + "  MinorRev:  0x" + boardInfo.dwMinorRev.ToString("x") + _
                  vbCrLf + "  SerialNum: " + BytesToString(boardInfo.szSerialNum, 16) + _
                  vbCrLf
        MessageBox.Show(msgText, "BoardInfo")

    End Sub

    Private Sub button_Init_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Init.Click
        Dim initDialog As Form_InitCfg = New Form_InitCfg()
        ' Only Cancel stops here; any other dialog result goes on to ZDNMA_Init.
        If initDialog.ShowDialog() = DialogResult.Cancel Then
            Return
        End If
        Dim cfg As ZDNMA_INITCFG = initDialog.GetInitCfg()
        Dim hChannel As UInt32
        Dim dwRet As UInt32
        ' hChannel here is the local variable that receives the new handle, not the form property
        ' of the same name.
        dwRet = ZDNMA_Init(DevType, DevIndex, ChIndex, cfg, hChannel)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_Init", dwRet)
            Return
        End If
        ' The new entry is added but not selected, so channel actions stay disabled until the user
        ' picks it.
        Dim item As New ListBoxItem_hChannel(ChIndex, hChannel)
        listBox_hChannel.Items.Add(item)
    End Sub

    Private Sub button_Uninit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Uninit.Click
        Dim dwRet As UInt32
        ' Uses the selected entry's handle. The entry, the slave list and both selection flags are
        ' dropped even when the call returns an error.
        dwRet = ZDNMA_Uninit(hChannel)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_Uninit", dwRet)
        End If
        listBox_hChannel.Items.Remove(listBox_hChannel.SelectedItem)
        listBox_Slave.Items.Clear()
        channelSelected = False
        slaveSelected = False
        UpdateControls()
    End Sub

    Private Sub button_AddSlave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AddSlave.Click
        Dim cfgDialog As Form_SlaveConfig = New Form_SlaveConfig()
        If cfgDialog.ShowDialog() = DialogResult.Cancel Then
            Return
        End If
        Dim cfg As ZDNMA_SLAVECONFIG = cfgDialog.GetSlaveConfig()
        Dim dwRet As UInt32
        dwRet = ZDNMA_AddSlave(hChannel, cfg)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_AddSlave", dwRet)
            Return
        End If
        Dim hChannelItem As ListBoxItem_hChannel = listBox_hChannel.SelectedItem
        ' cfg.dwMacID indexes the 64-entry table of the selected channel, and the slave is
        ' recorded only after ZDNMA_AddSlave succeeds.
        hChannelItem._Slaves(cfg.dwMacID) = True
        listBox_Slave.Items.Add(cfg.dwMacID.ToString)
        UpdateControls()
    End Sub

    Private Sub button_RemoveSlave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_RemoveSlave.Click
        If listBox_Slave.SelectedIndex = -1 Then
            Return
        End If
        Dim macId As UInt32
        ' List entries are MAC IDs as decimal text, so parsing gives the ID back.
        macId = UInt32.Parse(listBox_Slave.SelectedItem.ToString())
        Dim dwRet As UInt32
        dwRet = ZDNMA_RemoveSlave(hChannel, macId)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_RemoveSlave", dwRet)
        End If
        Dim hChannelItem As ListBoxItem_hChannel = listBox_hChannel.SelectedItem
        ' The table entry and the list item are cleared even when ZDNMA_RemoveSlave reported an
        ' error.
        hChannelItem._Slaves(macId) = False
        listBox_Slave.Items.Remove(listBox_Slave.SelectedItem)
    End Sub

    Private Sub button_GetSlaveStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GetSlaveStatus.Click
        If listBox_Slave.SelectedIndex = -1 Then
            Return
        End If
        Dim macId As UInt32
        macId = UInt32.Parse(listBox_Slave.SelectedItem.ToString())
        Dim dwRet As UInt32
        ' The return value is read as a status code, not an error: ZDNMA_GetStatusStr turns it
        ' into the shown text, with no nonzero check.
        dwRet = ZDNMA_GetSlaveStatus(hChannel, macId)
        Dim str As String
        str = ZDNMA_GetStatusStr(dwRet)
        MessageBox.Show(str, "Status")
    End Sub

    Private Sub button_SaveCfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SaveCfg.Click
        Dim dwRet As UInt32
        dwRet = ZDNMA_SaveCfg(hChannel)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_SaveCfg", dwRet)
        End If
    End Sub

    Private Sub button_Online_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Online.Click
        Dim dwRet As UInt32
        dwRet = ZDNMA_Online(hChannel)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_Online", dwRet)
        End If
    End Sub

    Private Sub button_StartScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_StartScan.Click
        Dim dwRet As UInt32
        dwRet = ZDNMA_StartScan(hChannel)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_StartScan", dwRet)
        End If
    End Sub

    Private Sub button_StopScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_StopScan.Click
        Dim dwRet As UInt32
        dwRet = ZDNMA_StopScan(hChannel)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_StopScan", dwRet)
        End If
    End Sub

    Private Sub button_Offline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Offline.Click
        Dim dwRet As UInt32
        dwRet = ZDNMA_Offline(hChannel)
        If dwRet <> 0 Then
            ZDNMA_ShowError("ZDNMA_Offline", dwRet)
        End If
    End Sub

    Private Sub button_ReadSlaveIo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ReadSlaveIo.Click
        ' byteBuffer has 256 elements; 255 is offered as its size.
        Dim byteBuffer(255) As Byte
        textBox_IoData.Text = ""
        ' tmpSize is both the size handed to the call and the count of bytes formatted after it.
        Dim tmpSize As UInt32 = 255
        Dim dwStatus As UInt32
        Try
            ' Parse failures of the selected MAC ID or the area text, such as empty or negative
            ' input, are caught by the filter below and shown. Other exceptions pass through.
            dwStatus = ZDNMA_ReadSlaveIO(hChannel, _
                                        UInt32.Parse(listBox_Slave.SelectedItem), _
                                        UInt32.Parse(textBox_IoArea.Text), _
                                        byteBuffer(0), _
                                        tmpSize, _
                                        2000)
        Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException
            MessageBox.Show(ex.Message, "Error")
            Return
        End Try
        If dwStatus <> 0 Then
            ZDNMA_ShowError("ZDNMA_ReadSlaveIO", dwStatus)
            Return
        End If
        ' Formats the first tmpSize bytes of the buffer as hex text.
        textBox_IoData.Text = ZDNMA_BytesToHexString(byteBuffer, tmpSize)
    End Sub

    Private Sub button_WriteSlaveIo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_WriteSlaveIo.Click
        Dim byteBuffer(255) As Byte
        Dim tmpSize As UInt32
        Dim dwStatus As UInt32

        ' Packs the hex text into at most 255 bytes before the Try, so this conversion is outside
        ' the exception filter; its return value is the byte count written.
        tmpSize = ZDNMA_HexStringToBytes(textBox_IoData.Text, byteBuffer, 255)
        Try
            dwStatus = ZDNMA_WriteSlaveIO(hChannel, _
                                        UInt32.Parse(listBox_Slave.SelectedItem), _
                                        UInt32.Parse(textBox_IoArea.Text), _
                                        byteBuffer(0), _
                                        tmpSize, _
                                        2000)
        Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException
            MessageBox.Show(ex.Message, "Error")
            Return
        End Try
        If dwStatus <> 0 Then
            ZDNMA_ShowError("ZDNMA_WriteSlaveIO", dwStatus)
            Return
        End If
    End Sub

    Private Sub button_EmRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_EmRequest.Click
        Dim dwStatus As UInt32
        ' Both buffers have 1025 elements; 1024 is the size given for each.
        Dim sendBuffer(1024) As Byte
        Dim recvBuffer(1024) As Byte
        Dim sendLen As UInt32 = ZDNMA_HexStringToBytes(textBox_ServiceData.Text, sendBuffer, 1024)
        ' recvLen starts as the receive capacity and is the count of bytes formatted after the
        ' call.
        Dim recvLen As UInt32 = 1024
        textBox_ReceiveData.Text = ""
        ' Service and ClassId are parsed as hex and InstanceId as decimal, as the labels show.
        ' "0E", "01" and "10" give 14, 1 and 10. Empty or non-numeric text shows the parse error.
        Try
            dwStatus = ZDNMA_EMRequest(hChannel, _
                                        UInt32.Parse(listBox_Slave.SelectedItem), _
                                        UInt32.Parse(textBox_Service.Text, Globalization.NumberStyles.HexNumber), _
                                        UInt32.Parse(textBox_ClassId.Text, Globalization.NumberStyles.HexNumber), _
                                        UInt32.Parse(textBox_InstanceId.Text), _
                                        sendBuffer(0), _
                                        sendLen, _
                                        recvBuffer(0), _
                                        recvLen, _
                                        2000)
        Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException
            MessageBox.Show(ex.Message, "Error")
            Return
        End Try
        If dwStatus <> 0 Then
            ZDNMA_ShowError("ZDNMA_EMRequest", dwStatus)
            Return
        End If
        textBox_ReceiveData.Text = ZDNMA_BytesToHexString(recvBuffer, recvLen)

    End Sub

    Private Sub listBox_hChannel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listBox_hChannel.SelectedIndexChanged
        ' An empty list and SelectedIndex = -1 both mean no channel is selected.
        If listBox_hChannel.Items.Count = 0 Or listBox_hChannel.SelectedIndex = -1 Then
            channelSelected = False
        Else
            channelSelected = True
        End If

        ' Rebuilds the slave list from the selected channel's table in ascending MAC ID order, so
        ' slaves added as 5 then 2 reappear as "2", "5". Any slave selection is lost, so
        ' slaveSelected is reset.
        listBox_Slave.Items.Clear()
        slaveSelected = False
        If channelSelected Then
            Dim item As ListBoxItem_hChannel = listBox_hChannel.SelectedItem
            For i As Integer = 0 To 63
                If item._Slaves(i) Then
                    listBox_Slave.Items.Add(i.ToString())
                End If
            Next
        End If
        UpdateControls()
    End Sub

    Private Sub listBox_Slave_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listBox_Slave.SelectedIndexChanged
        ' Selecting a slave lets UpdateControls enable the slave status, I/O and explicit-request
        ' controls.
        If listBox_Slave.Items.Count = 0 Or listBox_Slave.SelectedIndex = -1 Then
            slaveSelected = False
        Else
            slaveSelected = True
        End If
        UpdateControls()
    End Sub

#End Region

End Class
End Namespace
