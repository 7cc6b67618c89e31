''' <summary>
''' Tests slave handling on channel 0 through Form_Main: adding and removing slaves, going online
''' and offline, scanning, explicit requests, cyclic I/O and saving the scan list. WithSlave opens
''' the card, initialises the channel, adds one slave from the given Form_SlaveConfig fields and
''' selects it. Its caller's Using then disposes the window. Errors from the ZDNMA calls come back
''' from Press as "Error: function: code" lines. The tests check that a failure leaves the slave
''' list unchanged and the I/O and reply boxes empty.
''' </summary>
Public Class SlaveTests

    ''' <summary>Opens a channel, adds a slave through Form_SlaveConfig and selects it.</summary>
    Private Shared Function WithSlave(ByVal ParamArray fields() As String) As MainWindow
        Dim w As New MainWindow()
        w.OpenChannel()
        ' Each pair names a Form_SlaveConfig text box and its text; boxes not named keep the
        ' dialog's own values.
        w.Press("button_AddSlave", fields)
        w.Find(Of ListBox)("listBox_Slave").SelectedIndex = 0
        Return w
    End Function

    <Fact>
    Public Sub AddSlaveListsItAndRemoveSlaveTakesItOut()
        Using w = WithSlave("textBox_MacID", "5")
            Assert.Equal({"5"}, w.Items("listBox_Slave"))
            Assert.Equal("", w.Press("button_RemoveSlave"))
            Assert.Empty(w.Items("listBox_Slave"))
            ' After removal, the same MacID can be added again without ERR_SLAVEEXIST.
            Assert.Equal("", w.Press("button_AddSlave", "textBox_MacID", "5"))
            Assert.Equal({"5"}, w.Items("listBox_Slave"))
        End Using
    End Sub

    <Fact>
    Public Sub WrittenIoIsReadBack()
        Using w = WithSlave("textBox_MacID", "5")
            w.Press("button_Online")
            Dim data As TextBox = w.Find(Of TextBox)("textBox_IoData")
            data.Text = "01 02 03"
            Assert.Equal("", w.Press("button_WriteSlaveIo"))
            data.Text = ""
            Assert.Equal("", w.Press("button_ReadSlaveIo"))
            ' The read writes each byte as two lowercase hex digits and a space, hence the
            ' trailing space.
            Assert.Equal("01 02 03 ", data.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SendRequestShowsTheConfiguredVendorId()
        Using w = WithSlave("textBox_MacID", "5", "textBox_VendorID", "300")
            w.Press("button_Online")
            w.Find(Of TextBox)("textBox_Service").Text = "0E"
            w.Find(Of TextBox)("textBox_ClassId").Text = "1"
            w.Find(Of TextBox)("textBox_InstanceId").Text = "1"
            w.Find(Of TextBox)("textBox_ServiceData").Text = "01"
            Assert.Equal("", w.Press("button_EmRequest"))
            ' VendorID 300 is 0x012C, and the reply gives it low byte first, as 2c then 01.
            Assert.Equal("2c 01 ", w.Find(Of TextBox)("textBox_ReceiveData").Text)
        End Using
    End Sub

    <Fact>
    Public Sub GetSlaveStatusFollowsOnlineScanAndOffline()
        Using w = WithSlave("textBox_MacID", "5")
            ' The slave stays idle until Online; StartScan is refused while offline, and StopScan
            ' returns the slave to online.
            Assert.Equal("Status: STAMASTER_IN_IDLE_MODE" & vbLf, w.Press("button_GetSlaveStatus"))
            Assert.Equal("Error: ZDNMA_StartScan: ERR_OFFLINE" & vbLf, w.Press("button_StartScan"))
            w.Press("button_Online")
            Assert.Equal("Status: STASLAVE_ONLINE" & vbLf, w.Press("button_GetSlaveStatus"))
            w.Press("button_StartScan")
            Assert.Equal("Status: STAMASTER_AUTOSCAN_ACTIVE" & vbLf, w.Press("button_GetSlaveStatus"))
            w.Press("button_StopScan")
            Assert.Equal("Status: STASLAVE_ONLINE" & vbLf, w.Press("button_GetSlaveStatus"))
            w.Press("button_Offline")
            Assert.Equal("Status: STAMASTER_IN_IDLE_MODE" & vbLf, w.Press("button_GetSlaveStatus"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveCfgWritesTheScanList()
        Using w = WithSlave("textBox_MacID", "5", "textBox_VendorID", "300")
            w.Press("button_AddSlave", "textBox_MacID", "7")
            ' The file is deleted first so the file read below is the one SaveCfg writes, named
            ' from the device type, card 0 and channel 0.
            IO.File.Delete("PCI-5010-D_0_ch0.cfg")
            Assert.Equal("", w.Press("button_SaveCfg"))
            Dim lines = IO.File.ReadAllLines("PCI-5010-D_0_ch0.cfg")
            ' There is one line per slave, in the order added; slave 7 had no VendorID field
            ' given, so it is saved as 0.
            Assert.Equal(2, lines.Length)
            Assert.StartsWith("MacID=5 VendorID=300 ", lines(0))
            Assert.StartsWith("MacID=7 VendorID=0 ", lines(1))
        End Using
    End Sub

    <Fact>
    Public Sub AddSlaveThatFailsLeavesTheSlaveList()
        Using w = WithSlave("textBox_MacID", "5")
            ' MacID 64 is refused with ERR_INVALIDPARAM, and a second slave with MacID 5 is
            ' refused as existing; the list keeps only 5 each time.
            Assert.Equal("Error: ZDNMA_AddSlave: ERR_INVALIDPARAM" & vbLf, w.Press("button_AddSlave", "textBox_MacID", "64"))
            Assert.Equal({"5"}, w.Items("listBox_Slave"))
            Assert.Equal("Error: ZDNMA_AddSlave: ERR_SLAVEEXIST" & vbLf, w.Press("button_AddSlave", "textBox_MacID", "5"))
            Assert.Equal({"5"}, w.Items("listBox_Slave"))
            ' A field out of its type's range is refused in the dialog, which the helper then cancels.
            Assert.StartsWith("Error: Value was either too large or too small", w.Press("button_AddSlave", "textBox_MacID", "6", "textBox_ScanType", "300"))
            Assert.Equal({"5"}, w.Items("listBox_Slave"))
        End Using
    End Sub

    <Fact>
    Public Sub IoWhileOfflineShowsAnErrorAndKeepsNothing()
        Using w = WithSlave("textBox_MacID", "5", "textBox_PollResponseLength", "2")
            Dim data As TextBox = w.Find(Of TextBox)("textBox_IoData")
            data.Text = "01 02 03"
            Assert.Equal("Error: ZDNMA_WriteSlaveIO: ERR_OFFLINE" & vbLf, w.Press("button_WriteSlaveIo"))
            Assert.Equal("Error: ZDNMA_ReadSlaveIO: ERR_OFFLINE" & vbLf, w.Press("button_ReadSlaveIo"))
            ' A failed read clears the data box instead of leaving the text written before.
            Assert.Equal("", data.Text)
            w.Find(Of TextBox)("textBox_ServiceData").Text = "01"
            Assert.Equal("Error: ZDNMA_EMRequest: ERR_OFFLINE" & vbLf, w.Press("button_EmRequest"))
            Assert.Equal("", w.Find(Of TextBox)("textBox_ReceiveData").Text)
            w.Press("button_Online")
            Assert.Equal("", w.Press("button_ReadSlaveIo"))
            ' PollResponseLength 2 makes the read return two bytes, both zero since nothing was
            ' written.
            Assert.Equal("00 00 ", data.Text)
        End Using
    End Sub

    <Fact>
    Public Sub IoAndRequestFieldsThatDoNotParseShowAnError()
        Using w = WithSlave("textBox_MacID", "5")
            w.Press("button_Online")
            Const bad As String = "Error: Input string was not in a correct format." & vbLf
            ' An empty I/O area fails to parse for both write and read, and "0G" fails to parse as
            ' a service code.
            w.Find(Of TextBox)("textBox_IoArea").Text = ""
            Assert.Equal(bad, w.Press("button_WriteSlaveIo"))
            Assert.Equal(bad, w.Press("button_ReadSlaveIo"))
            w.Find(Of TextBox)("textBox_Service").Text = "0G"
            Assert.Equal(bad, w.Press("button_EmRequest"))
        End Using
    End Sub
End Class
