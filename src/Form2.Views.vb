' Form2 is a registration screen that connects to an RFID reader over a serial port, stores user
' records with a photo in a MySQL table, and lists, searches and previews those records in a grid.
' The side buttons switch which of three panels is shown. The User Data panel and tag scanning are
' allowed only while TimerSerialIn runs, and ButtonConnect starts that timer after opening
' SerialPort1. One shared MySqlConnection is opened and closed inside each database method, so
' every path must close it before the next method opens it; ButtonSave relies on this when it
' calls ScheduleExists, then opens the connection itself, then calls ShowData. Form-level flags
' such as LoadImages and StatusInput choose branches inside shared methods instead of being passed
' as arguments.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Imaging
Imports System.IO.Ports

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single connection shared by every database method here. Each method opens it on entry and
    ''' closes it before leaving, because opening a connection that is already open throws and would
    ''' be reported as a server failure.
    ''' </summary>
    Dim Connection As New MySqlConnection("server=localhost; username=root; password=; database=sr2s_db")
    Dim MySQLCMD As New MySqlCommand
    Dim MySQLDA As New MySqlDataAdapter
    ''' <summary>
    ''' Holds the last filled result. ShowData and ShowDataUser set it to Nothing after success,
    ''' while the grid keeps its own reference to the table it is bound to.
    ''' </summary>
    Dim DT As New DataTable
    Dim user_data_tbl As String = ""
    ''' <summary>
    ''' When True, ShowData loads one image for SelectedID instead of reloading the grid.
    ''' DataGridView2_CellMouseDown sets it only around that call.
    ''' </summary>
    Dim LoadImages As Boolean = False
    ''' <summary>
    ''' ButtonSave inserts a new row while this is "Save" and updates the row for LabelGetID for any
    ''' other value. The update path sets it back to "Save".
    ''' </summary>
    Dim StatusInput As String = "Save"
    ''' <summary>
    ''' Set True by ButtonScan_Click when a tag scan is requested.
    ''' </summary>
    Dim GetID As Boolean = False
    ''' <summary>
    ''' True after the User Data panel was opened, False after the Registration panel was opened.
    ''' </summary>
    Dim ViewUserData As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ButtonConnection_Click(sender As Object, e As EventArgs) Handles ButtonConnection.Click
        'Panel Control
        PictureBoxSelect.Top = ButtonConnection.Top
        ' The marker above moves beside the clicked button, and these three lines keep exactly one
        ' panel visible.
        PanelRegisterandEditUserData.Visible = False
        PanelUserData1.Visible = False
        PanelConnect.Visible = True
    End Sub

    Private Sub ButtonUserData_Click(sender As Object, e As EventArgs) Handles ButtonUserData.Click
        ' User Data opens only while TimerSerialIn runs; see ButtonConnect_Click for when it
        ' starts.
        If TimerSerialIn.Enabled = True Then
            ' Clearing StrSerialIn drops whatever it held before this panel opened.
            StrSerialIn = ""
            ViewUserData = True
            'Panel
            PictureBoxSelect.Top = ButtonUserData.Top
            PanelRegisterandEditUserData.Visible = False
            PanelUserData1.Visible = True
            PanelConnect.Visible = False
        Else
            MsgBox("Failed to open User Data!" + vbCr + "Click the Connection menu then click the Connect button.", MsgBoxStyle.Information, "Information")
        End If
    End Sub

    ''' <summary>
    ''' Registration needs no reader connection, and it reloads the grid through ShowData each time
    ''' the panel opens.
    ''' </summary>
    Private Sub ButtonRegistration_Click(sender As Object, e As EventArgs) Handles ButtonRegistration.Click
        PictureBoxSelect.Top = ButtonRegistration.Top
        StrSerialIn = ""
        ViewUserData = False
        'Panel
        PanelRegisterandEditUserData.Visible = True
        PanelUserData1.Visible = False
        PanelConnect.Visible = False
        ShowData()
    End Sub

    ''' <summary>
    ''' Draws a 2-pixel light gray border around PanelUserData's client area onto the sender's
    ''' graphics.
    ''' </summary>
    Private Sub PanelConnection_Paint(sender As Object, e As PaintEventArgs)
        e.Graphics.DrawRectangle(New Pen(Color.LightGray, 2), PanelUserData.ClientRectangle)
    End Sub

    ''' <summary>
    ''' Invalidating PanelUserData1 makes it repaint after a resize instead of keeping the old
    ''' drawing.
    ''' </summary>
    Private Sub PanelConnection_Resize(sender As Object, e As EventArgs)
        PanelUserData1.Invalidate()
    End Sub

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Panel
        PanelRegisterandEditUserData.Visible = False
        ' Startup shows only the Connect panel. It also preselects the fourth baud rate entry
        ' (index 3), which ButtonConnect_Click later converts with CInt.
        PanelUserData1.Visible = False
        PanelConnect.Visible = True
        'ComboBox
        ComboBoxBaudRate.SelectedIndex = 3
    End Sub

    ''' <summary>
    ''' Opens the shared connection, fills a fresh DataTable and closes the connection again. If
    ''' opening fails, it returns before touching the grid or the preview. Any error inside the
    ''' query closes the connection and returns early, so DT is not set to Nothing on that path.
    ''' </summary>
    Private Sub ShowData()
        Try
            Connection.Open()
        Catch myerror As Exception
            MessageBox.Show("Connection Failed!" + vbCrLf + "Please check that the server is ready!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Try
            ' The same method serves two jobs: with the flag False it reloads the whole grid, with
            ' it True it loads one image into the preview for SelectedID.
            If LoadImages = False Then
                MySQLCMD.CommandType = CommandType.Text
                MySQLCMD.CommandText = "SELECT id, full_name, company_role, schedule_time, schedule_day, room FROM `user_data_tbl` ORDER by full_name"
                ' The adapter is built from the SQL text alone, so any @id parameter left on
                ' MySQLCMD by the image branch has no effect here.
                MySQLDA = New MySqlDataAdapter(MySQLCMD.CommandText, Connection)
                DT = New DataTable
                ' Fill returns the number of rows it added, and that number is kept in RowCount.
                RowCount = MySQLDA.Fill(DT)
                If RowCount > 0 Then
                    ' Clearing DataSource first makes the grid drop its old columns before binding
                    ' to the new table.
                    DataGridView2.DataSource = Nothing
                    DataGridView2.DataSource = DT
                    ' Index 2 is company_role, the third column in the SELECT list, and it gets
                    ' the "c" format string.
                    DataGridView2.Columns(2).DefaultCellStyle.Format = "c"
                    DataGridView2.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView2.ClearSelection()
                Else
                    ' An empty table still carries the column schema, so the grid shows its
                    ' headers with no rows.
                    DataGridView2.DataSource = DT
                End If
            Else
                MySQLCMD.CommandType = CommandType.Text
                ' LIKE without wildcards matches the id exactly, except that a % or _ inside
                ' SelectedID would act as a pattern.
                MySQLCMD.CommandText = "SELECT image FROM user_data_tbl WHERE id LIKE @id"
                MySQLCMD.Connection = Connection
                MySQLCMD.Parameters.Clear()
                MySQLCMD.Parameters.AddWithValue("@id", SelectedID)
                MySQLDA = New MySqlDataAdapter(MySQLCMD)
                DT = New DataTable
                RowCount = MySQLDA.Fill(DT)
                If RowCount > 0 Then
                    ' Only the first matching row is used, and its image column is read as a byte
                    ' array.
                    Dim bytes As Byte() = DT.Rows(0)("image")
                    Dim stream As MemoryStream = New MemoryStream(bytes)
                    ' Copying into a new Bitmap detaches the picture from the stream, so closing
                    ' the stream next does not break the preview.
                    PictureBoxImagePreview.Image = New Bitmap(Image.FromStream(stream))
                    PictureBoxImagePreview.SizeMode = PictureBoxSizeMode.Zoom
                    stream.Close()
                End If
            End If
        Catch ex As Exception
            MsgBox("Failed to load Database!" & vbCr & ex.Message, MsgBoxStyle.Critical, "Error Message")
            Connection.Close()
            Return
        End Try
        DT = Nothing
        Connection.Close()
    End Sub

    ''' <summary>
    ''' Looks up the id shown in LabelID and fills the detail labels and the photo from the matching
    ''' row, using the same open, fill and close pattern as ShowData.
    ''' </summary>
    Private Sub ShowDataUser()
        Try
            Connection.Open()
        Catch myerror As Exception
            MessageBox.Show("Connection Failed!" + vbCrLf + "Please check that the server is ready", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Try
            MySQLCMD.CommandType = CommandType.Text
            MySQLCMD.CommandText = "SELECT * FROM user_data_tbl WHERE id LIKE @id"
            MySQLCMD.Connection = Connection
            MySQLCMD.Parameters.Clear()
            ' Substring(5) strips the five-character "ID : " prefix, so "ID : 42" queries "42". A
            ' label shorter than five characters makes Substring throw, and the catch reports it.
            MySQLCMD.Parameters.AddWithValue("@id", LabelID.Text.Substring(5, LabelID.Text.Length - 5))
            MySQLDA = New MySqlDataAdapter(MySQLCMD)
            DT = New DataTable
            RowCount = MySQLDA.Fill(DT)
            If RowCount > 0 Then
                'BLOB Image
                Dim bytes As Byte() = DT.Rows(0)("image")
                Dim stream As MemoryStream = New MemoryStream(bytes)
                PictureBoxUserImage.Image = New Bitmap(Image.FromStream(stream))
                stream.Close()
                ' LabelID is rewritten with the prefix and the id as stored, which keeps the
                ' format that the next lookup strips.
                LabelID.Text = "ID : " & DT.Rows(0)("id")
                LabelFullName.Text = DT.Rows(0)("full_name")
                LabelCompanyRole.Text = DT.Rows(0)("company_role")
                LabelScheduleTime.Text = DT.Rows(0)("schedule_time")
                LabelScheduleDay.Text = DT.Rows(0)("schedule_day")
                LabelRoom.Text = DT.Rows(0)("room")
            Else
                MsgBox("ID Not Found!" + vbCr + "Please Register Your ID.", MsgBoxStyle.Information, "Information Message")
            End If
        Catch ex As Exception
            MsgBox("Failed to load Database!" & vbCr & ex.Message, MsgBoxStyle.Critical, "Error Message")
            Connection.Close()
            Return
        End Try
        DT = Nothing
        Connection.Close()
    End Sub

    ''' <summary>
    ''' Resets every registration input and puts the click-to-browse prompt back in the image box.
    ''' IMG_FileNameInput is cleared by ButtonSave, not here.
    ''' </summary>
    Private Sub ClearInputUpdateData()
        TextBoxFullName.Text = ""
        ' Placeholder shown in place of an id; the save refuses it and otherwise sends this label's
        ' text as the id.
        LabelGetID.Text = "________"
        TextBoxCompanyRole.Text = ""
        ComboBoxScheduleTime.Text = ""
        ComboBoxScheduleDay.Text = ""
        TextBoxRoom.Text = ""
        PictureBoxImageInput.Image = My.Resources.Click_to_browse
    End Sub

    Private Sub ButtonScanPort_Click(sender As Object, e As EventArgs) Handles ButtonScanPort.Click
        ' GetPortNames returns the serial ports present at this moment, and the list is rebuilt
        ' from scratch on every scan.
        Dim scan As Array
        ComboBoxSerialPort.Items.Clear()
        scan = System.IO.Ports.SerialPort.GetPortNames
        ComboBoxSerialPort.Items.AddRange(scan)

        Try
            ' The first port is selected; with no ports, index 0 throws and the catch reports it.
            ComboBoxSerialPort.SelectedIndex = 0
        Catch myerror As Exception
            MsgBox("COM Port Not Detected", MsgBoxStyle.Critical, "Error Message")
            ComboBoxSerialPort.Text = ""
            ComboBoxSerialPort.Items.Clear()
            Return
        End Try
        ' Opening the drop-down lets the user pick among the detected ports right away.
        ComboBoxSerialPort.DroppedDown = True
    End Sub

    Private Sub ButtonConnect_Click(sender As Object, e As EventArgs) Handles ButtonConnect.Click
        ' The button caption doubles as connection state: "Connect" opens SerialPort1 with the
        ' chosen baud rate and port, and "Disconnect" closes it.
        If ButtonConnect.Text = "Connect" Then
            ' SelectedItem is the baud rate entry from the list, converted to an integer.
            SerialPort1.BaudRate = CInt(ComboBoxBaudRate.SelectedItem)
            Try
                ' The port name comes from the list filled by ButtonScanPort; with no port chosen
                ' the assignment throws and the catch reports it.
                SerialPort1.PortName = ComboBoxSerialPort.SelectedItem
                SerialPort1.Open()
                ' The timer starts only after Open succeeds, so TimerSerialIn.Enabled serves as
                ' the connection flag checked by ButtonUserData_Click and ButtonScan_Click.
                TimerSerialIn.Start()
                ButtonConnect.Text = "Disconnect"
                PictureBoxStatusConnect.Image = My.Resources.green_signal_removebg_preview
            Catch myerror As Exception
                MsgBox("Failed to Connect!" + vbCr + "RFID is Not Detected.", MsgBoxStyle.Critical, "Error Message")
                PictureBoxStatusConnect.Image = My.Resources.red_signal_removebg_preview
                Return
            End Try
        ElseIf ButtonConnect.Text = "Disconnect" Then
            PictureBoxStatusConnect.Image = My.Resources.red_signal_removebg_preview
            ButtonConnect.Text = "Connect"
            LabelConectionStatus.Text = "Connection Status : Disconnect"
            ' Stopping the timer makes the User Data and Scan buttons refuse again, and it happens
            ' before the port is closed.
            TimerSerialIn.Stop()
            SerialPort1.Close()
        End If
    End Sub

    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        ' Puts the detail view back to its placeholder text, keeping the "ID : " prefix on the id
        ' label.
        LabelID.Text = "ID : ________"
        LabelFullName.Text = "Loading..."
        LabelCompanyRole.Text = "Loading..."
        LabelScheduleTime.Text = "Loading..."
        LabelScheduleDay.Text = "Loading..."
        LabelRoom.Text = "Loading..."
        PictureBoxUserImage.Image = Nothing
    End Sub

    ' Function to check if a schedule already exists for a record other than the given id
    Private Function ScheduleExists(time As String, day As String, id As String) As Boolean
        ' Excluding the given id lets an update keep its own slot. If id 42 already holds that
        ' time and day, saving 42 again finds no row; if any other id holds them, the function
        ' returns True.
        Dim query As String = "SELECT * FROM user_data_tbl WHERE schedule_time = @schedule_time AND schedule_day = @schedule_day AND id <> @id"

        Try
            ' The connection is opened here and closed in Finally, so it is closed again before
            ' ButtonSave opens it for the write.
            Connection.Open()
            Using cmd As New MySqlCommand(query, Connection)
                cmd.Parameters.AddWithValue("@schedule_time", time)
                cmd.Parameters.AddWithValue("@schedule_day", day)
                cmd.Parameters.AddWithValue("@id", id)
                Dim reader As MySqlDataReader = cmd.ExecuteReader()
                ' If the reader has rows, the schedule exists
                If reader.Read() Then
                    ' Assigning to the function name sets the return value. When no row is found
                    ' it keeps its default, False.
                    ScheduleExists = True
                End If
                reader.Close()
            End Using
        Catch ex As Exception
            ' On a query error the message is shown and the function returns False, so the save
            ' goes on as if the slot were free.
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Connection.Close()
        End Try

        Return ScheduleExists
    End Function

    ''' <summary>
    ''' Validates the form, then inserts or updates the row keyed by LabelGetID depending on
    ''' StatusInput, and finally reloads the grid.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        ' MS receives the JPEG encoding of the displayed picture. IMG_Data is filled only when an
        ' image was chosen.
        Dim MS As New MemoryStream()
        Dim IMG_Data() As Byte
        ' The schedule is checked from the combo boxes' Text, the same values that are saved below.
        Dim selectedTime As String = ComboBoxScheduleTime.Text
        Dim selectedDay As String = ComboBoxScheduleDay.Text
        ' Check if the selected schedule already belongs to another record
        If ScheduleExists(selectedTime, selectedDay, LabelGetID.Text) = True Then
            MessageBox.Show("This schedule is already taken. Please select another one.", "Schedule Conflict", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' The checks run in this order: schedule conflict, full name, company role, room,
            ' scanned id. The first one that fails shows its message, and nothing is written.
            If TextBoxFullName.Text = "" Then
                MessageBox.Show("Full Name cannot be empty!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If TextBoxCompanyRole.Text = "" Then
                    MessageBox.Show("Company Role cannot be empty!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If TextBoxRoom.Text = "" Then
                        MessageBox.Show("Room cannot be empty!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf LabelGetID.Text = "________" Then
                        MessageBox.Show("The ID has not been scanned!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If StatusInput = "Save" Then
                            ' IMG_FileNameInput is set by choosing a file in the image box, so a
                            ' new record needs a chosen photo.
                            If IMG_FileNameInput <> "" Then
                                ' The displayed image is re-encoded as JPEG rather than sending
                                ' the chosen file's bytes.
                                PictureBoxImageInput.Image.Save(MS, Drawing.Imaging.ImageFormat.Jpeg)
                                IMG_Data = MS.ToArray()
                            Else
                                MessageBox.Show("The image has not been selected!", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            End If
                            Try
                                Connection.Open()
                            Catch myerror As Exception
                                MessageBox.Show("Connection failed!" + vbCrLf + "Please check that the server is ready", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            End Try

                            Try
                                MySQLCMD = New MySqlCommand
                                With MySQLCMD
                                    .CommandText = "INSERT INTO user_data_tbl (id, full_name, company_role, schedule_time, schedule_day, room, image) VALUES (@id, @full_name, @company_role, @schedule_time, @schedule_day, @room, @image)"
                                    .Connection = Connection
                                    ' The id is taken from LabelGetID; its underscore placeholder,
                                    ' set by ClearInputUpdateData, is refused above.
                                    .Parameters.AddWithValue("@id", LabelGetID.Text)
                                    .Parameters.AddWithValue("@full_name", TextBoxFullName.Text)
                                    .Parameters.AddWithValue("@company_role", TextBoxCompanyRole.Text)
                                    .Parameters.AddWithValue("@schedule_time", ComboBoxScheduleTime.Text)
                                    .Parameters.AddWithValue("@schedule_day", ComboBoxScheduleDay.Text)
                                    .Parameters.AddWithValue("@room", TextBoxRoom.Text)
                                    .Parameters.AddWithValue("@image", IMG_Data)
                                    .ExecuteNonQuery()
                                End With
                                MsgBox("Data Saved Successfully", MsgBoxStyle.Information, "Information")
                                ' Clearing the file name means a later save needs a new image
                                ' choice before it sends an image.
                                IMG_FileNameInput = ""
                                ClearInputUpdateData()
                            Catch ex As Exception
                                MsgBox("Data Failed to Save!" & vbCr & ex.Message, MsgBoxStyle.Critical, "Error Message")
                                Connection.Close()
                                Return
                            End Try
                            Connection.Close()
                        Else
                            ' On update, a chosen image replaces the stored one. Without one, the
                            ' second UPDATE leaves the image column as it is.
                            If IMG_FileNameInput <> "" Then
                                PictureBoxImageInput.Image.Save(MS, Drawing.Imaging.ImageFormat.Jpeg)
                                IMG_Data = MS.ToArray()
                                Try
                                    Connection.Open()
                                Catch myerror As Exception
                                    MessageBox.Show("Connection failed!" + vbCrLf + "Please check that the server is ready", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Return
                                End Try
                                Try
                                    MySQLCMD = New MySqlCommand
                                    With MySQLCMD
                                        ' The id is both set and matched with the same value, so
                                        ' the key stays the same and only the other columns
                                        ' change.
                                        .CommandText = "UPDATE user_data_tbl SET id=@id, full_name=@full_name, company_role=@company_role, schedule_time=@schedule_time, schedule_day=@schedule_day, room=@room, image=@image WHERE id=@id "
                                        .Connection = Connection
                                        .Parameters.AddWithValue("@id", LabelGetID.Text)
                                        .Parameters.AddWithValue("@full_name", TextBoxFullName.Text)
                                        .Parameters.AddWithValue("@company_role", TextBoxCompanyRole.Text)
                                        .Parameters.AddWithValue("@schedule_time", ComboBoxScheduleTime.Text)
                                        .Parameters.AddWithValue("@schedule_day", ComboBoxScheduleDay.Text)
                                        .Parameters.AddWithValue("@room", TextBoxRoom.Text)
                                        .Parameters.AddWithValue("@image", IMG_Data)
                                        .ExecuteNonQuery()
                                    End With
                                    MsgBox("Data Updated Successfully", MsgBoxStyle.Information, "Information")
                                    IMG_FileNameInput = ""
                                    ' The caption goes back to "Save", and StatusInput is reset
                                    ' below.
                                    ButtonSave.Text = "Save"
                                    ClearInputUpdateData()
                                Catch ex As Exception
                                    MsgBox("Data Failed to Update!" & vbCr & ex.Message, MsgBoxStyle.Critical, "Error Message")
                                    Connection.Close()
                                    Return
                                End Try
                                Connection.Close()
                            Else
                                Try
                                    Connection.Open()
                                Catch myerror As Exception
                                    MessageBox.Show("Connection failed!" + vbCrLf + "Please check that the server is ready", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Return
                                End Try
                                Try
                                    MySQLCMD = New MySqlCommand
                                    With MySQLCMD
                                        .CommandText = "UPDATE user_data_tbl SET id=@id, full_name=@full_name, company_role=@company_role, schedule_time=@schedule_time, schedule_day=@schedule_day, room=@room WHERE id=@id "
                                        .Connection = Connection
                                        .Parameters.AddWithValue("@id", LabelGetID.Text)
                                        .Parameters.AddWithValue("@full_name", TextBoxFullName.Text)
                                        .Parameters.AddWithValue("@company_role", TextBoxCompanyRole.Text)
                                        .Parameters.AddWithValue("@schedule_time", ComboBoxScheduleTime.Text)
                                        .Parameters.AddWithValue("@schedule_day", ComboBoxScheduleDay.Text)
                                        .Parameters.AddWithValue("@room", TextBoxRoom.Text)
                                        .ExecuteNonQuery()
                                    End With
                                    MsgBox("Data Updated Successfully", MsgBoxStyle.Information, "Information")
                                    ButtonSave.Text = "Save"
                                    ClearInputUpdateData()
                                Catch ex As Exception
                                    MsgBox("Data Failed to Update!" & vbCr & ex.Message, MsgBoxStyle.Critical, "Error Message")
                                    Connection.Close()
                                    Return
                                End Try
                                Connection.Close()
                            End If
                            ' Reached only after a successful update, since each failure returns
                            ' earlier. The next save inserts again.
                            StatusInput = "Save"
                        End If
                        ' ShowData runs with LoadImages False, so it reloads the grid to show the
                        ' written row. Every path above closed the connection, so ShowData can
                        ' open it.
                        PictureBoxImagePreview.Image = Nothing
                        ShowData()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scanning needs the reader connection. It shows the reading panel, sets GetID and disables
    ''' the button, so no second scan can be started from here.
    ''' </summary>
    Private Sub ButtonScan_Click(sender As Object, e As EventArgs) Handles ButtonScan.Click
        If TimerSerialIn.Enabled = True Then
            PanelReadingTag.Visible = True
            GetID = True
            ButtonScan.Enabled = False
        Else
            MsgBox("Failed to open User Data!" + vbCr + "Click the Connection menu then click the Connect button.", MsgBoxStyle.Critical, "Error Message")
        End If
    End Sub

    Private Sub PictureBoxImageInput_Click(sender As Object, e As EventArgs) Handles PictureBoxImageInput.Click
        ' FileName is cleared so the dialog opens without the previous choice, and only .jpeg and
        ' .jpg files are offered.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "JPEG (*.jpeg;*.jpg)|*.jpeg;*.jpg"
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The path is kept in IMG_FileNameInput, which ButtonSave treats as the sign that a
            ' photo was chosen. The box then loads the picture from that path.
            IMG_FileNameInput = OpenFileDialog1.FileName
            PictureBoxImageInput.ImageLocation = IMG_FileNameInput
        End If
    End Sub

    ''' <summary>
    ''' The two checkboxes act as one switch: checking one unchecks the other, and unchecking one
    ''' checks the other. CheckedChanged fires only when a value changes, so the echo from the other
    ''' handler stops after one round.
    ''' </summary>
    Private Sub CheckBoxByName_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxByName.CheckedChanged
        If CheckBoxByName.Checked = True Then
            CheckBoxByID.Checked = False
        End If
        If CheckBoxByName.Checked = False Then
            CheckBoxByID.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CheckBoxByName_CheckedChanged, so after either box changes exactly one of them
    ''' stays checked.
    ''' </summary>
    Private Sub CheckBoxByID_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxByID.CheckedChanged
        If CheckBoxByID.Checked = True Then
            CheckBoxByName.Checked = False
        End If
        If CheckBoxByID.Checked = False Then
            CheckBoxByName.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the search query on every text change and refills the grid straight from the
    ''' database.
    ''' </summary>
    Private Sub TextBoxSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSearch.TextChanged
        If CheckBoxByID.Checked = True Then
            ' In VB, comparing a String to Nothing is also True for an empty string, so a cleared
            ' box lists every row sorted by name.
            If TextBoxSearch.Text = Nothing Then
                SqlCmdSearchstr = "SELECT id, full_name, company_role, schedule_time, schedule_day, room FROM user_data_tbl ORDER BY full_name"
            Else
                ' Matching is by prefix because @search gets a trailing %, so "12" finds ids
                ' starting with 12. This filtered query has no ORDER BY.
                SqlCmdSearchstr = "SELECT id, full_name, company_role, schedule_time, schedule_day, room FROM user_data_tbl WHERE id LIKE @search"
            End If
        End If
        If CheckBoxByName.Checked = True Then
            If TextBoxSearch.Text = Nothing Then
                SqlCmdSearchstr = "SELECT id, full_name, company_role, schedule_time, schedule_day, room FROM user_data_tbl ORDER BY full_name"
            Else
                ' The same prefix rule applies to the name, so "Ma" matches any full name that
                ' starts with Ma.
                SqlCmdSearchstr = "SELECT id, full_name, company_role, schedule_time, schedule_day, room FROM user_data_tbl WHERE full_name LIKE @search"
            End If
        End If
        Try
            Connection.Open()
        Catch myerror As Exception
            MessageBox.Show("Connection Failed!" + vbCrLf + "Please check that the server is ready", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Try
            MySQLDA = New MySqlDataAdapter(SqlCmdSearchstr, Connection)
            ' The parameter is added for every query; the full-list SQL has no @search
            ' placeholder, so there it is ignored.
            MySQLDA.SelectCommand.Parameters.AddWithValue("@search", TextBoxSearch.Text & "%")
            DT = New DataTable
            RowCount = MySQLDA.Fill(DT)
            If RowCount > 0 Then
                DataGridView2.DataSource = Nothing
                DataGridView2.DataSource = DT
                DataGridView2.DefaultCellStyle.ForeColor = Color.Black
                DataGridView2.ClearSelection()
            Else
                DataGridView2.DataSource = DT
            End If
        Catch ex As Exception
            MsgBox("Failed to Search" & vbCr & ex.Message, MsgBoxStyle.Critical, "Error Message")
            Connection.Close()
        End Try
        Connection.Close()
    End Sub

    ''' <summary>
    ''' Left-clicking a data row shows that user's stored photo in the preview through ShowData's
    ''' image branch.
    ''' </summary>
    Private Sub DataGridView2_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown
        Try
            ' When every visible cell is selected, the click is ignored and the select-all state
            ' stays as it is.
            If AllCellsSelected(DataGridView2) = False Then
                If e.Button = MouseButtons.Left Then
                    ' A header click gives an index of -1, so this assignment throws and the empty
                    ' catch ends the handler without a message.
                    Me.DataGridView2.CurrentCell = DataGridView2(e.ColumnIndex, e.RowIndex)
                    With DataGridView2
                        If e.RowIndex >= 0 Then
                            Dim SelectedRowIndex As Integer = .CurrentRow.Index
                            ' The flag switches ShowData to its image branch; it is reset to False
                            ' after the call, whether or not the image loaded, so the next call
                            ' reloads the grid.
                            LoadImages = True
                            ' The id is read from the "id" column by name, so the column order in
                            ' the grid does not matter.
                            SelectedID = .Rows(SelectedRowIndex).Cells("id").Value.ToString
                            Me.ShowData()
                            LoadImages = False
                        End If
                    End With
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Compares the selected cell count to rows times visible columns. With 4 rows and 6 visible
    ''' columns, it returns True only when 24 cells are selected.
    ''' </summary>
    Private Function AllCellsSelected(dgv As DataGridView) As Boolean
        Return dgv.SelectedCells.Count = (dgv.RowCount * dgv.Columns.GetColumnCount(DataGridViewElementStates.Visible))
    End Function

    Private Sub TimerTimeDate_Tick(sender As Object, e As EventArgs) Handles TimerTimeDate.Tick
        ' Shows a 12-hour time with an AM/PM marker and a date with the month spelled out.
        ' DateTime.Now is read twice, once for each part.
        LabelDateTime.Text = "Time: " + DateTime.Now.ToString("hh:mm:ss tt  ") + "  Date: " + DateTime.Now.ToString("MMMM dd, yyyy")
    End Sub

End Class
