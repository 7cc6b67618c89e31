''' <summary>
''' Tests Form_Main end to end through MainWindow, which presses buttons and answers the dialogs and
''' message boxes they open. Each test builds its window in a Using block, so Dispose closes any
''' card left open even when an assertion fails. Assertions check which controls are enabled after
''' Open and Close, the channel list after Init and Uninit, and the message box text that Press
''' returns, where an empty string means no box appeared. One test rewrites ZDNMATest_cfg.ini and
''' restores it in Finally.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub ListsDeviceTypeCardsAndChannels()
        Using w As New MainWindow()
            Dim devType As ComboBox = w.Find(Of ComboBox)("comboBox_DevType")
            Assert.Equal(1, devType.Items.Count)
            ' Only the text before the first null character is compared, so anything after the
            ' name does not matter.
            Assert.Equal("PCI-5010-D", devType.Items(0).ToString().Split(vbNullChar)(0))
            Assert.Equal({"0", "1"}, w.Find(Of ComboBox)("comboBox_DevIndex").Items.Cast(Of String))
            Assert.Equal({"0", "1"}, w.Find(Of ComboBox)("comboBox_ChIndex").Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub DeviceTypeWithNoChannelsListsNoChannelIndex()
        Dim ini As String = IO.File.ReadAllText("ZDNMATest_cfg.ini")
        ' The ini is rewritten before MainWindow is built, so Form_Main reads Channels=0 as it
        ' loads; Finally puts the original text back even if an assertion fails.
        IO.File.WriteAllText("ZDNMATest_cfg.ini", ini.Replace("Channels=2", "Channels=0"))
        Try
            Using w As New MainWindow()
                Assert.True(w.Form.Visible)
                Assert.Empty(w.Find(Of ComboBox)("comboBox_ChIndex").Items)
            End Using
        Finally
            IO.File.WriteAllText("ZDNMATest_cfg.ini", ini)
        End Try
    End Sub

    <Fact>
    Public Sub OpenAndCloseSwitchTheControls()
        Using w As New MainWindow()
            w.Press("button_Open")
            Assert.False(w.Find(Of Button)("button_Open").Enabled)
            Assert.False(w.Find(Of ComboBox)("comboBox_DevIndex").Enabled)
            Assert.True(w.Find(Of Button)("button_Init").Enabled)
            Assert.True(w.Find(Of Button)("button_ReadBoardInfo").Enabled)
            w.Press("button_Close")
            Assert.True(w.Find(Of Button)("button_Open").Enabled)
            Assert.True(w.Find(Of ComboBox)("comboBox_DevIndex").Enabled)
            Assert.False(w.Find(Of Button)("button_Init").Enabled)
            Assert.False(w.Find(Of Button)("button_Close").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ReadBoardInfoShowsEachLine()
        Using w As New MainWindow()
            w.Press("button_Open")
            Dim box = w.Press("button_ReadBoardInfo")
            ' Press gives "caption: text", so caption BoardInfo and a text starting "  ProdName:"
            ' yield three spaces; lines inside the box end in CrLf, while Press ends each box with
            ' Lf.
            Assert.StartsWith("BoardInfo:   ProdName:  PCI-5010-D" & vbCrLf & "  VendorID:  0x", box, StringComparison.Ordinal)
            Assert.Contains(vbCrLf & "  SerialNum: SN00000000" & vbCrLf, box)
            Assert.DoesNotContain(vbNullChar, box)
        End Using
    End Sub

    <Fact>
    Public Sub InitListsTheChannelAndUninitRemovesIt()
        Using w As New MainWindow()
            w.Press("button_Open")
            Assert.Equal("", w.Press("button_Init", "textBox_MacId", "1"))
            Assert.Matches("^Ch0: 0x[0-9a-f]+$", Assert.Single(w.Items("listBox_hChannel")))
            ' Uninit stays disabled until an entry is selected; selecting index 0 enables the
            ' slave buttons.
            Assert.False(w.Find(Of Button)("button_Uninit").Enabled)
            w.Find(Of ListBox)("listBox_hChannel").SelectedIndex = 0
            Assert.True(w.Find(Of Button)("button_AddSlave").Enabled)
            Assert.Equal("", w.Press("button_Uninit"))
            Assert.Empty(w.Items("listBox_hChannel"))
            Assert.False(w.Find(Of Button)("button_Uninit").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub InitThatFailsOrIsCancelledLeavesTheChannelList()
        Using w As New MainWindow()
            w.OpenChannel()
            Dim before = w.Items("listBox_hChannel")
            Assert.Equal("Error: ZDNMA_Init: ERR_CHANNELOPENED" & vbLf, w.Press("button_Init"))
            Assert.Equal(before, w.Items("listBox_hChannel"))
            ' MacId "x" fails in Form_InitCfg, which keeps the dialog open; Press closes the box,
            ' then finds the dialog already answered and cancels it.
            Assert.Equal("Error: Input string was not in a correct format." & vbLf, w.Press("button_Init", "textBox_MacId", "x"))
            Assert.Equal(before, w.Items("listBox_hChannel"))
            ' This stays set for later presses on this window, including the one Dispose makes.
            w.DialogButton = "button_Cancel"
            Assert.Equal("", w.Press("button_Init"))
            Assert.Equal(before, w.Items("listBox_hChannel"))
        End Using
    End Sub
End Class
