''' <summary>The jobs that need the reader: scan ports, connect, read a tag for registration, edit, User Data.</summary>
Public Class ReaderTests
    Inherits FormTest

    <Fact>
    Public Sub ScanPortListsTheReader()
        Form.ButtonScanPort.PerformClick()
        ' Closes the list in case the scan left it dropped down.
        Form.ComboBoxSerialPort.DroppedDown = False
        Assert.Contains(ReaderPort, Form.ComboBoxSerialPort.Items.Cast(Of String))
        Assert.Equal(0, Form.ComboBoxSerialPort.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ConnectThenDisconnect()
        Connect(Form)
        Assert.Equal("Disconnect", Form.ButtonConnect.Text)
        Assert.True(Form.SerialPort1.IsOpen)
        ' The status label may change a moment after connecting, so Pump waits for it for up to
        ' ten seconds before the check.
        Pump(Function() Form.LabelConectionStatus.Text = "Connection Status : Connected")
        Assert.Equal("Connection Status : Connected", Form.LabelConectionStatus.Text)

        ' A second click on the same button disconnects, which must close the port and stop
        ' TimerSerialIn.
        Form.ButtonConnect.PerformClick()
        Assert.Equal("Connect", Form.ButtonConnect.Text)
        Assert.Equal("Connection Status : Disconnect", Form.LabelConectionStatus.Text)
        Assert.False(Form.SerialPort1.IsOpen)
        Assert.False(Form.TimerSerialIn.Enabled)
    End Sub

    <Fact>
    Public Sub ConnectRefusesNoPortAndPortThatCannotOpen()
        ' With no port selected, connecting must raise exactly one failure box.
        Assert.StartsWith("Failed to Connect!", Assert.Single(Answer(Sub() Form.ButtonConnect.PerformClick())))
        ' A port name with no device behind it, so opening fails and the button must stay on
        ' Connect.
        Form.ComboBoxSerialPort.Items.Add("/dev/ttyUSB-missing")
        Form.ComboBoxSerialPort.SelectedIndex = 0
        Dim texts = Answer(Sub() Form.ButtonConnect.PerformClick())
        Assert.StartsWith("Failed to Connect!", Assert.Single(texts))
        Assert.Equal("Connect", Form.ButtonConnect.Text)
        Assert.False(Form.TimerSerialIn.Enabled)
    End Sub

    <Fact>
    Public Sub TagReadForRegistrationFillsId()
        Connect(Form)
        Form.ButtonRegistration.PerformClick()
        Form.ButtonScan.PerformClick()
        Assert.True(Form.PanelReadingTag.Visible)
        Tap("NEW01")
        Pump(Function() Form.LabelGetID.Text = "NEW01")
        Assert.Equal("NEW01", Form.LabelGetID.Text)
        ' Once the ID arrives, the reading panel hides and Scan is enabled again.
        Assert.False(Form.PanelReadingTag.Visible)
        Assert.True(Form.ButtonScan.Enabled)
    End Sub

    <Fact>
    Public Sub RegisteredTagLoadsRecordAndSaveUpdatesIt()
        AddPerson("TAG7", "Alice", "08:00 - 10:00", "Monday")
        Connect(Form)
        Form.ButtonRegistration.PerformClick()
        Form.ButtonScan.PerformClick()
        Tap("TAG7")
        ' A known tag comes with a notice box, so the wait for the filled name runs inside Answer,
        ' which confirms that box with OK and collects its text.
        Dim texts = Answer(Sub() Pump(Function() Form.TextBoxFullName.Text <> ""), DialogResult.OK)
        Assert.StartsWith("ID Registered!", Assert.Single(texts))
        Assert.Equal({"Alice", "Engineer", "08:00 - 10:00", "Monday", "R1"}, {Form.TextBoxFullName.Text, Form.TextBoxCompanyRole.Text, Form.ComboBoxScheduleTime.Text, Form.ComboBoxScheduleDay.Text, Form.TextBoxRoom.Text})

        ' Only the role changes; saving an ID that already exists is expected to update the row,
        ' not insert one.
        Form.TextBoxCompanyRole.Text = "Manager"
        Assert.Equal({"Data Updated Successfully"}, Answer(Sub() Form.ButtonSave.PerformClick()))
        ' LENGTH(image) shows the photo survived the update without decoding it.
        Dim row = Sql("SELECT company_role, schedule_day, LENGTH(image) AS photo FROM user_data_tbl WHERE id = 'TAG7'").Rows(0)
        Assert.Equal({"Manager", "Monday"}, {row("company_role"), row("schedule_day")})
        Assert.True(CLng(row("photo")) > 0)
    End Sub

    <Fact>
    Public Sub UserDataShowsTappedPersonAndRefusesUnknownId()
        AddPerson("TAG7", "Alice", "08:00 - 10:00", "Monday")
        Connect(Form)
        Form.ButtonUserData.PerformClick()
        Assert.True(Form.PanelUserData1.Visible)
        Tap("TAG7")
        Pump(Function() Form.LabelFullName.Text = "Alice")
        Assert.Equal({"ID : TAG7", "Alice", "Engineer", "08:00 - 10:00", "Monday", "R1"}, {Form.LabelID.Text, Form.LabelFullName.Text, Form.LabelCompanyRole.Text, Form.LabelScheduleTime.Text, Form.LabelScheduleDay.Text, Form.LabelRoom.Text})
        Assert.NotNull(Form.PictureBoxUserImage.Image)

        ' After Clear, a tap of eight underscores is expected to be ignored, leaving the labels as
        ' Clear set them and the port open.
        Form.ButtonClear.PerformClick()
        Tap("________")
        ' done never returns true, so this handles messages for the full three seconds, giving the
        ' ignored tap time to show any effect.
        Pump(Function() False, 3)
        Assert.Equal({"ID : ________", "Loading..."}, {Form.LabelID.Text, Form.LabelFullName.Text})
        Assert.True(Form.SerialPort1.IsOpen)
        Tap("NOPE")
        ' Waits until the unknown ID is shown and its box has been closed by Answer, leaving only
        ' the form open.
        Dim texts = Answer(Sub() Pump(Function() Form.LabelID.Text = "ID : NOPE" AndAlso Application.OpenForms.Count = 1))
        Assert.StartsWith("ID Not Found!", Assert.Single(texts))
        ' An unknown ID must not fill in any person's details.
        Assert.Equal("Loading...", Form.LabelFullName.Text)
    End Sub
End Class
