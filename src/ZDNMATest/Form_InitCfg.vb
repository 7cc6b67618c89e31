Namespace ZDNMATest
Public Class Form_InitCfg
    ''' <summary>
    ''' Filled field by field in button_Ok_Click, so a failed parse leaves every field parsed before
    ''' it already changed.
    ''' </summary>
    Dim InitCfg As zdnma.ZDNMA_INITCFG
    ''' <summary>
    ''' Declared with no As clause, so it returns the configuration typed as Object; callers read it
    ''' after the dialog closes with OK.
    ''' </summary>
    Public Function GetInitCfg()
        Return InitCfg
    End Function
    ''' <summary>
    ''' Every box starts at "0", which UInt32.Parse accepts, so OK on an untouched dialog succeeds.
    ''' </summary>
    Private Sub Form_InitCfg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        textBox_MacId.Text = "0"
        textBox_BaudRate.Text = "0"
        textBox_InterScanDelay.Text = "0"
        textBox_BackgroundPollRate.Text = "0"
        textBox_GlobalEPR.Text = "0"
        textBox_TxRetrycount.Text = "0"
        textBox_ADREnable.Text = "0"
        textBox_AutoScanEnable.Text = "0"
        textBox_AutoScanFixedMappingSize.Text = "0"
    End Sub

    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        ' As in Form_SlaveConfig, text that does not parse as a UInt32 shows the parse error and
        ' leaves the dialog open.
        Try
            ' Fields are parsed in this order and the first failure stops the rest: with MacId "1"
            ' and BaudRate "x", dwMacId becomes 1 and the FormatException message is shown.
            InitCfg.dwMacId = UInt32.Parse(textBox_MacId.Text)
            InitCfg.dwBaudRate = UInt32.Parse(textBox_BaudRate.Text)
            InitCfg.dwInterScanDelay = UInt32.Parse(textBox_InterScanDelay.Text)
            InitCfg.dwBackgroundPollRate = UInt32.Parse(textBox_BackgroundPollRate.Text)
            InitCfg.dwGlobalEPR = UInt32.Parse(textBox_GlobalEPR.Text)
            InitCfg.dwTxRetrycount = UInt32.Parse(textBox_TxRetrycount.Text)
            InitCfg.dwADREnable = UInt32.Parse(textBox_ADREnable.Text)
            InitCfg.dwAutoScanEnable = UInt32.Parse(textBox_AutoScanEnable.Text)
            InitCfg.dwAutoScanFixedMappingSize = UInt32.Parse(textBox_AutoScanFixedMappingSize.Text)
        Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException
            MessageBox.Show(ex.Message, "Error")
            Return
        End Try
        ' Reached only when all nine fields parsed; Cancel closes without setting this, which a
        ' modal form reports as Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Cancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
