' A dialog that gathers a slave configuration from text boxes. Load fills each box with a default,
' OK parses every box into the shared SlaveConfig field and closes with an OK result, and Cancel
' closes without setting one. A caller shows the dialog, checks its result and then reads the
' parsed values through GetSlaveConfig.
Imports System.Windows.Forms

Namespace ZDNMATest
Public Class Form_SlaveConfig
    Dim SlaveConfig As zdnma.ZDNMA_SLAVECONFIG
    ''' <summary>
    ''' With no As clause, this returns Object, so callers must convert the result back to
    ''' ZDNMA_SLAVECONFIG themselves.
    ''' </summary>
    Public Function GetSlaveConfig()
        Return SlaveConfig
    End Function
    ''' <summary>
    ''' These defaults are text, not values; nothing is stored in SlaveConfig until OK parses them.
    ''' MAC ID and scan type start at 1, both poll lengths at 8 and every other box at 0.
    ''' </summary>
    Private Sub Form_SlaveConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        textBox_MacID.Text = "1"
        textBox_VendorID.Text = "0"
        textBox_ProductType.Text = "0"
        textBox_ProductCode.Text = "0"
        textBox_ScanType.Text = "1"
        textBox_PollHz.Text = "0"
        textBox_StrobeResponseLength.Text = "0"
        textBox_StrobeCommandLength.Text = "0"
        textBox_PollResponseLength.Text = "8"
        textBox_CosCycResponseLength.Text = "0"
        textBox_PollCommandLength.Text = "8"
        textBox_CosCycCommandLength.Text = "0"
        textBox_EprHeartbeat.Text = "0"
        textBox_AckTimer.Text = "0"
        textBox_InhibitTimer.Text = "0"
    End Sub

    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        ' Byte fields accept 0 to 255 and UInt32 fields 0 to 4294967295. Empty, signed or
        ' out-of-range text shows the parse error, which leaves the earlier fields changed and the
        ' dialog open.
        Try
            SlaveConfig.dwMacID = UInt32.Parse(textBox_MacID.Text)
            SlaveConfig.dwVendorID = UInt32.Parse(textBox_VendorID.Text)
            SlaveConfig.dwProductType = UInt32.Parse(textBox_ProductType.Text)
            SlaveConfig.dwProductCode = UInt32.Parse(textBox_ProductCode.Text)
            SlaveConfig.bScanType = Byte.Parse(textBox_ScanType.Text)
            SlaveConfig.bPollHz = Byte.Parse(textBox_PollHz.Text)
            SlaveConfig.bStrobeResponseLength = Byte.Parse(textBox_StrobeResponseLength.Text)
            SlaveConfig.bStrobeCommandLength = Byte.Parse(textBox_StrobeCommandLength.Text)
            SlaveConfig.bPollResponseLength = Byte.Parse(textBox_PollResponseLength.Text)
            SlaveConfig.bCosCycResponseLength = Byte.Parse(textBox_CosCycResponseLength.Text)
            SlaveConfig.bPollCommandLength = Byte.Parse(textBox_PollCommandLength.Text)
            SlaveConfig.bCosCycCommandLength = Byte.Parse(textBox_CosCycCommandLength.Text)
            SlaveConfig.dwEprHeartbeat = UInt32.Parse(textBox_EprHeartbeat.Text)
            SlaveConfig.dwAckTimer = UInt32.Parse(textBox_AckTimer.Text)
            SlaveConfig.dwInhibitTimer = UInt32.Parse(textBox_InhibitTimer.Text)
        Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException
            MessageBox.Show(ex.Message, "Error")
            Return
        End Try
        ' Setting the result before closing lets a ShowDialog caller tell OK apart from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Cancel.Click
        ' When the form is shown with ShowDialog, closing without setting DialogResult reports
        ' Cancel, so SlaveConfig should not be read.
        Me.Close()
    End Sub

End Class
End Namespace
