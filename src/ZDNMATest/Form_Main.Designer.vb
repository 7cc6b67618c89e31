Namespace ZDNMATest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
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
        Me.label7 = New System.Windows.Forms.Label()
        Me.textBox_InstanceId = New System.Windows.Forms.TextBox()
        Me.textBox_ClassId = New System.Windows.Forms.TextBox()
        Me.textBox_Service = New System.Windows.Forms.TextBox()
        Me.button_WriteSlaveIo = New System.Windows.Forms.Button()
        Me.button_ReadSlaveIo = New System.Windows.Forms.Button()
        Me.label6 = New System.Windows.Forms.Label()
        Me.textBox_IoData = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.textBox_IoArea = New System.Windows.Forms.TextBox()
        Me.label13 = New System.Windows.Forms.Label()
        Me.label12 = New System.Windows.Forms.Label()
        Me.button_EmRequest = New System.Windows.Forms.Button()
        Me.label11 = New System.Windows.Forms.Label()
        Me.textBox_ReceiveData = New System.Windows.Forms.TextBox()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.textBox_ServiceData = New System.Windows.Forms.TextBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.label9 = New System.Windows.Forms.Label()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.label8 = New System.Windows.Forms.Label()
        Me.button_GetSlaveStatus = New System.Windows.Forms.Button()
        Me.button_Offline = New System.Windows.Forms.Button()
        Me.button_StopScan = New System.Windows.Forms.Button()
        Me.button_StartScan = New System.Windows.Forms.Button()
        Me.button_Online = New System.Windows.Forms.Button()
        Me.button_SaveCfg = New System.Windows.Forms.Button()
        Me.listBox_Slave = New System.Windows.Forms.ListBox()
        Me.button_RemoveSlave = New System.Windows.Forms.Button()
        Me.button_AddSlave = New System.Windows.Forms.Button()
        Me.listBox_hChannel = New System.Windows.Forms.ListBox()
        Me.button_Uninit = New System.Windows.Forms.Button()
        Me.button_ReadBoardInfo = New System.Windows.Forms.Button()
        Me.button_Init = New System.Windows.Forms.Button()
        Me.comboBox_ChIndex = New System.Windows.Forms.ComboBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.button_Close = New System.Windows.Forms.Button()
        Me.button_Open = New System.Windows.Forms.Button()
        Me.comboBox_DevIndex = New System.Windows.Forms.ComboBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.comboBox_DevType = New System.Windows.Forms.ComboBox()
        Me.groupBox1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(6, 23)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(77, 12)
        Me.label7.TabIndex = 3
        Me.label7.Text = "Service(hex)"
        '
        'textBox_InstanceId
        '
        Me.textBox_InstanceId.Location = New System.Drawing.Point(89, 74)
        Me.textBox_InstanceId.Name = "textBox_InstanceId"
        Me.textBox_InstanceId.Size = New System.Drawing.Size(100, 21)
        Me.textBox_InstanceId.TabIndex = 2
        '
        'textBox_ClassId
        '
        Me.textBox_ClassId.Location = New System.Drawing.Point(89, 47)
        Me.textBox_ClassId.Name = "textBox_ClassId"
        Me.textBox_ClassId.Size = New System.Drawing.Size(100, 21)
        Me.textBox_ClassId.TabIndex = 1
        '
        'textBox_Service
        '
        Me.textBox_Service.Location = New System.Drawing.Point(89, 20)
        Me.textBox_Service.Name = "textBox_Service"
        Me.textBox_Service.Size = New System.Drawing.Size(100, 21)
        Me.textBox_Service.TabIndex = 0
        '
        'button_WriteSlaveIo
        '
        Me.button_WriteSlaveIo.Location = New System.Drawing.Point(128, 273)
        Me.button_WriteSlaveIo.Name = "button_WriteSlaveIo"
        Me.button_WriteSlaveIo.Size = New System.Drawing.Size(156, 23)
        Me.button_WriteSlaveIo.TabIndex = 5
        Me.button_WriteSlaveIo.Text = "WriteSlaveIO"
        Me.button_WriteSlaveIo.UseVisualStyleBackColor = True
        '
        'button_ReadSlaveIo
        '
        Me.button_ReadSlaveIo.Location = New System.Drawing.Point(128, 244)
        Me.button_ReadSlaveIo.Name = "button_ReadSlaveIo"
        Me.button_ReadSlaveIo.Size = New System.Drawing.Size(156, 23)
        Me.button_ReadSlaveIo.TabIndex = 4
        Me.button_ReadSlaveIo.Text = "ReadSlaveIO"
        Me.button_ReadSlaveIo.UseVisualStyleBackColor = True
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(6, 50)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(59, 12)
        Me.label6.TabIndex = 3
        Me.label6.Text = "Data(hex)"
        '
        'textBox_IoData
        '
        Me.textBox_IoData.Location = New System.Drawing.Point(8, 69)
        Me.textBox_IoData.Multiline = True
        Me.textBox_IoData.Name = "textBox_IoData"
        Me.textBox_IoData.Size = New System.Drawing.Size(276, 169)
        Me.textBox_IoData.TabIndex = 2
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(6, 23)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(41, 12)
        Me.label5.TabIndex = 1
        Me.label5.Text = "IoArea"
        '
        'textBox_IoArea
        '
        Me.textBox_IoArea.Location = New System.Drawing.Point(53, 20)
        Me.textBox_IoArea.Name = "textBox_IoArea"
        Me.textBox_IoArea.Size = New System.Drawing.Size(100, 21)
        Me.textBox_IoArea.TabIndex = 0
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(6, 202)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(35, 12)
        Me.label13.TabIndex = 11
        Me.label13.Text = "(hex)"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(6, 116)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(35, 12)
        Me.label12.TabIndex = 11
        Me.label12.Text = "(hex)"
        '
        'button_EmRequest
        '
        Me.button_EmRequest.Location = New System.Drawing.Point(195, 18)
        Me.button_EmRequest.Name = "button_EmRequest"
        Me.button_EmRequest.Size = New System.Drawing.Size(156, 23)
        Me.button_EmRequest.TabIndex = 10
        Me.button_EmRequest.Text = "SendRequest"
        Me.button_EmRequest.UseVisualStyleBackColor = True
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(6, 190)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(71, 12)
        Me.label11.TabIndex = 9
        Me.label11.Text = "ReceiveData"
        '
        'textBox_ReceiveData
        '
        Me.textBox_ReceiveData.Location = New System.Drawing.Point(89, 187)
        Me.textBox_ReceiveData.Multiline = True
        Me.textBox_ReceiveData.Name = "textBox_ReceiveData"
        Me.textBox_ReceiveData.Size = New System.Drawing.Size(343, 109)
        Me.textBox_ReceiveData.TabIndex = 8
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.button_WriteSlaveIo)
        Me.groupBox1.Controls.Add(Me.button_ReadSlaveIo)
        Me.groupBox1.Controls.Add(Me.label6)
        Me.groupBox1.Controls.Add(Me.textBox_IoData)
        Me.groupBox1.Controls.Add(Me.label5)
        Me.groupBox1.Controls.Add(Me.textBox_IoArea)
        Me.groupBox1.Location = New System.Drawing.Point(12, 203)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(290, 302)
        Me.groupBox1.TabIndex = 46
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "IoData"
        '
        'textBox_ServiceData
        '
        Me.textBox_ServiceData.Location = New System.Drawing.Point(89, 101)
        Me.textBox_ServiceData.Multiline = True
        Me.textBox_ServiceData.Name = "textBox_ServiceData"
        Me.textBox_ServiceData.Size = New System.Drawing.Size(343, 80)
        Me.textBox_ServiceData.TabIndex = 7
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(6, 104)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(71, 12)
        Me.label10.TabIndex = 6
        Me.label10.Text = "ServiceData"
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(6, 77)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(65, 12)
        Me.label9.TabIndex = 5
        Me.label9.Text = "InstanceId"
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.label13)
        Me.groupBox2.Controls.Add(Me.label12)
        Me.groupBox2.Controls.Add(Me.button_EmRequest)
        Me.groupBox2.Controls.Add(Me.label11)
        Me.groupBox2.Controls.Add(Me.textBox_ReceiveData)
        Me.groupBox2.Controls.Add(Me.textBox_ServiceData)
        Me.groupBox2.Controls.Add(Me.label10)
        Me.groupBox2.Controls.Add(Me.label9)
        Me.groupBox2.Controls.Add(Me.label8)
        Me.groupBox2.Controls.Add(Me.label7)
        Me.groupBox2.Controls.Add(Me.textBox_InstanceId)
        Me.groupBox2.Controls.Add(Me.textBox_ClassId)
        Me.groupBox2.Controls.Add(Me.textBox_Service)
        Me.groupBox2.Location = New System.Drawing.Point(310, 203)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(438, 302)
        Me.groupBox2.TabIndex = 47
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "EmRequest"
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(6, 50)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(77, 12)
        Me.label8.TabIndex = 4
        Me.label8.Text = "ClassId(hex)"
        '
        'button_GetSlaveStatus
        '
        Me.button_GetSlaveStatus.Location = New System.Drawing.Point(251, 116)
        Me.button_GetSlaveStatus.Name = "button_GetSlaveStatus"
        Me.button_GetSlaveStatus.Size = New System.Drawing.Size(156, 23)
        Me.button_GetSlaveStatus.TabIndex = 45
        Me.button_GetSlaveStatus.Text = "GetSlaveStatus"
        Me.button_GetSlaveStatus.UseVisualStyleBackColor = True
        '
        'button_Offline
        '
        Me.button_Offline.Location = New System.Drawing.Point(470, 159)
        Me.button_Offline.Name = "button_Offline"
        Me.button_Offline.Size = New System.Drawing.Size(75, 23)
        Me.button_Offline.TabIndex = 44
        Me.button_Offline.Text = "Offline"
        Me.button_Offline.UseVisualStyleBackColor = True
        '
        'button_StopScan
        '
        Me.button_StopScan.Location = New System.Drawing.Point(389, 159)
        Me.button_StopScan.Name = "button_StopScan"
        Me.button_StopScan.Size = New System.Drawing.Size(75, 23)
        Me.button_StopScan.TabIndex = 43
        Me.button_StopScan.Text = "StopScan"
        Me.button_StopScan.UseVisualStyleBackColor = True
        '
        'button_StartScan
        '
        Me.button_StartScan.Location = New System.Drawing.Point(227, 159)
        Me.button_StartScan.Name = "button_StartScan"
        Me.button_StartScan.Size = New System.Drawing.Size(75, 23)
        Me.button_StartScan.TabIndex = 42
        Me.button_StartScan.Text = "StartScan"
        Me.button_StartScan.UseVisualStyleBackColor = True
        '
        'button_Online
        '
        Me.button_Online.Location = New System.Drawing.Point(146, 159)
        Me.button_Online.Name = "button_Online"
        Me.button_Online.Size = New System.Drawing.Size(75, 23)
        Me.button_Online.TabIndex = 41
        Me.button_Online.Text = "Online"
        Me.button_Online.UseVisualStyleBackColor = True
        '
        'button_SaveCfg
        '
        Me.button_SaveCfg.Location = New System.Drawing.Point(65, 159)
        Me.button_SaveCfg.Name = "button_SaveCfg"
        Me.button_SaveCfg.Size = New System.Drawing.Size(75, 23)
        Me.button_SaveCfg.TabIndex = 40
        Me.button_SaveCfg.Text = "SaveCfg"
        Me.button_SaveCfg.UseVisualStyleBackColor = True
        '
        'listBox_Slave
        '
        Me.listBox_Slave.FormattingEnabled = True
        Me.listBox_Slave.ItemHeight = 12
        Me.listBox_Slave.Location = New System.Drawing.Point(413, 60)
        Me.listBox_Slave.Name = "listBox_Slave"
        Me.listBox_Slave.Size = New System.Drawing.Size(149, 76)
        Me.listBox_Slave.TabIndex = 39
        '
        'button_RemoveSlave
        '
        Me.button_RemoveSlave.Location = New System.Drawing.Point(251, 87)
        Me.button_RemoveSlave.Name = "button_RemoveSlave"
        Me.button_RemoveSlave.Size = New System.Drawing.Size(156, 23)
        Me.button_RemoveSlave.TabIndex = 38
        Me.button_RemoveSlave.Text = "RemoveSlave <-"
        Me.button_RemoveSlave.UseVisualStyleBackColor = True
        '
        'button_AddSlave
        '
        Me.button_AddSlave.Location = New System.Drawing.Point(251, 58)
        Me.button_AddSlave.Name = "button_AddSlave"
        Me.button_AddSlave.Size = New System.Drawing.Size(156, 23)
        Me.button_AddSlave.TabIndex = 37
        Me.button_AddSlave.Text = "AddSlave ->"
        Me.button_AddSlave.UseVisualStyleBackColor = True
        '
        'listBox_hChannel
        '
        Me.listBox_hChannel.FormattingEnabled = True
        Me.listBox_hChannel.ItemHeight = 12
        Me.listBox_hChannel.Location = New System.Drawing.Point(146, 61)
        Me.listBox_hChannel.Name = "listBox_hChannel"
        Me.listBox_hChannel.Size = New System.Drawing.Size(99, 76)
        Me.listBox_hChannel.TabIndex = 36
        '
        'button_Uninit
        '
        Me.button_Uninit.Location = New System.Drawing.Point(65, 116)
        Me.button_Uninit.Name = "button_Uninit"
        Me.button_Uninit.Size = New System.Drawing.Size(75, 23)
        Me.button_Uninit.TabIndex = 35
        Me.button_Uninit.Text = "Uninit <-"
        Me.button_Uninit.UseVisualStyleBackColor = True
        '
        'button_ReadBoardInfo
        '
        Me.button_ReadBoardInfo.Location = New System.Drawing.Point(599, 4)
        Me.button_ReadBoardInfo.Name = "button_ReadBoardInfo"
        Me.button_ReadBoardInfo.Size = New System.Drawing.Size(149, 23)
        Me.button_ReadBoardInfo.TabIndex = 34
        Me.button_ReadBoardInfo.Text = "ReadBoardInfo"
        Me.button_ReadBoardInfo.UseVisualStyleBackColor = True
        '
        'button_Init
        '
        Me.button_Init.Location = New System.Drawing.Point(65, 87)
        Me.button_Init.Name = "button_Init"
        Me.button_Init.Size = New System.Drawing.Size(75, 23)
        Me.button_Init.TabIndex = 33
        Me.button_Init.Text = "Init ->"
        Me.button_Init.UseVisualStyleBackColor = True
        '
        'comboBox_ChIndex
        '
        Me.comboBox_ChIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBox_ChIndex.FormattingEnabled = True
        Me.comboBox_ChIndex.Location = New System.Drawing.Point(65, 61)
        Me.comboBox_ChIndex.Name = "comboBox_ChIndex"
        Me.comboBox_ChIndex.Size = New System.Drawing.Size(75, 20)
        Me.comboBox_ChIndex.TabIndex = 32
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(12, 64)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(47, 12)
        Me.label3.TabIndex = 31
        Me.label3.Text = "ChIndex"
        '
        'button_Close
        '
        Me.button_Close.Location = New System.Drawing.Point(518, 4)
        Me.button_Close.Name = "button_Close"
        Me.button_Close.Size = New System.Drawing.Size(75, 23)
        Me.button_Close.TabIndex = 30
        Me.button_Close.Text = "Close"
        Me.button_Close.UseVisualStyleBackColor = True
        '
        'button_Open
        '
        Me.button_Open.Location = New System.Drawing.Point(437, 4)
        Me.button_Open.Name = "button_Open"
        Me.button_Open.Size = New System.Drawing.Size(75, 23)
        Me.button_Open.TabIndex = 29
        Me.button_Open.Text = "Open"
        Me.button_Open.UseVisualStyleBackColor = True
        '
        'comboBox_DevIndex
        '
        Me.comboBox_DevIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBox_DevIndex.FormattingEnabled = True
        Me.comboBox_DevIndex.Location = New System.Drawing.Point(310, 6)
        Me.comboBox_DevIndex.Name = "comboBox_DevIndex"
        Me.comboBox_DevIndex.Size = New System.Drawing.Size(121, 20)
        Me.comboBox_DevIndex.TabIndex = 28
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(251, 9)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(53, 12)
        Me.label2.TabIndex = 27
        Me.label2.Text = "DevIndex"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 9)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(47, 12)
        Me.label1.TabIndex = 26
        Me.label1.Text = "DevType"
        '
        'comboBox_DevType
        '
        Me.comboBox_DevType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBox_DevType.FormattingEnabled = True
        Me.comboBox_DevType.Location = New System.Drawing.Point(65, 6)
        Me.comboBox_DevType.Name = "comboBox_DevType"
        Me.comboBox_DevType.Size = New System.Drawing.Size(180, 20)
        Me.comboBox_DevType.TabIndex = 25
        '
        'Form_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 523)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.button_GetSlaveStatus)
        Me.Controls.Add(Me.button_Offline)
        Me.Controls.Add(Me.button_StopScan)
        Me.Controls.Add(Me.button_StartScan)
        Me.Controls.Add(Me.button_Online)
        Me.Controls.Add(Me.button_SaveCfg)
        Me.Controls.Add(Me.listBox_Slave)
        Me.Controls.Add(Me.button_RemoveSlave)
        Me.Controls.Add(Me.button_AddSlave)
        Me.Controls.Add(Me.listBox_hChannel)
        Me.Controls.Add(Me.button_Uninit)
        Me.Controls.Add(Me.button_ReadBoardInfo)
        Me.Controls.Add(Me.button_Init)
        Me.Controls.Add(Me.comboBox_ChIndex)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.button_Close)
        Me.Controls.Add(Me.button_Open)
        Me.Controls.Add(Me.comboBox_DevIndex)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.comboBox_DevType)
        Me.Name = "Form_Main"
        Me.Text = "ZDNMATest"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents textBox_InstanceId As System.Windows.Forms.TextBox
    Private WithEvents textBox_ClassId As System.Windows.Forms.TextBox
    Private WithEvents textBox_Service As System.Windows.Forms.TextBox
    Private WithEvents button_WriteSlaveIo As System.Windows.Forms.Button
    Private WithEvents button_ReadSlaveIo As System.Windows.Forms.Button
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents textBox_IoData As System.Windows.Forms.TextBox
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents textBox_IoArea As System.Windows.Forms.TextBox
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents button_EmRequest As System.Windows.Forms.Button
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents textBox_ReceiveData As System.Windows.Forms.TextBox
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents textBox_ServiceData As System.Windows.Forms.TextBox
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents button_GetSlaveStatus As System.Windows.Forms.Button
    Private WithEvents button_Offline As System.Windows.Forms.Button
    Private WithEvents button_StopScan As System.Windows.Forms.Button
    Private WithEvents button_StartScan As System.Windows.Forms.Button
    Private WithEvents button_Online As System.Windows.Forms.Button
    Private WithEvents button_SaveCfg As System.Windows.Forms.Button
    Private WithEvents listBox_Slave As System.Windows.Forms.ListBox
    Private WithEvents button_RemoveSlave As System.Windows.Forms.Button
    Private WithEvents button_AddSlave As System.Windows.Forms.Button
    Private WithEvents listBox_hChannel As System.Windows.Forms.ListBox
    Private WithEvents button_Uninit As System.Windows.Forms.Button
    Private WithEvents button_ReadBoardInfo As System.Windows.Forms.Button
    Private WithEvents button_Init As System.Windows.Forms.Button
    Private WithEvents comboBox_ChIndex As System.Windows.Forms.ComboBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents button_Close As System.Windows.Forms.Button
    Private WithEvents button_Open As System.Windows.Forms.Button
    Private WithEvents comboBox_DevIndex As System.Windows.Forms.ComboBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents comboBox_DevType As System.Windows.Forms.ComboBox

End Class
End Namespace
