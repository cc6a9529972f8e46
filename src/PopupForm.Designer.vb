<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PopupForm
  Inherits System.Windows.Forms.Form

  'Form 重写 Dispose，以清理组件列表。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Windows 窗体设计器所必需的
  Private components As System.ComponentModel.IContainer

  '注意: 以下过程是 Windows 窗体设计器所必需的
  '可以使用 Windows 窗体设计器修改它。  
  '不要使用代码编辑器修改它。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PopupForm))
    Me.CancelFormButton = New System.Windows.Forms.Button()
    Me.CloseAppButton = New System.Windows.Forms.Button()
    Me.lblCOM = New System.Windows.Forms.Label()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.cboCOM = New System.Windows.Forms.ComboBox()
    Me.lblComPort = New System.Windows.Forms.Label()
    Me.cmdUse = New System.Windows.Forms.Button()
    Me.chkAutoRun = New System.Windows.Forms.CheckBox()
    Me.txtTemp = New System.Windows.Forms.TextBox()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.optAuto = New System.Windows.Forms.RadioButton()
    Me.optUser = New System.Windows.Forms.RadioButton()
    Me.lblBT = New System.Windows.Forms.Label()
    Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
    Me.grpCOMMode = New System.Windows.Forms.GroupBox()
    Me.optRS232 = New System.Windows.Forms.RadioButton()
    Me.optCDC = New System.Windows.Forms.RadioButton()
    Me.optBT = New System.Windows.Forms.RadioButton()
    Me.chkWriteLogs = New System.Windows.Forms.CheckBox()
    Me.grpStep1 = New System.Windows.Forms.GroupBox()
    Me.LinkLabel_AddBT = New System.Windows.Forms.LinkLabel()
    Me.cmdAddBT = New System.Windows.Forms.Button()
    Me.picBT = New System.Windows.Forms.PictureBox()
    Me.LinkLabel_CDC = New System.Windows.Forms.LinkLabel()
    Me.lblCDCDriver = New System.Windows.Forms.Label()
    Me.picCDC = New System.Windows.Forms.PictureBox()
    Me.picRS232 = New System.Windows.Forms.PictureBox()
    Me.grpStep2 = New System.Windows.Forms.GroupBox()
    Me.lblSuffix = New System.Windows.Forms.Label()
    Me.cboSuffix = New System.Windows.Forms.ComboBox()
    Me.GroupBox6 = New System.Windows.Forms.GroupBox()
    Me.GroupBox3 = New System.Windows.Forms.GroupBox()
    Me.lblBarcodeDecoding = New System.Windows.Forms.Label()
    Me.cboEncoding = New System.Windows.Forms.ComboBox()
    Me.PictureBox5 = New System.Windows.Forms.PictureBox()
    Me.grpDataSendMode = New System.Windows.Forms.GroupBox()
    Me.optCopyPast = New System.Windows.Forms.RadioButton()
    Me.optKey = New System.Windows.Forms.RadioButton()
    Me.grpCOMMode.SuspendLayout()
    Me.grpStep1.SuspendLayout()
    CType(Me.picBT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picCDC, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picRS232, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpStep2.SuspendLayout()
    CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpDataSendMode.SuspendLayout()
    Me.SuspendLayout()
    '
    'CancelFormButton
    '
    Me.CancelFormButton.Location = New System.Drawing.Point(822, 336)
    Me.CancelFormButton.Margin = New System.Windows.Forms.Padding(4)
    Me.CancelFormButton.Name = "CancelFormButton"
    Me.CancelFormButton.Size = New System.Drawing.Size(110, 40)
    Me.CancelFormButton.TabIndex = 14
    Me.CancelFormButton.Text = "应用(&C)"
    Me.CancelFormButton.UseVisualStyleBackColor = True
    '
    'CloseAppButton
    '
    Me.CloseAppButton.Location = New System.Drawing.Point(948, 336)
    Me.CloseAppButton.Margin = New System.Windows.Forms.Padding(4)
    Me.CloseAppButton.Name = "CloseAppButton"
    Me.CloseAppButton.Size = New System.Drawing.Size(110, 40)
    Me.CloseAppButton.TabIndex = 15
    Me.CloseAppButton.Text = "退出(&E)"
    Me.CloseAppButton.UseVisualStyleBackColor = True
    '
    'lblCOM
    '
    Me.lblCOM.AutoSize = True
    Me.lblCOM.Font = New System.Drawing.Font("宋体", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.lblCOM.Location = New System.Drawing.Point(29, 573)
    Me.lblCOM.Name = "lblCOM"
    Me.lblCOM.Size = New System.Drawing.Size(351, 19)
    Me.lblCOM.TabIndex = 3
    Me.lblCOM.Text = "第一步:用扫描枪扫描下面的屏幕条码."
    Me.lblCOM.Visible = False
    '
    'GroupBox1
    '
    Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox1.Location = New System.Drawing.Point(14, 308)
    Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.GroupBox1.Size = New System.Drawing.Size(1046, 11)
    Me.GroupBox1.TabIndex = 11
    Me.GroupBox1.TabStop = False
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Font = New System.Drawing.Font("宋体", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.Label6.Location = New System.Drawing.Point(366, 677)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(240, 19)
    Me.Label6.TabIndex = 12
    Me.Label6.Text = "第二步:选择扫描枪的端口"
    '
    'cboCOM
    '
    Me.cboCOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCOM.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.cboCOM.FormattingEnabled = True
    Me.cboCOM.Location = New System.Drawing.Point(126, 57)
    Me.cboCOM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cboCOM.Name = "cboCOM"
    Me.cboCOM.Size = New System.Drawing.Size(128, 27)
    Me.cboCOM.TabIndex = 9
    '
    'lblComPort
    '
    Me.lblComPort.AutoSize = True
    Me.lblComPort.Location = New System.Drawing.Point(6, 61)
    Me.lblComPort.Name = "lblComPort"
    Me.lblComPort.Size = New System.Drawing.Size(73, 19)
    Me.lblComPort.TabIndex = 14
    Me.lblComPort.Text = "可用串口:"
    '
    'cmdUse
    '
    Me.cmdUse.Location = New System.Drawing.Point(261, 55)
    Me.cmdUse.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cmdUse.Name = "cmdUse"
    Me.cmdUse.Size = New System.Drawing.Size(128, 31)
    Me.cmdUse.TabIndex = 10
    Me.cmdUse.Text = "重新搜索(&U)"
    Me.cmdUse.UseVisualStyleBackColor = True
    '
    'chkAutoRun
    '
    Me.chkAutoRun.AutoSize = True
    Me.chkAutoRun.Location = New System.Drawing.Point(249, 241)
    Me.chkAutoRun.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.chkAutoRun.Name = "chkAutoRun"
    Me.chkAutoRun.Size = New System.Drawing.Size(241, 23)
    Me.chkAutoRun.TabIndex = 8
    Me.chkAutoRun.Text = "本工具启动时，自动连接扫描枪"
    Me.chkAutoRun.UseVisualStyleBackColor = True
    Me.chkAutoRun.Visible = False
    '
    'txtTemp
    '
    Me.txtTemp.Location = New System.Drawing.Point(447, 141)
    Me.txtTemp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.txtTemp.Name = "txtTemp"
    Me.txtTemp.Size = New System.Drawing.Size(112, 27)
    Me.txtTemp.TabIndex = 18
    Me.txtTemp.Visible = False
    '
    'Label8
    '
    Me.Label8.ForeColor = System.Drawing.Color.Red
    Me.Label8.Location = New System.Drawing.Point(379, 196)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(333, 52)
    Me.Label8.TabIndex = 19
    Me.Label8.Text = "注：如果选择了正确的串口，保存设置后会听到设备发出连接成功的声音。"
    Me.Label8.Visible = False
    '
    'optAuto
    '
    Me.optAuto.AutoSize = True
    Me.optAuto.Checked = True
    Me.optAuto.Location = New System.Drawing.Point(9, 25)
    Me.optAuto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.optAuto.Name = "optAuto"
    Me.optAuto.Size = New System.Drawing.Size(90, 23)
    Me.optAuto.TabIndex = 7
    Me.optAuto.TabStop = True
    Me.optAuto.Text = "自动选择"
    Me.optAuto.UseVisualStyleBackColor = True
    '
    'optUser
    '
    Me.optUser.AutoSize = True
    Me.optUser.Location = New System.Drawing.Point(141, 25)
    Me.optUser.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.optUser.Name = "optUser"
    Me.optUser.Size = New System.Drawing.Size(90, 23)
    Me.optUser.TabIndex = 8
    Me.optUser.Text = "手动指定"
    Me.optUser.UseVisualStyleBackColor = True
    '
    'lblBT
    '
    Me.lblBT.AutoSize = True
    Me.lblBT.Font = New System.Drawing.Font("宋体", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.lblBT.Location = New System.Drawing.Point(17, 493)
    Me.lblBT.Name = "lblBT"
    Me.lblBT.Size = New System.Drawing.Size(608, 19)
    Me.lblBT.TabIndex = 21
    Me.lblBT.Text = "第一步:用扫描枪扫描下面的条码并在Windows的设备中搜索并添加."
    Me.lblBT.Visible = False
    '
    'grpCOMMode
    '
    Me.grpCOMMode.Controls.Add(Me.optRS232)
    Me.grpCOMMode.Controls.Add(Me.optCDC)
    Me.grpCOMMode.Controls.Add(Me.optBT)
    Me.grpCOMMode.Location = New System.Drawing.Point(15, 5)
    Me.grpCOMMode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.grpCOMMode.Name = "grpCOMMode"
    Me.grpCOMMode.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.grpCOMMode.Size = New System.Drawing.Size(621, 56)
    Me.grpCOMMode.TabIndex = 0
    Me.grpCOMMode.TabStop = False
    Me.grpCOMMode.Text = "端口模式:"
    '
    'optRS232
    '
    Me.optRS232.AutoSize = True
    Me.optRS232.Location = New System.Drawing.Point(435, 21)
    Me.optRS232.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.optRS232.Name = "optRS232"
    Me.optRS232.Size = New System.Drawing.Size(116, 24)
    Me.optRS232.TabIndex = 3
    Me.optRS232.Text = "串口(RS232)"
    Me.optRS232.UseVisualStyleBackColor = True
    '
    'optCDC
    '
    Me.optCDC.AutoSize = True
    Me.optCDC.Location = New System.Drawing.Point(181, 21)
    Me.optCDC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.optCDC.Name = "optCDC"
    Me.optCDC.Size = New System.Drawing.Size(131, 24)
    Me.optCDC.TabIndex = 2
    Me.optCDC.Text = "虚拟串口(CDC)"
    Me.optCDC.UseVisualStyleBackColor = True
    '
    'optBT
    '
    Me.optBT.AutoSize = True
    Me.optBT.Checked = True
    Me.optBT.Location = New System.Drawing.Point(7, 21)
    Me.optBT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.optBT.Name = "optBT"
    Me.optBT.Size = New System.Drawing.Size(90, 24)
    Me.optBT.TabIndex = 1
    Me.optBT.TabStop = True
    Me.optBT.Text = "蓝牙直连"
    Me.optBT.UseVisualStyleBackColor = True
    '
    'chkWriteLogs
    '
    Me.chkWriteLogs.AutoSize = True
    Me.chkWriteLogs.Location = New System.Drawing.Point(11, 203)
    Me.chkWriteLogs.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.chkWriteLogs.Name = "chkWriteLogs"
    Me.chkWriteLogs.Size = New System.Drawing.Size(196, 23)
    Me.chkWriteLogs.TabIndex = 13
    Me.chkWriteLogs.Text = "将扫描数据写入日志文件"
    Me.chkWriteLogs.UseVisualStyleBackColor = True
    '
    'grpStep1
    '
    Me.grpStep1.Controls.Add(Me.LinkLabel_AddBT)
    Me.grpStep1.Controls.Add(Me.cmdAddBT)
    Me.grpStep1.Controls.Add(Me.picBT)
    Me.grpStep1.Controls.Add(Me.LinkLabel_CDC)
    Me.grpStep1.Controls.Add(Me.lblCDCDriver)
    Me.grpStep1.Controls.Add(Me.picCDC)
    Me.grpStep1.Controls.Add(Me.picRS232)
    Me.grpStep1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.grpStep1.Location = New System.Drawing.Point(14, 68)
    Me.grpStep1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.grpStep1.Name = "grpStep1"
    Me.grpStep1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.grpStep1.Size = New System.Drawing.Size(622, 234)
    Me.grpStep1.TabIndex = 5
    Me.grpStep1.TabStop = False
    Me.grpStep1.Text = "第一步:用扫描枪扫描下面的屏幕条码."
    '
    'LinkLabel_AddBT
    '
    Me.LinkLabel_AddBT.AutoSize = True
    Me.LinkLabel_AddBT.Font = New System.Drawing.Font("Microsoft YaHei UI", 6.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.LinkLabel_AddBT.Location = New System.Drawing.Point(26, 199)
    Me.LinkLabel_AddBT.Name = "LinkLabel_AddBT"
    Me.LinkLabel_AddBT.Size = New System.Drawing.Size(130, 16)
    Me.LinkLabel_AddBT.TabIndex = 40
    Me.LinkLabel_AddBT.TabStop = True
    Me.LinkLabel_AddBT.Text = "Search && Add Scanner"
    Me.LinkLabel_AddBT.Visible = False
    '
    'cmdAddBT
    '
    Me.cmdAddBT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdAddBT.Location = New System.Drawing.Point(24, 171)
    Me.cmdAddBT.Name = "cmdAddBT"
    Me.cmdAddBT.Size = New System.Drawing.Size(281, 43)
    Me.cmdAddBT.TabIndex = 39
    Me.cmdAddBT.Text = "Search && Add Scanner"
    Me.cmdAddBT.UseVisualStyleBackColor = True
    Me.cmdAddBT.Visible = False
    '
    'picBT
    '
    Me.picBT.Image = My.Resources.Resources.SSP
    Me.picBT.Location = New System.Drawing.Point(18, 32)
    Me.picBT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.picBT.Name = "picBT"
    Me.picBT.Size = New System.Drawing.Size(586, 189)
    Me.picBT.TabIndex = 2
    Me.picBT.TabStop = False
    '
    'LinkLabel_CDC
    '
    Me.LinkLabel_CDC.AutoSize = True
    Me.LinkLabel_CDC.Font = New System.Drawing.Font("Microsoft YaHei UI", 6.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.LinkLabel_CDC.Location = New System.Drawing.Point(26, 199)
    Me.LinkLabel_CDC.Name = "LinkLabel_CDC"
    Me.LinkLabel_CDC.Size = New System.Drawing.Size(480, 16)
    Me.LinkLabel_CDC.TabIndex = 37
    Me.LinkLabel_CDC.TabStop = True
    Me.LinkLabel_CDC.Text = "https://www.zebra.cn/us/en/support-downloads/software/drivers/usb-cdc-driver.html"
    '
    'lblCDCDriver
    '
    Me.lblCDCDriver.AutoSize = True
    Me.lblCDCDriver.Location = New System.Drawing.Point(25, 201)
    Me.lblCDCDriver.Name = "lblCDCDriver"
    Me.lblCDCDriver.Size = New System.Drawing.Size(91, 19)
    Me.lblCDCDriver.TabIndex = 38
    Me.lblCDCDriver.Text = "CDCDriver:"
    Me.lblCDCDriver.Visible = False
    '
    'picCDC
    '
    Me.picCDC.Image = My.Resources.Resources.CDC_Disabled_DTE
    Me.picCDC.Location = New System.Drawing.Point(18, 32)
    Me.picCDC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.picCDC.Name = "picCDC"
    Me.picCDC.Size = New System.Drawing.Size(586, 189)
    Me.picCDC.TabIndex = 35
    Me.picCDC.TabStop = False
    '
    'picRS232
    '
    Me.picRS232.Image = My.Resources.Resources.RS232
    Me.picRS232.Location = New System.Drawing.Point(18, 32)
    Me.picRS232.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.picRS232.Name = "picRS232"
    Me.picRS232.Size = New System.Drawing.Size(586, 189)
    Me.picRS232.TabIndex = 36
    Me.picRS232.TabStop = False
    '
    'grpStep2
    '
    Me.grpStep2.Controls.Add(Me.lblSuffix)
    Me.grpStep2.Controls.Add(Me.cboSuffix)
    Me.grpStep2.Controls.Add(Me.GroupBox6)
    Me.grpStep2.Controls.Add(Me.GroupBox3)
    Me.grpStep2.Controls.Add(Me.lblBarcodeDecoding)
    Me.grpStep2.Controls.Add(Me.cboEncoding)
    Me.grpStep2.Controls.Add(Me.optAuto)
    Me.grpStep2.Controls.Add(Me.lblComPort)
    Me.grpStep2.Controls.Add(Me.chkWriteLogs)
    Me.grpStep2.Controls.Add(Me.cboCOM)
    Me.grpStep2.Controls.Add(Me.cmdUse)
    Me.grpStep2.Controls.Add(Me.chkAutoRun)
    Me.grpStep2.Controls.Add(Me.txtTemp)
    Me.grpStep2.Controls.Add(Me.optUser)
    Me.grpStep2.Controls.Add(Me.Label8)
    Me.grpStep2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.grpStep2.Location = New System.Drawing.Point(654, 68)
    Me.grpStep2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.grpStep2.Name = "grpStep2"
    Me.grpStep2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.grpStep2.Size = New System.Drawing.Size(404, 234)
    Me.grpStep2.TabIndex = 6
    Me.grpStep2.TabStop = False
    Me.grpStep2.Text = "第二步:选择扫描枪的端口及数据处理设置"
    '
    'lblSuffix
    '
    Me.lblSuffix.AutoSize = True
    Me.lblSuffix.Location = New System.Drawing.Point(8, 171)
    Me.lblSuffix.Name = "lblSuffix"
    Me.lblSuffix.Size = New System.Drawing.Size(43, 19)
    Me.lblSuffix.TabIndex = 24
    Me.lblSuffix.Text = "后缀:"
    '
    'cboSuffix
    '
    Me.cboSuffix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboSuffix.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.cboSuffix.FormattingEnabled = True
    Me.cboSuffix.Location = New System.Drawing.Point(126, 166)
    Me.cboSuffix.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cboSuffix.Name = "cboSuffix"
    Me.cboSuffix.Size = New System.Drawing.Size(128, 27)
    Me.cboSuffix.TabIndex = 12
    '
    'GroupBox6
    '
    Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox6.Location = New System.Drawing.Point(12, 150)
    Me.GroupBox6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.GroupBox6.Name = "GroupBox6"
    Me.GroupBox6.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.GroupBox6.Size = New System.Drawing.Size(379, 5)
    Me.GroupBox6.TabIndex = 22
    Me.GroupBox6.TabStop = False
    '
    'GroupBox3
    '
    Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox3.Location = New System.Drawing.Point(11, 96)
    Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.GroupBox3.Size = New System.Drawing.Size(379, 5)
    Me.GroupBox3.TabIndex = 21
    Me.GroupBox3.TabStop = False
    '
    'lblBarcodeDecoding
    '
    Me.lblBarcodeDecoding.AutoSize = True
    Me.lblBarcodeDecoding.Location = New System.Drawing.Point(6, 118)
    Me.lblBarcodeDecoding.Name = "lblBarcodeDecoding"
    Me.lblBarcodeDecoding.Size = New System.Drawing.Size(73, 19)
    Me.lblBarcodeDecoding.TabIndex = 20
    Me.lblBarcodeDecoding.Text = "条码编码:"
    '
    'cboEncoding
    '
    Me.cboEncoding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboEncoding.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.cboEncoding.FormattingEnabled = True
    Me.cboEncoding.Location = New System.Drawing.Point(126, 113)
    Me.cboEncoding.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cboEncoding.Name = "cboEncoding"
    Me.cboEncoding.Size = New System.Drawing.Size(128, 27)
    Me.cboEncoding.TabIndex = 11
    '
    'PictureBox5
    '
    Me.PictureBox5.Image = My.Resources.Resources.logo
    Me.PictureBox5.Location = New System.Drawing.Point(14, 340)
    Me.PictureBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.PictureBox5.Name = "PictureBox5"
    Me.PictureBox5.Size = New System.Drawing.Size(305, 48)
    Me.PictureBox5.TabIndex = 17
    Me.PictureBox5.TabStop = False
    '
    'grpDataSendMode
    '
    Me.grpDataSendMode.Controls.Add(Me.optCopyPast)
    Me.grpDataSendMode.Controls.Add(Me.optKey)
    Me.grpDataSendMode.Location = New System.Drawing.Point(654, 5)
    Me.grpDataSendMode.Name = "grpDataSendMode"
    Me.grpDataSendMode.Size = New System.Drawing.Size(404, 56)
    Me.grpDataSendMode.TabIndex = 4
    Me.grpDataSendMode.TabStop = False
    Me.grpDataSendMode.Text = "数据发送模式"
    '
    'optCopyPast
    '
    Me.optCopyPast.AutoSize = True
    Me.optCopyPast.Location = New System.Drawing.Point(149, 21)
    Me.optCopyPast.Name = "optCopyPast"
    Me.optCopyPast.Size = New System.Drawing.Size(111, 24)
    Me.optCopyPast.TabIndex = 1
    Me.optCopyPast.TabStop = True
    Me.optCopyPast.Text = "复制 && 粘贴"
    Me.optCopyPast.UseVisualStyleBackColor = True
    '
    'optKey
    '
    Me.optKey.AutoSize = True
    Me.optKey.Location = New System.Drawing.Point(8, 21)
    Me.optKey.Name = "optKey"
    Me.optKey.Size = New System.Drawing.Size(90, 24)
    Me.optKey.TabIndex = 0
    Me.optKey.TabStop = True
    Me.optKey.Text = "虚拟键盘"
    Me.optKey.UseVisualStyleBackColor = True
    '
    'PopupForm
    '
    Me.AcceptButton = Me.CancelFormButton
    Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(1076, 389)
    Me.Controls.Add(Me.grpDataSendMode)
    Me.Controls.Add(Me.grpStep2)
    Me.Controls.Add(Me.grpStep1)
    Me.Controls.Add(Me.grpCOMMode)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.PictureBox5)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.lblCOM)
    Me.Controls.Add(Me.CloseAppButton)
    Me.Controls.Add(Me.CancelFormButton)
    Me.Controls.Add(Me.lblBT)
    Me.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "PopupForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "设置向导"
    Me.grpCOMMode.ResumeLayout(False)
    Me.grpCOMMode.PerformLayout()
    Me.grpStep1.ResumeLayout(False)
    Me.grpStep1.PerformLayout()
    CType(Me.picBT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picCDC, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picRS232, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpStep2.ResumeLayout(False)
    Me.grpStep2.PerformLayout()
    CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpDataSendMode.ResumeLayout(False)
    Me.grpDataSendMode.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents CloseAppButton As System.Windows.Forms.Button
  Friend WithEvents CancelFormButton As System.Windows.Forms.Button
  Friend WithEvents picBT As PictureBox
  Friend WithEvents lblCOM As Label
  Friend WithEvents GroupBox1 As GroupBox
  Friend WithEvents Label6 As Label
  Friend WithEvents cboCOM As ComboBox
  Friend WithEvents lblComPort As Label
  Friend WithEvents cmdUse As Button
  Friend WithEvents chkAutoRun As CheckBox
  Friend WithEvents PictureBox5 As PictureBox
  Friend WithEvents txtTemp As TextBox
  Friend WithEvents Label8 As Label
  Friend WithEvents optAuto As RadioButton
  Friend WithEvents optUser As RadioButton
  Friend WithEvents lblBT As Label
  Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
  Friend WithEvents grpCOMMode As GroupBox
  Friend WithEvents optBT As RadioButton
  Friend WithEvents optCDC As RadioButton
  Friend WithEvents picCDC As PictureBox
  Friend WithEvents chkWriteLogs As CheckBox
  Friend WithEvents picRS232 As PictureBox
  Friend WithEvents grpStep1 As GroupBox
  Friend WithEvents optRS232 As RadioButton
  Friend WithEvents grpStep2 As GroupBox
  Friend WithEvents cboEncoding As ComboBox
  Friend WithEvents GroupBox6 As GroupBox
  Friend WithEvents GroupBox3 As GroupBox
  Friend WithEvents lblBarcodeDecoding As Label
  Friend WithEvents cboSuffix As ComboBox
  Friend WithEvents lblSuffix As Label
  Friend WithEvents LinkLabel_CDC As LinkLabel
  Friend WithEvents lblCDCDriver As Label
  Friend WithEvents cmdAddBT As Button
  Friend WithEvents LinkLabel_AddBT As LinkLabel
  Friend WithEvents grpDataSendMode As GroupBox
  Friend WithEvents optCopyPast As RadioButton
  Friend WithEvents optKey As RadioButton
End Class
