Namespace ZDNMATest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SlaveConfig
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
        Me.label15 = New System.Windows.Forms.Label
        Me.label14 = New System.Windows.Forms.Label
        Me.label13 = New System.Windows.Forms.Label
        Me.label12 = New System.Windows.Forms.Label
        Me.label11 = New System.Windows.Forms.Label
        Me.label10 = New System.Windows.Forms.Label
        Me.button_Ok = New System.Windows.Forms.Button
        Me.textBox_CosCycCommandLength = New System.Windows.Forms.TextBox
        Me.textBox_PollCommandLength = New System.Windows.Forms.TextBox
        Me.textBox_CosCycResponseLength = New System.Windows.Forms.TextBox
        Me.textBox_PollResponseLength = New System.Windows.Forms.TextBox
        Me.textBox_StrobeCommandLength = New System.Windows.Forms.TextBox
        Me.textBox_StrobeResponseLength = New System.Windows.Forms.TextBox
        Me.textBox_InhibitTimer = New System.Windows.Forms.TextBox
        Me.textBox_AckTimer = New System.Windows.Forms.TextBox
        Me.textBox_EprHeartbeat = New System.Windows.Forms.TextBox
        Me.textBox_PollHz = New System.Windows.Forms.TextBox
        Me.textBox_ScanType = New System.Windows.Forms.TextBox
        Me.textBox_ProductCode = New System.Windows.Forms.TextBox
        Me.textBox_ProductType = New System.Windows.Forms.TextBox
        Me.textBox_VendorID = New System.Windows.Forms.TextBox
        Me.textBox_MacID = New System.Windows.Forms.TextBox
        Me.label9 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.label7 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'button_Cancel
        '
        Me.button_Cancel.Location = New System.Drawing.Point(357, 226)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 37
        Me.button_Cancel.Text = "Cancel"
        Me.button_Cancel.UseVisualStyleBackColor = True
        '
        'label15
        '
        Me.label15.AutoSize = True
        Me.label15.Location = New System.Drawing.Point(201, 150)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(125, 12)
        Me.label15.TabIndex = 33
        Me.label15.Text = "CosCycResponseLength"
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(201, 123)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(119, 12)
        Me.label14.TabIndex = 32
        Me.label14.Text = "CosCycCommandLength"
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(201, 96)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(113, 12)
        Me.label13.TabIndex = 31
        Me.label13.Text = "PollResponseLength"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(201, 69)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(107, 12)
        Me.label12.TabIndex = 36
        Me.label12.Text = "PollCommandLength"
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(201, 42)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(125, 12)
        Me.label11.TabIndex = 35
        Me.label11.Text = "StrobeResponseLength"
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(201, 15)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(119, 12)
        Me.label10.TabIndex = 34
        Me.label10.Text = "StrobeCommandLength"
        '
        'button_Ok
        '
        Me.button_Ok.Location = New System.Drawing.Point(276, 226)
        Me.button_Ok.Name = "button_Ok"
        Me.button_Ok.Size = New System.Drawing.Size(75, 23)
        Me.button_Ok.TabIndex = 30
        Me.button_Ok.Text = "OK"
        Me.button_Ok.UseVisualStyleBackColor = True
        '
        'textBox_CosCycCommandLength
        '
        Me.textBox_CosCycCommandLength.Location = New System.Drawing.Point(332, 120)
        Me.textBox_CosCycCommandLength.Name = "textBox_CosCycCommandLength"
        Me.textBox_CosCycCommandLength.Size = New System.Drawing.Size(100, 21)
        Me.textBox_CosCycCommandLength.TabIndex = 24
        '
        'textBox_PollCommandLength
        '
        Me.textBox_PollCommandLength.Location = New System.Drawing.Point(332, 66)
        Me.textBox_PollCommandLength.Name = "textBox_PollCommandLength"
        Me.textBox_PollCommandLength.Size = New System.Drawing.Size(100, 21)
        Me.textBox_PollCommandLength.TabIndex = 25
        '
        'textBox_CosCycResponseLength
        '
        Me.textBox_CosCycResponseLength.Location = New System.Drawing.Point(332, 147)
        Me.textBox_CosCycResponseLength.Name = "textBox_CosCycResponseLength"
        Me.textBox_CosCycResponseLength.Size = New System.Drawing.Size(100, 21)
        Me.textBox_CosCycResponseLength.TabIndex = 22
        '
        'textBox_PollResponseLength
        '
        Me.textBox_PollResponseLength.Location = New System.Drawing.Point(332, 93)
        Me.textBox_PollResponseLength.Name = "textBox_PollResponseLength"
        Me.textBox_PollResponseLength.Size = New System.Drawing.Size(100, 21)
        Me.textBox_PollResponseLength.TabIndex = 23
        '
        'textBox_StrobeCommandLength
        '
        Me.textBox_StrobeCommandLength.Location = New System.Drawing.Point(332, 12)
        Me.textBox_StrobeCommandLength.Name = "textBox_StrobeCommandLength"
        Me.textBox_StrobeCommandLength.Size = New System.Drawing.Size(100, 21)
        Me.textBox_StrobeCommandLength.TabIndex = 28
        '
        'textBox_StrobeResponseLength
        '
        Me.textBox_StrobeResponseLength.Location = New System.Drawing.Point(332, 39)
        Me.textBox_StrobeResponseLength.Name = "textBox_StrobeResponseLength"
        Me.textBox_StrobeResponseLength.Size = New System.Drawing.Size(100, 21)
        Me.textBox_StrobeResponseLength.TabIndex = 29
        '
        'textBox_InhibitTimer
        '
        Me.textBox_InhibitTimer.Location = New System.Drawing.Point(95, 228)
        Me.textBox_InhibitTimer.Name = "textBox_InhibitTimer"
        Me.textBox_InhibitTimer.Size = New System.Drawing.Size(100, 21)
        Me.textBox_InhibitTimer.TabIndex = 26
        '
        'textBox_AckTimer
        '
        Me.textBox_AckTimer.Location = New System.Drawing.Point(95, 201)
        Me.textBox_AckTimer.Name = "textBox_AckTimer"
        Me.textBox_AckTimer.Size = New System.Drawing.Size(100, 21)
        Me.textBox_AckTimer.TabIndex = 27
        '
        'textBox_EprHeartbeat
        '
        Me.textBox_EprHeartbeat.Location = New System.Drawing.Point(95, 174)
        Me.textBox_EprHeartbeat.Name = "textBox_EprHeartbeat"
        Me.textBox_EprHeartbeat.Size = New System.Drawing.Size(100, 21)
        Me.textBox_EprHeartbeat.TabIndex = 18
        '
        'textBox_PollHz
        '
        Me.textBox_PollHz.Location = New System.Drawing.Point(95, 147)
        Me.textBox_PollHz.Name = "textBox_PollHz"
        Me.textBox_PollHz.Size = New System.Drawing.Size(100, 21)
        Me.textBox_PollHz.TabIndex = 17
        '
        'textBox_ScanType
        '
        Me.textBox_ScanType.Location = New System.Drawing.Point(95, 120)
        Me.textBox_ScanType.Name = "textBox_ScanType"
        Me.textBox_ScanType.Size = New System.Drawing.Size(100, 21)
        Me.textBox_ScanType.TabIndex = 16
        '
        'textBox_ProductCode
        '
        Me.textBox_ProductCode.Location = New System.Drawing.Point(95, 93)
        Me.textBox_ProductCode.Name = "textBox_ProductCode"
        Me.textBox_ProductCode.Size = New System.Drawing.Size(100, 21)
        Me.textBox_ProductCode.TabIndex = 21
        '
        'textBox_ProductType
        '
        Me.textBox_ProductType.Location = New System.Drawing.Point(95, 66)
        Me.textBox_ProductType.Name = "textBox_ProductType"
        Me.textBox_ProductType.Size = New System.Drawing.Size(100, 21)
        Me.textBox_ProductType.TabIndex = 20
        '
        'textBox_VendorID
        '
        Me.textBox_VendorID.Location = New System.Drawing.Point(95, 39)
        Me.textBox_VendorID.Name = "textBox_VendorID"
        Me.textBox_VendorID.Size = New System.Drawing.Size(100, 21)
        Me.textBox_VendorID.TabIndex = 19
        '
        'textBox_MacID
        '
        Me.textBox_MacID.Location = New System.Drawing.Point(95, 12)
        Me.textBox_MacID.Name = "textBox_MacID"
        Me.textBox_MacID.Size = New System.Drawing.Size(100, 21)
        Me.textBox_MacID.TabIndex = 15
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(12, 231)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(77, 12)
        Me.label9.TabIndex = 8
        Me.label9.Text = "InhibitTimer"
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(12, 204)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(53, 12)
        Me.label8.TabIndex = 9
        Me.label8.Text = "AckTimer"
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(12, 177)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(77, 12)
        Me.label7.TabIndex = 6
        Me.label7.Text = "EprHeartbeat"
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(12, 150)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(41, 12)
        Me.label6.TabIndex = 7
        Me.label6.Text = "PollHz"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(12, 123)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(53, 12)
        Me.label5.TabIndex = 10
        Me.label5.Text = "ScanType"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(12, 96)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(71, 12)
        Me.label4.TabIndex = 13
        Me.label4.Text = "ProductCode"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(12, 69)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(71, 12)
        Me.label3.TabIndex = 14
        Me.label3.Text = "ProductType"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 42)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(53, 12)
        Me.label2.TabIndex = 11
        Me.label2.Text = "VendorID"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(65, 12)
        Me.label1.TabIndex = 12
        Me.label1.Text = "SlaveMacID"
        '
        'Form_SlaveConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 273)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.label15)
        Me.Controls.Add(Me.label14)
        Me.Controls.Add(Me.label13)
        Me.Controls.Add(Me.label12)
        Me.Controls.Add(Me.label11)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.button_Ok)
        Me.Controls.Add(Me.textBox_CosCycCommandLength)
        Me.Controls.Add(Me.textBox_PollCommandLength)
        Me.Controls.Add(Me.textBox_CosCycResponseLength)
        Me.Controls.Add(Me.textBox_PollResponseLength)
        Me.Controls.Add(Me.textBox_StrobeCommandLength)
        Me.Controls.Add(Me.textBox_StrobeResponseLength)
        Me.Controls.Add(Me.textBox_InhibitTimer)
        Me.Controls.Add(Me.textBox_AckTimer)
        Me.Controls.Add(Me.textBox_EprHeartbeat)
        Me.Controls.Add(Me.textBox_PollHz)
        Me.Controls.Add(Me.textBox_ScanType)
        Me.Controls.Add(Me.textBox_ProductCode)
        Me.Controls.Add(Me.textBox_ProductType)
        Me.Controls.Add(Me.textBox_VendorID)
        Me.Controls.Add(Me.textBox_MacID)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Name = "Form_SlaveConfig"
        Me.Text = "SlaveConfig"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents button_Cancel As System.Windows.Forms.Button
    Private WithEvents label15 As System.Windows.Forms.Label
    Private WithEvents label14 As System.Windows.Forms.Label
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents button_Ok As System.Windows.Forms.Button
    Private WithEvents textBox_CosCycCommandLength As System.Windows.Forms.TextBox
    Private WithEvents textBox_PollCommandLength As System.Windows.Forms.TextBox
    Private WithEvents textBox_CosCycResponseLength As System.Windows.Forms.TextBox
    Private WithEvents textBox_PollResponseLength As System.Windows.Forms.TextBox
    Private WithEvents textBox_StrobeCommandLength As System.Windows.Forms.TextBox
    Private WithEvents textBox_StrobeResponseLength As System.Windows.Forms.TextBox
    Private WithEvents textBox_InhibitTimer As System.Windows.Forms.TextBox
    Private WithEvents textBox_AckTimer As System.Windows.Forms.TextBox
    Private WithEvents textBox_EprHeartbeat As System.Windows.Forms.TextBox
    Private WithEvents textBox_PollHz As System.Windows.Forms.TextBox
    Private WithEvents textBox_ScanType As System.Windows.Forms.TextBox
    Private WithEvents textBox_ProductCode As System.Windows.Forms.TextBox
    Private WithEvents textBox_ProductType As System.Windows.Forms.TextBox
    Private WithEvents textBox_VendorID As System.Windows.Forms.TextBox
    Private WithEvents textBox_MacID As System.Windows.Forms.TextBox
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
End Class
End Namespace
