Namespace ZDNMATest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_InitCfg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.button_Ok = New System.Windows.Forms.Button
        Me.textBox_MacId = New System.Windows.Forms.TextBox
        Me.textBox_BaudRate = New System.Windows.Forms.TextBox
        Me.textBox_InterScanDelay = New System.Windows.Forms.TextBox
        Me.textBox_BackgroundPollRate = New System.Windows.Forms.TextBox
        Me.textBox_GlobalEPR = New System.Windows.Forms.TextBox
        Me.textBox_TxRetrycount = New System.Windows.Forms.TextBox
        Me.textBox_ADREnable = New System.Windows.Forms.TextBox
        Me.textBox_AutoScanEnable = New System.Windows.Forms.TextBox
        Me.textBox_AutoScanFixedMappingSize = New System.Windows.Forms.TextBox
        Me.label1 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.label7 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.label9 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'button_Cancel
        '
        Me.button_Cancel.Location = New System.Drawing.Point(235, 258)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 10
        Me.button_Cancel.Text = "Cancel"
        Me.button_Cancel.UseVisualStyleBackColor = True
        '
        'button_Ok
        '
        Me.button_Ok.Location = New System.Drawing.Point(154, 258)
        Me.button_Ok.Name = "button_Ok"
        Me.button_Ok.Size = New System.Drawing.Size(75, 23)
        Me.button_Ok.TabIndex = 9
        Me.button_Ok.Text = "OK"
        Me.button_Ok.UseVisualStyleBackColor = True
        '
        'textBox_MacId
        '
        Me.textBox_MacId.Location = New System.Drawing.Point(210, 12)
        Me.textBox_MacId.Name = "textBox_MacId"
        Me.textBox_MacId.Size = New System.Drawing.Size(100, 21)
        Me.textBox_MacId.TabIndex = 0
        '
        'textBox_BaudRate
        '
        Me.textBox_BaudRate.Location = New System.Drawing.Point(210, 39)
        Me.textBox_BaudRate.Name = "textBox_BaudRate"
        Me.textBox_BaudRate.Size = New System.Drawing.Size(100, 21)
        Me.textBox_BaudRate.TabIndex = 1
        '
        'textBox_InterScanDelay
        '
        Me.textBox_InterScanDelay.Location = New System.Drawing.Point(210, 66)
        Me.textBox_InterScanDelay.Name = "textBox_InterScanDelay"
        Me.textBox_InterScanDelay.Size = New System.Drawing.Size(100, 21)
        Me.textBox_InterScanDelay.TabIndex = 2
        '
        'textBox_BackgroundPollRate
        '
        Me.textBox_BackgroundPollRate.Location = New System.Drawing.Point(210, 93)
        Me.textBox_BackgroundPollRate.Name = "textBox_BackgroundPollRate"
        Me.textBox_BackgroundPollRate.Size = New System.Drawing.Size(100, 21)
        Me.textBox_BackgroundPollRate.TabIndex = 3
        '
        'textBox_GlobalEPR
        '
        Me.textBox_GlobalEPR.Location = New System.Drawing.Point(210, 120)
        Me.textBox_GlobalEPR.Name = "textBox_GlobalEPR"
        Me.textBox_GlobalEPR.Size = New System.Drawing.Size(100, 21)
        Me.textBox_GlobalEPR.TabIndex = 4
        '
        'textBox_TxRetrycount
        '
        Me.textBox_TxRetrycount.Location = New System.Drawing.Point(210, 147)
        Me.textBox_TxRetrycount.Name = "textBox_TxRetrycount"
        Me.textBox_TxRetrycount.Size = New System.Drawing.Size(100, 21)
        Me.textBox_TxRetrycount.TabIndex = 5
        '
        'textBox_ADREnable
        '
        Me.textBox_ADREnable.Location = New System.Drawing.Point(210, 174)
        Me.textBox_ADREnable.Name = "textBox_ADREnable"
        Me.textBox_ADREnable.Size = New System.Drawing.Size(100, 21)
        Me.textBox_ADREnable.TabIndex = 6
        '
        'textBox_AutoScanEnable
        '
        Me.textBox_AutoScanEnable.Location = New System.Drawing.Point(210, 201)
        Me.textBox_AutoScanEnable.Name = "textBox_AutoScanEnable"
        Me.textBox_AutoScanEnable.Size = New System.Drawing.Size(100, 21)
        Me.textBox_AutoScanEnable.TabIndex = 7
        '
        'textBox_AutoScanFixedMappingSize
        '
        Me.textBox_AutoScanFixedMappingSize.Location = New System.Drawing.Point(210, 228)
        Me.textBox_AutoScanFixedMappingSize.Name = "textBox_AutoScanFixedMappingSize"
        Me.textBox_AutoScanFixedMappingSize.Size = New System.Drawing.Size(100, 21)
        Me.textBox_AutoScanFixedMappingSize.TabIndex = 8
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 15)
        Me.label1.Name = "label1"
        Me.label1.Text = "MacId"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 42)
        Me.label2.Name = "label2"
        Me.label2.Text = "BaudRate"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(12, 69)
        Me.label3.Name = "label3"
        Me.label3.Text = "InterScanDelay"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(12, 96)
        Me.label4.Name = "label4"
        Me.label4.Text = "BackgroundPollRate"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(12, 123)
        Me.label5.Name = "label5"
        Me.label5.Text = "GlobalEPR"
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(12, 150)
        Me.label6.Name = "label6"
        Me.label6.Text = "TxRetrycount"
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(12, 177)
        Me.label7.Name = "label7"
        Me.label7.Text = "ADREnable"
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(12, 204)
        Me.label8.Name = "label8"
        Me.label8.Text = "AutoScanEnable"
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(12, 231)
        Me.label9.Name = "label9"
        Me.label9.Text = "AutoScanFixedMappingSize"
        '
        'Form_InitCfg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 293)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_Ok)
        Me.Controls.Add(Me.textBox_MacId)
        Me.Controls.Add(Me.textBox_BaudRate)
        Me.Controls.Add(Me.textBox_InterScanDelay)
        Me.Controls.Add(Me.textBox_BackgroundPollRate)
        Me.Controls.Add(Me.textBox_GlobalEPR)
        Me.Controls.Add(Me.textBox_TxRetrycount)
        Me.Controls.Add(Me.textBox_ADREnable)
        Me.Controls.Add(Me.textBox_AutoScanEnable)
        Me.Controls.Add(Me.textBox_AutoScanFixedMappingSize)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.label9)
        Me.Name = "Form_InitCfg"
        Me.Text = "InitCfg"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents button_Cancel As System.Windows.Forms.Button
    Private WithEvents button_Ok As System.Windows.Forms.Button
    Private WithEvents textBox_MacId As System.Windows.Forms.TextBox
    Private WithEvents textBox_BaudRate As System.Windows.Forms.TextBox
    Private WithEvents textBox_InterScanDelay As System.Windows.Forms.TextBox
    Private WithEvents textBox_BackgroundPollRate As System.Windows.Forms.TextBox
    Private WithEvents textBox_GlobalEPR As System.Windows.Forms.TextBox
    Private WithEvents textBox_TxRetrycount As System.Windows.Forms.TextBox
    Private WithEvents textBox_ADREnable As System.Windows.Forms.TextBox
    Private WithEvents textBox_AutoScanEnable As System.Windows.Forms.TextBox
    Private WithEvents textBox_AutoScanFixedMappingSize As System.Windows.Forms.TextBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents label9 As System.Windows.Forms.Label
End Class
End Namespace
