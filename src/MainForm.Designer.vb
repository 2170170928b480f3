<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial class MainForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.lblUpload = New System.Windows.Forms.Label()
		Me.lblDownload = New System.Windows.Forms.Label()
		Me.label6 = New System.Windows.Forms.Label()
		Me.label1 = New System.Windows.Forms.Label()
		Me.lblInterfaceType = New System.Windows.Forms.Label()
		Me.label5 = New System.Windows.Forms.Label()
		Me.lblBytesReceived = New System.Windows.Forms.Label()
		Me.lblBytesSent = New System.Windows.Forms.Label()
		Me.lblSpeed = New System.Windows.Forms.Label()
		Me.label4 = New System.Windows.Forms.Label()
		Me.label3 = New System.Windows.Forms.Label()
		Me.label2 = New System.Windows.Forms.Label()
		Me.cmbInterface = New System.Windows.Forms.ComboBox()
		Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.lblUploadSpeed = New System.Windows.Forms.Label()
		Me.lblDownloadSpeed = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.NotifyIconD = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.btnOpt = New System.Windows.Forms.Button()
		Me.btnSpeedTest = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lblUpload
		'
		Me.lblUpload.AutoSize = True
		Me.lblUpload.Location = New System.Drawing.Point(127, 248)
		Me.lblUpload.Name = "lblUpload"
		Me.lblUpload.Size = New System.Drawing.Size(13, 13)
		Me.lblUpload.TabIndex = 29
		Me.lblUpload.Text = "0"
		'
		'lblDownload
		'
		Me.lblDownload.AutoSize = True
		Me.lblDownload.Location = New System.Drawing.Point(127, 222)
		Me.lblDownload.Name = "lblDownload"
		Me.lblDownload.Size = New System.Drawing.Size(13, 13)
		Me.lblDownload.TabIndex = 28
		Me.lblDownload.Text = "0"
		'
		'label6
		'
		Me.label6.AutoSize = True
		Me.label6.Location = New System.Drawing.Point(33, 248)
		Me.label6.Name = "label6"
		Me.label6.Size = New System.Drawing.Size(41, 13)
		Me.label6.TabIndex = 27
		Me.label6.Text = "Upload"
		'
		'label1
		'
		Me.label1.AutoSize = True
		Me.label1.Location = New System.Drawing.Point(33, 222)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(58, 13)
		Me.label1.TabIndex = 26
		Me.label1.Text = "Download:"
		'
		'lblInterfaceType
		'
		Me.lblInterfaceType.AutoSize = True
		Me.lblInterfaceType.Location = New System.Drawing.Point(123, 27)
		Me.lblInterfaceType.Name = "lblInterfaceType"
		Me.lblInterfaceType.Size = New System.Drawing.Size(13, 13)
		Me.lblInterfaceType.TabIndex = 25
		Me.lblInterfaceType.Text = "0"
		'
		'label5
		'
		Me.label5.AutoSize = True
		Me.label5.Location = New System.Drawing.Point(0, 27)
		Me.label5.Name = "label5"
		Me.label5.Size = New System.Drawing.Size(92, 13)
		Me.label5.TabIndex = 24
		Me.label5.Text = "Тип соединения:"
		'
		'lblBytesReceived
		'
		Me.lblBytesReceived.AutoSize = True
		Me.lblBytesReceived.Location = New System.Drawing.Point(123, 66)
		Me.lblBytesReceived.Name = "lblBytesReceived"
		Me.lblBytesReceived.Size = New System.Drawing.Size(13, 13)
		Me.lblBytesReceived.TabIndex = 23
		Me.lblBytesReceived.Text = "0"
		'
		'lblBytesSent
		'
		Me.lblBytesSent.AutoSize = True
		Me.lblBytesSent.Location = New System.Drawing.Point(123, 53)
		Me.lblBytesSent.Name = "lblBytesSent"
		Me.lblBytesSent.Size = New System.Drawing.Size(13, 13)
		Me.lblBytesSent.TabIndex = 22
		Me.lblBytesSent.Text = "0"
		'
		'lblSpeed
		'
		Me.lblSpeed.AutoSize = True
		Me.lblSpeed.Location = New System.Drawing.Point(123, 40)
		Me.lblSpeed.Name = "lblSpeed"
		Me.lblSpeed.Size = New System.Drawing.Size(13, 13)
		Me.lblSpeed.TabIndex = 21
		Me.lblSpeed.Text = "0"
		'
		'label4
		'
		Me.label4.AutoSize = True
		Me.label4.Location = New System.Drawing.Point(0, 66)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(110, 13)
		Me.label4.TabIndex = 20
		Me.label4.Text = "Всего принято байт:"
		'
		'label3
		'
		Me.label3.AutoSize = True
		Me.label3.Location = New System.Drawing.Point(0, 53)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(117, 13)
		Me.label3.TabIndex = 19
		Me.label3.Text = "Всего передано байт:"
		'
		'label2
		'
		Me.label2.AutoSize = True
		Me.label2.Location = New System.Drawing.Point(0, 40)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(90, 13)
		Me.label2.TabIndex = 18
		Me.label2.Text = "Скорость порта:"
		'
		'cmbInterface
		'
		Me.cmbInterface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbInterface.FormattingEnabled = True
		Me.cmbInterface.Location = New System.Drawing.Point(3, 3)
		Me.cmbInterface.Name = "cmbInterface"
		Me.cmbInterface.Size = New System.Drawing.Size(196, 21)
		Me.cmbInterface.TabIndex = 16
		'
		'NotifyIcon
		'
		Me.NotifyIcon.Text = "TrafficWatch"
		Me.NotifyIcon.Visible = True
		'
		'lblUploadSpeed
		'
		Me.lblUploadSpeed.AutoSize = True
		Me.lblUploadSpeed.Location = New System.Drawing.Point(123, 92)
		Me.lblUploadSpeed.Name = "lblUploadSpeed"
		Me.lblUploadSpeed.Size = New System.Drawing.Size(13, 13)
		Me.lblUploadSpeed.TabIndex = 33
		Me.lblUploadSpeed.Text = "0"
		'
		'lblDownloadSpeed
		'
		Me.lblDownloadSpeed.AutoSize = True
		Me.lblDownloadSpeed.Location = New System.Drawing.Point(123, 79)
		Me.lblDownloadSpeed.Name = "lblDownloadSpeed"
		Me.lblDownloadSpeed.Size = New System.Drawing.Size(13, 13)
		Me.lblDownloadSpeed.TabIndex = 32
		Me.lblDownloadSpeed.Text = "0"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(0, 92)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(95, 13)
		Me.Label9.TabIndex = 31
		Me.Label9.Text = "Скорость отдачи:"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(0, 79)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(107, 13)
		Me.Label10.TabIndex = 30
		Me.Label10.Text = "Скорость загрузки:"
		'
		'NotifyIconD
		'
		Me.NotifyIconD.Text = "TrafficWatch"
		Me.NotifyIconD.Visible = True
		'
		'btnOpt
		'
		Me.btnOpt.Location = New System.Drawing.Point(3, 133)
		Me.btnOpt.Name = "btnOpt"
		Me.btnOpt.Size = New System.Drawing.Size(196, 23)
		Me.btnOpt.TabIndex = 34
		Me.btnOpt.Text = "Настройки"
		Me.btnOpt.UseVisualStyleBackColor = True
		'
		'btnSpeedTest
		'
		Me.btnSpeedTest.Location = New System.Drawing.Point(3, 108)
		Me.btnSpeedTest.Name = "btnSpeedTest"
		Me.btnSpeedTest.Size = New System.Drawing.Size(196, 23)
		Me.btnSpeedTest.TabIndex = 35
		Me.btnSpeedTest.Text = "Проверить скорость соединения"
		Me.btnSpeedTest.UseVisualStyleBackColor = True
		'
		'MainForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(201, 158)
		Me.Controls.Add(Me.btnSpeedTest)
		Me.Controls.Add(Me.btnOpt)
		Me.Controls.Add(Me.lblUploadSpeed)
		Me.Controls.Add(Me.lblDownloadSpeed)
		Me.Controls.Add(Me.Label9)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.lblUpload)
		Me.Controls.Add(Me.lblDownload)
		Me.Controls.Add(Me.label6)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.lblInterfaceType)
		Me.Controls.Add(Me.label5)
		Me.Controls.Add(Me.lblBytesReceived)
		Me.Controls.Add(Me.lblBytesSent)
		Me.Controls.Add(Me.lblSpeed)
		Me.Controls.Add(Me.label4)
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.cmbInterface)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "MainForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "TrafficWatch"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Private WithEvents lblUpload As System.Windows.Forms.Label
	Private WithEvents lblDownload As System.Windows.Forms.Label
	Private WithEvents label6 As System.Windows.Forms.Label
	Private WithEvents label1 As System.Windows.Forms.Label
	Private WithEvents lblInterfaceType As System.Windows.Forms.Label
	Private WithEvents label5 As System.Windows.Forms.Label
	Private WithEvents lblBytesReceived As System.Windows.Forms.Label
	Private WithEvents lblBytesSent As System.Windows.Forms.Label
	Private WithEvents lblSpeed As System.Windows.Forms.Label
	Private WithEvents label4 As System.Windows.Forms.Label
	Private WithEvents label3 As System.Windows.Forms.Label
	Private WithEvents label2 As System.Windows.Forms.Label
	Private WithEvents cmbInterface As System.Windows.Forms.ComboBox
	Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
	Private WithEvents lblUploadSpeed As System.Windows.Forms.Label
	Private WithEvents lblDownloadSpeed As System.Windows.Forms.Label
	Private WithEvents Label9 As System.Windows.Forms.Label
	Private WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents NotifyIconD As System.Windows.Forms.NotifyIcon
	Friend WithEvents btnOpt As System.Windows.Forms.Button
	Friend WithEvents btnSpeedTest As System.Windows.Forms.Button
End Class
