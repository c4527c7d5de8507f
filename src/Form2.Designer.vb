Partial Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label72 As Label
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents Label73 As Label
    Friend WithEvents Panel15 As Panel
    Friend WithEvents Panel19 As Panel
    Friend WithEvents Button16 As Button
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents Label74 As Label
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents Button17 As Button
    Friend WithEvents Panel20 As Panel
    Friend WithEvents ComboBoxScheduleDay As ComboBox
    Friend WithEvents ComboBoxScheduleTime As ComboBox
    Friend WithEvents PanelUserData As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel16 As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Button13 As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Panel17 As Panel
    Friend WithEvents Panel18 As Panel
    Friend WithEvents Button14 As Button
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents Button18 As Button
    Friend WithEvents Panel21 As Panel
    Friend WithEvents ButtonScanPort As Button
    Friend WithEvents PanelUserData1 As Panel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents LabelRoom As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents LabelScheduleDay As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents LabelScheduleTime As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents LabelCompanyRole As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents LabelFullName As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label55 As Label
    Friend WithEvents ButtonClear As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents LabelID As Label
    Friend WithEvents PictureBoxUserImage As PictureBox
    Friend WithEvents Panel22 As Panel
    Friend WithEvents Panel23 As Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonConnection = New System.Windows.Forms.Button()
        Me.ButtonUserData = New System.Windows.Forms.Button()
        Me.ButtonRegistration = New System.Windows.Forms.Button()
        Me.PictureBoxSelect = New System.Windows.Forms.PictureBox()
        Me.LabelDateTime = New System.Windows.Forms.Label()
        Me.PanelConnect = New System.Windows.Forms.Panel()
        Me.ComboBoxSerialPort = New System.Windows.Forms.ComboBox()
        Me.ButtonScanPort = New System.Windows.Forms.Button()
        Me.LabelBaudRate = New System.Windows.Forms.Label()
        Me.ComboBoxBaudRate = New System.Windows.Forms.ComboBox()
        Me.ButtonConnect = New System.Windows.Forms.Button()
        Me.PictureBoxStatusConnect = New System.Windows.Forms.PictureBox()
        Me.LabelConectionStatus = New System.Windows.Forms.Label()
        Me.PanelUserData1 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.PictureBoxUserImage = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LabelID = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.LabelFullName = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.LabelCompanyRole = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.LabelScheduleTime = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.LabelScheduleDay = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.LabelRoom = New System.Windows.Forms.Label()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.PanelRegisterandEditUserData = New System.Windows.Forms.Panel()
        Me.PanelReadingTag = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ButtonCloseReadingTag = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LabelGetID = New System.Windows.Forms.Label()
        Me.ButtonScan = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBoxFullName = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBoxCompanyRole = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ComboBoxScheduleTime = New System.Windows.Forms.ComboBox()
        Me.ComboBoxScheduleDay = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBoxRoom = New System.Windows.Forms.TextBox()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonClearInput = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.PictureBoxImageInput = New System.Windows.Forms.PictureBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PictureBoxImagePreview = New System.Windows.Forms.PictureBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBoxSearch = New System.Windows.Forms.TextBox()
        Me.CheckBoxByID = New System.Windows.Forms.CheckBox()
        Me.CheckBoxByName = New System.Windows.Forms.CheckBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TimerSerialIn = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTimeDate = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.SuspendLayout()
        '
        'ButtonConnection
        '
        Me.ButtonConnection.Location = New System.Drawing.Point(20, 60)
        Me.ButtonConnection.Name = "ButtonConnection"
        Me.ButtonConnection.Size = New System.Drawing.Size(150, 45)
        Me.ButtonConnection.Text = "Connection"
        '
        'ButtonUserData
        '
        Me.ButtonUserData.Location = New System.Drawing.Point(20, 115)
        Me.ButtonUserData.Name = "ButtonUserData"
        Me.ButtonUserData.Size = New System.Drawing.Size(150, 45)
        Me.ButtonUserData.Text = "User Data"
        '
        'ButtonRegistration
        '
        Me.ButtonRegistration.Location = New System.Drawing.Point(20, 170)
        Me.ButtonRegistration.Name = "ButtonRegistration"
        Me.ButtonRegistration.Size = New System.Drawing.Size(150, 45)
        Me.ButtonRegistration.Text = "Registration"
        '
        'PictureBoxSelect
        '
        Me.PictureBoxSelect.BackColor = System.Drawing.Color.DodgerBlue
        Me.PictureBoxSelect.Location = New System.Drawing.Point(6, 60)
        Me.PictureBoxSelect.Name = "PictureBoxSelect"
        Me.PictureBoxSelect.Size = New System.Drawing.Size(8, 45)
        '
        'LabelDateTime
        '
        Me.LabelDateTime.AutoSize = True
        Me.LabelDateTime.Location = New System.Drawing.Point(200, 15)
        Me.LabelDateTime.Name = "LabelDateTime"
        Me.LabelDateTime.Text = "Time:"
        '
        'PanelConnect
        '
        Me.PanelConnect.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboBoxSerialPort, Me.ButtonScanPort, Me.LabelBaudRate, Me.ComboBoxBaudRate, Me.ButtonConnect, Me.PictureBoxStatusConnect, Me.LabelConectionStatus})
        Me.PanelConnect.Location = New System.Drawing.Point(190, 45)
        Me.PanelConnect.Name = "PanelConnect"
        Me.PanelConnect.Size = New System.Drawing.Size(800, 545)
        '
        'ComboBoxSerialPort
        '
        Me.ComboBoxSerialPort.Location = New System.Drawing.Point(130, 40)
        Me.ComboBoxSerialPort.Name = "ComboBoxSerialPort"
        Me.ComboBoxSerialPort.Size = New System.Drawing.Size(200, 24)
        '
        'ButtonScanPort
        '
        Me.ButtonScanPort.Location = New System.Drawing.Point(350, 37)
        Me.ButtonScanPort.Name = "ButtonScanPort"
        Me.ButtonScanPort.Size = New System.Drawing.Size(120, 30)
        Me.ButtonScanPort.Text = "Scan Port"
        '
        'LabelBaudRate
        '
        Me.LabelBaudRate.AutoSize = True
        Me.LabelBaudRate.Location = New System.Drawing.Point(30, 93)
        Me.LabelBaudRate.Name = "LabelBaudRate"
        Me.LabelBaudRate.Text = "Baud Rate"
        '
        'ComboBoxBaudRate
        '
        Me.ComboBoxBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBaudRate.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.ComboBoxBaudRate.Location = New System.Drawing.Point(130, 90)
        Me.ComboBoxBaudRate.Name = "ComboBoxBaudRate"
        Me.ComboBoxBaudRate.Size = New System.Drawing.Size(200, 24)
        '
        'ButtonConnect
        '
        Me.ButtonConnect.Location = New System.Drawing.Point(350, 87)
        Me.ButtonConnect.Name = "ButtonConnect"
        Me.ButtonConnect.Size = New System.Drawing.Size(120, 30)
        Me.ButtonConnect.Text = "Connect"
        '
        'PictureBoxStatusConnect
        '
        Me.PictureBoxStatusConnect.Image = Global.sr2s_application_prototype.My.Resources.Resources.red_signal_removebg_preview
        Me.PictureBoxStatusConnect.Location = New System.Drawing.Point(130, 140)
        Me.PictureBoxStatusConnect.Name = "PictureBoxStatusConnect"
        Me.PictureBoxStatusConnect.Size = New System.Drawing.Size(32, 32)
        Me.PictureBoxStatusConnect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'LabelConectionStatus
        '
        Me.LabelConectionStatus.AutoSize = True
        Me.LabelConectionStatus.Location = New System.Drawing.Point(175, 148)
        Me.LabelConectionStatus.Name = "LabelConectionStatus"
        Me.LabelConectionStatus.Text = "Connection Status : Disconnect"
        '
        'PanelUserData1
        '
        Me.PanelUserData1.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox5, Me.GroupBox4, Me.ButtonClear})
        Me.PanelUserData1.Location = New System.Drawing.Point(190, 45)
        Me.PanelUserData1.Name = "PanelUserData1"
        Me.PanelUserData1.Size = New System.Drawing.Size(800, 545)
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PictureBoxUserImage)
        Me.GroupBox5.Location = New System.Drawing.Point(20, 20)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(260, 300)
        Me.GroupBox5.Text = "Photo"
        '
        'PictureBoxUserImage
        '
        Me.PictureBoxUserImage.Location = New System.Drawing.Point(10, 25)
        Me.PictureBoxUserImage.Name = "PictureBoxUserImage"
        Me.PictureBoxUserImage.Size = New System.Drawing.Size(240, 265)
        Me.PictureBoxUserImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelID, Me.Label54, Me.LabelFullName, Me.Label51, Me.LabelCompanyRole, Me.Label48, Me.LabelScheduleTime, Me.Label45, Me.LabelScheduleDay, Me.Label42, Me.LabelRoom})
        Me.GroupBox4.Location = New System.Drawing.Point(300, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(480, 300)
        Me.GroupBox4.Text = "User Data"
        '
        'LabelID
        '
        Me.LabelID.AutoSize = True
        Me.LabelID.Font = New System.Drawing.Font(Me.Font.FontFamily, 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelID.Location = New System.Drawing.Point(20, 30)
        Me.LabelID.Name = "LabelID"
        Me.LabelID.Text = "ID : ________"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(20, 80)
        Me.Label54.Name = "Label54"
        Me.Label54.Text = "Full Name"
        '
        'LabelFullName
        '
        Me.LabelFullName.AutoSize = True
        Me.LabelFullName.Location = New System.Drawing.Point(160, 80)
        Me.LabelFullName.Name = "LabelFullName"
        Me.LabelFullName.Text = "Loading..."
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(20, 120)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "Company Role"
        '
        'LabelCompanyRole
        '
        Me.LabelCompanyRole.AutoSize = True
        Me.LabelCompanyRole.Location = New System.Drawing.Point(160, 120)
        Me.LabelCompanyRole.Name = "LabelCompanyRole"
        Me.LabelCompanyRole.Text = "Loading..."
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(20, 160)
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "Schedule Time"
        '
        'LabelScheduleTime
        '
        Me.LabelScheduleTime.AutoSize = True
        Me.LabelScheduleTime.Location = New System.Drawing.Point(160, 160)
        Me.LabelScheduleTime.Name = "LabelScheduleTime"
        Me.LabelScheduleTime.Text = "Loading..."
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(20, 200)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Schedule Day"
        '
        'LabelScheduleDay
        '
        Me.LabelScheduleDay.AutoSize = True
        Me.LabelScheduleDay.Location = New System.Drawing.Point(160, 200)
        Me.LabelScheduleDay.Name = "LabelScheduleDay"
        Me.LabelScheduleDay.Text = "Loading..."
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(20, 240)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "Room"
        '
        'LabelRoom
        '
        Me.LabelRoom.AutoSize = True
        Me.LabelRoom.Location = New System.Drawing.Point(160, 240)
        Me.LabelRoom.Name = "LabelRoom"
        Me.LabelRoom.Text = "Loading..."
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(300, 335)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(120, 30)
        Me.ButtonClear.Text = "Clear"
        '
        'PanelRegisterandEditUserData
        '
        Me.PanelRegisterandEditUserData.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelReadingTag, Me.GroupBox8, Me.Label29, Me.TextBoxFullName, Me.Label28, Me.TextBoxCompanyRole, Me.Label24, Me.ComboBoxScheduleTime, Me.ComboBoxScheduleDay, Me.Label23, Me.TextBoxRoom, Me.ButtonSave, Me.ButtonClearInput, Me.GroupBox7, Me.GroupBox6, Me.Label25, Me.TextBoxSearch, Me.CheckBoxByID, Me.CheckBoxByName, Me.DataGridView2})
        Me.PanelRegisterandEditUserData.Location = New System.Drawing.Point(190, 45)
        Me.PanelRegisterandEditUserData.Name = "PanelRegisterandEditUserData"
        Me.PanelRegisterandEditUserData.Size = New System.Drawing.Size(800, 545)
        '
        'PanelReadingTag
        '
        Me.PanelReadingTag.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelReadingTag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelReadingTag.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label22, Me.ButtonCloseReadingTag})
        Me.PanelReadingTag.Location = New System.Drawing.Point(10, 10)
        Me.PanelReadingTag.Name = "PanelReadingTag"
        Me.PanelReadingTag.Size = New System.Drawing.Size(390, 240)
        Me.PanelReadingTag.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(60, 90)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Reading tag... Tap the RFID tag on the reader."
        '
        'ButtonCloseReadingTag
        '
        Me.ButtonCloseReadingTag.Location = New System.Drawing.Point(135, 150)
        Me.ButtonCloseReadingTag.Name = "ButtonCloseReadingTag"
        Me.ButtonCloseReadingTag.Size = New System.Drawing.Size(120, 30)
        Me.ButtonCloseReadingTag.Text = "Close"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label26, Me.LabelGetID, Me.ButtonScan})
        Me.GroupBox8.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(390, 60)
        Me.GroupBox8.Text = "RFID Tag"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 28)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "ID :"
        '
        'LabelGetID
        '
        Me.LabelGetID.Location = New System.Drawing.Point(50, 24)
        Me.LabelGetID.Name = "LabelGetID"
        Me.LabelGetID.Size = New System.Drawing.Size(210, 24)
        Me.LabelGetID.Text = "________"
        '
        'ButtonScan
        '
        Me.ButtonScan.Location = New System.Drawing.Point(275, 20)
        Me.ButtonScan.Name = "ButtonScan"
        Me.ButtonScan.Size = New System.Drawing.Size(100, 30)
        Me.ButtonScan.Text = "Scan"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 88)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Full Name"
        '
        'TextBoxFullName
        '
        Me.TextBoxFullName.Location = New System.Drawing.Point(130, 85)
        Me.TextBoxFullName.Name = "TextBoxFullName"
        Me.TextBoxFullName.Size = New System.Drawing.Size(270, 24)
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 123)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Company Role"
        '
        'TextBoxCompanyRole
        '
        Me.TextBoxCompanyRole.Location = New System.Drawing.Point(130, 120)
        Me.TextBoxCompanyRole.Name = "TextBoxCompanyRole"
        Me.TextBoxCompanyRole.Size = New System.Drawing.Size(270, 24)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 158)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Schedule"
        '
        'ComboBoxScheduleTime
        '
        Me.ComboBoxScheduleTime.Items.AddRange(New Object() {"08:00 - 10:00", "10:00 - 12:00", "13:00 - 15:00", "15:00 - 17:00"})
        Me.ComboBoxScheduleTime.Location = New System.Drawing.Point(130, 155)
        Me.ComboBoxScheduleTime.Name = "ComboBoxScheduleTime"
        Me.ComboBoxScheduleTime.Size = New System.Drawing.Size(130, 24)
        '
        'ComboBoxScheduleDay
        '
        Me.ComboBoxScheduleDay.Items.AddRange(New Object() {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"})
        Me.ComboBoxScheduleDay.Location = New System.Drawing.Point(270, 155)
        Me.ComboBoxScheduleDay.Name = "ComboBoxScheduleDay"
        Me.ComboBoxScheduleDay.Size = New System.Drawing.Size(130, 24)
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 193)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Room"
        '
        'TextBoxRoom
        '
        Me.TextBoxRoom.Location = New System.Drawing.Point(130, 190)
        Me.TextBoxRoom.Name = "TextBoxRoom"
        Me.TextBoxRoom.Size = New System.Drawing.Size(270, 24)
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(130, 225)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(125, 30)
        Me.ButtonSave.Text = "Save"
        '
        'ButtonClearInput
        '
        Me.ButtonClearInput.Location = New System.Drawing.Point(275, 225)
        Me.ButtonClearInput.Name = "ButtonClearInput"
        Me.ButtonClearInput.Size = New System.Drawing.Size(125, 30)
        Me.ButtonClearInput.Text = "Clear"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.PictureBoxImageInput)
        Me.GroupBox7.Location = New System.Drawing.Point(415, 10)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(180, 245)
        Me.GroupBox7.Text = "Photo"
        '
        'PictureBoxImageInput
        '
        Me.PictureBoxImageInput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxImageInput.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxImageInput.Image = Global.sr2s_application_prototype.My.Resources.Resources.Click_to_browse
        Me.PictureBoxImageInput.Location = New System.Drawing.Point(10, 22)
        Me.PictureBoxImageInput.Name = "PictureBoxImageInput"
        Me.PictureBoxImageInput.Size = New System.Drawing.Size(160, 213)
        Me.PictureBoxImageInput.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PictureBoxImagePreview)
        Me.GroupBox6.Location = New System.Drawing.Point(605, 10)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(185, 245)
        Me.GroupBox6.Text = "Preview"
        '
        'PictureBoxImagePreview
        '
        Me.PictureBoxImagePreview.Location = New System.Drawing.Point(10, 22)
        Me.PictureBoxImagePreview.Name = "PictureBoxImagePreview"
        Me.PictureBoxImagePreview.Size = New System.Drawing.Size(165, 213)
        Me.PictureBoxImagePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 273)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Search"
        '
        'TextBoxSearch
        '
        Me.TextBoxSearch.Location = New System.Drawing.Point(80, 270)
        Me.TextBoxSearch.Name = "TextBoxSearch"
        Me.TextBoxSearch.Size = New System.Drawing.Size(250, 24)
        '
        'CheckBoxByID
        '
        Me.CheckBoxByID.AutoSize = True
        Me.CheckBoxByID.Checked = True
        Me.CheckBoxByID.Location = New System.Drawing.Point(345, 271)
        Me.CheckBoxByID.Name = "CheckBoxByID"
        Me.CheckBoxByID.Text = "By ID"
        '
        'CheckBoxByName
        '
        Me.CheckBoxByName.AutoSize = True
        Me.CheckBoxByName.Location = New System.Drawing.Point(430, 271)
        Me.CheckBoxByName.Name = "CheckBoxByName"
        Me.CheckBoxByName.Text = "By Name"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView2.Location = New System.Drawing.Point(10, 305)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(780, 230)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem, Me.SelectAllToolStripMenuItem, Me.ClearToolStripMenuItem, Me.ToolStripSeparator1, Me.RefreshToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Text = "Delete"
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Text = "Clear"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TimerSerialIn
        '
        Me.TimerSerialIn.Interval = 1000
        '
        'TimerTimeDate
        '
        Me.TimerTimeDate.Enabled = True
        Me.TimerTimeDate.Interval = 1000
        '
        'Form2
        '
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PictureBoxSelect, Me.ButtonConnection, Me.ButtonUserData, Me.ButtonRegistration, Me.LabelDateTime, Me.PanelConnect, Me.PanelUserData1, Me.PanelRegisterandEditUserData})
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SR2S Application Prototype"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
