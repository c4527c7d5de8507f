Imports System.Reflection

''' <summary>The jobs that need no reader: start, menu, registration list, save, clear, search, preview, grid menu.</summary>
Public Class FormTests
    Inherits FormTest

    <Fact>
    Public Sub StartShowsConnectionPanelWithBaudRateAndClock()
        Assert.True(Form.PanelConnect.Visible)
        Assert.False(Form.PanelUserData1.Visible)
        Assert.False(Form.PanelRegisterandEditUserData.Visible)
        Assert.Equal("9600", Form.ComboBoxBaudRate.SelectedItem)
        ' The clock label is filled by a timer, so Pump handles messages until the label carries
        ' the current month name in full (for example "Date: March"), for up to ten seconds; if
        ' the timer never fires, the checks below fail on the stale text.
        Pump(Function() Form.LabelDateTime.Text.Contains("Date: " & DateTime.Now.ToString("MMMM")))
        Assert.StartsWith("Time: ", Form.LabelDateTime.Text)
        Assert.Contains("Date: ", Form.LabelDateTime.Text)
    End Sub

    <Fact>
    Public Sub MenuSwitchesPanelsAndRefusesUserDataWithoutReader()
        Form.ButtonRegistration.PerformClick()
        Assert.True(Form.PanelRegisterandEditUserData.Visible)
        ' PictureBoxSelect marks the active menu button by sharing its Top, so equal tops mean the
        ' marker moved with the panel.
        Assert.Equal(Form.ButtonRegistration.Top, Form.PictureBoxSelect.Top)

        ' No reader is connected, so this click is expected to raise exactly one failure box;
        ' Answer closes it with OK, and Assert.Single fails on none or more than one.
        Dim texts = Answer(Sub() Form.ButtonUserData.PerformClick())
        Assert.StartsWith("Failed to open User Data!", Assert.Single(texts))
        ' The refused click must leave the registration panel that was already shown in place.
        Assert.False(Form.PanelUserData1.Visible)
        Assert.True(Form.PanelRegisterandEditUserData.Visible)

        Form.ButtonConnection.PerformClick()
        Assert.True(Form.PanelConnect.Visible)
        Assert.False(Form.PanelRegisterandEditUserData.Visible)
        Assert.Equal(Form.ButtonConnection.Top, Form.PictureBoxSelect.Top)
    End Sub

    <Fact>
    Public Sub RegistrationListsPeopleSortedByName()
        ' Bob is inserted first, so a grid that kept insertion order would fail the name-order
        ' check below.
        AddPerson("T2", "Bob", "08:00 - 10:00", "Monday")
        AddPerson("T1", "Alice", "10:00 - 12:00", "Monday")
        Form.ButtonRegistration.PerformClick()
        Assert.Equal({"Alice", "Bob"}, Form.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("full_name").Value.ToString()))
    End Sub

    <Fact>
    Public Sub SaveStoresNewPersonWithPhotoThenClearsAndLists()
        Form.ButtonRegistration.PerformClick()
        ' Sets the ID label directly in place of a tag read, since this class runs with no reader
        ' connected.
        Form.LabelGetID.Text = "T100"
        Fill(Form, "Alice", "Engineer", "08:00 - 10:00", "Monday", "R1")
        ' ChoosePhoto writes a 40 by 30 JPEG and sets it as the chosen file, so the stored image
        ' can be recognised later by its width.
        ChoosePhoto(Form)

        Dim texts = Answer(Sub() Form.ButtonSave.PerformClick())

        Assert.Equal({"Data Saved Successfully"}, texts)
        ' The constructor emptied the table, so Single both fetches the new row and proves that
        ' exactly one was written.
        Dim row = Sql("SELECT * FROM user_data_tbl").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"T100", "Alice", "Engineer", "08:00 - 10:00", "Monday", "R1"}, {row("id"), row("full_name"), row("company_role"), row("schedule_time"), row("schedule_day"), row("room")})
        ' The image column comes back as a byte array and is decoded; a width of 40 ties it to the
        ' photo from Photo, not to the 16-pixel image the input box shows after clearing.
        Using stored = Image.FromStream(New IO.MemoryStream(CType(row("image"), Byte())))
            Assert.Equal(40, stored.Width)
        End Using
        ' After a save the form is expected to reset the ID label to eight underscores, empty the
        ' inputs and list the one stored row.
        Assert.Equal("________", Form.LabelGetID.Text)
        Assert.Equal("", Form.TextBoxFullName.Text)
        Assert.Equal(1, Form.DataGridView2.RowCount)
    End Sub

    ''' <summary>
    ''' Each step fixes one refusal and checks that the next one is hit, so the order of the form's
    ''' checks is tested too: empty name, then schedule clash, then missing ID, then missing photo.
    ''' </summary>
    <Fact>
    Public Sub SaveRefusesEmptyInputTakenScheduleMissingIdAndPhoto()
        AddPerson("T1", "Alice", "08:00 - 10:00", "Monday")
        Form.ButtonRegistration.PerformClick()
        Assert.Equal({"Full Name cannot be empty!"}, Answer(Sub() Form.ButtonSave.PerformClick()))

        ' Same time and day as Alice's row, so the schedule check must refuse it even though the
        ' room differs.
        Fill(Form, "Bob", "Engineer", "08:00 - 10:00", "Monday", "R2")
        Assert.Equal({"This schedule is already taken. Please select another one."}, Answer(Sub() Form.ButtonSave.PerformClick()))

        ' Moving to Tuesday removes the clash and exposes the missing ID.
        Form.ComboBoxScheduleDay.SelectedItem = "Tuesday"
        Assert.Equal({"The ID has not been scanned!"}, Answer(Sub() Form.ButtonSave.PerformClick()))

        Form.LabelGetID.Text = "T2"
        Assert.Equal({"The image has not been selected!"}, Answer(Sub() Form.ButtonSave.PerformClick()))
        ' None of the four refused saves may have written a row; only Alice's remains.
        Assert.Equal(1, Sql("SELECT id FROM user_data_tbl").Rows.Count)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheInput()
        Form.ButtonRegistration.PerformClick()
        Form.LabelGetID.Text = "T1"
        Fill(Form, "Alice", "Engineer", "08:00 - 10:00", "Monday", "R1")
        ChoosePhoto(Form)
        Form.ButtonClearInput.PerformClick()
        Assert.Equal("________", Form.LabelGetID.Text)
        Assert.Equal({"", "", "", "", ""}, {Form.TextBoxFullName.Text, Form.TextBoxCompanyRole.Text, Form.ComboBoxScheduleTime.Text, Form.ComboBoxScheduleDay.Text, Form.TextBoxRoom.Text})
        Assert.Equal(16, Form.PictureBoxImageInput.Image.Width)
    End Sub

    <Fact>
    Public Sub SearchFiltersByIdOrByName()
        AddPerson("A1", "Bob", "08:00 - 10:00", "Monday")
        AddPerson("B2", "Alice", "10:00 - 12:00", "Monday")
        Form.ButtonRegistration.PerformClick()
        Dim ids = Function() Form.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("id").Value.ToString()).ToArray()

        ' By ID, "B" matches only B2, even though Bob's name starts with B.
        Form.TextBoxSearch.Text = "B"
        Assert.Equal({"B2"}, ids())

        ' The two check boxes are expected to act as a pair: checking one unchecks the other.
        Form.CheckBoxByName.Checked = True
        Assert.False(Form.CheckBoxByID.Checked)
        ' By name, "Bo" matches Bob (id A1) but not Alice.
        Form.TextBoxSearch.Text = "Bo"
        Assert.Equal({"A1"}, ids())

        Form.CheckBoxByName.Checked = False
        Assert.True(Form.CheckBoxByID.Checked)
        ' Empty text brings back both rows in name order: Alice (B2) before Bob (A1).
        Form.TextBoxSearch.Text = ""
        Assert.Equal({"B2", "A1"}, ids())
    End Sub

    <Fact>
    Public Sub LeftClickOnRowPreviewsPhoto()
        AddPerson("T1", "Alice", "08:00 - 10:00", "Monday")
        Form.ButtonRegistration.PerformClick()
        ' A right click must not preview the photo.
        ClickRow(0, MouseButtons.Right)
        Assert.Null(Form.PictureBoxImagePreview.Image)
        ' Under Mono the grid raises CellMouseDown before it selects the row, and its count of visible
        ' columns is 0, so the click on an unselected grid only selects; the next one previews.
        ClickRow(0, MouseButtons.Left)
        ClickRow(0, MouseButtons.Left)
        ' The preview is expected to show the 40-pixel-wide photo stored by AddPerson.
        Assert.Equal(40, Form.PictureBoxImagePreview.Image.Width)
    End Sub

    <Fact>
    Public Sub DeleteRefusesEmptyTableAndNoSelection()
        Form.ButtonRegistration.PerformClick()
        ' With no rows, the refusal concerns the empty table rather than the missing selection.
        Assert.Equal({"Cannot delete, table data is empty"}, Answer(Sub() Form.DeleteToolStripMenuItem.PerformClick()))
        AddPerson("T1", "Alice", "08:00 - 10:00", "Monday")
        ' Refresh reloads the grid so that it sees the row inserted straight into the database.
        Form.RefreshToolStripMenuItem.PerformClick()
        ' A row exists now but none is selected, so the second refusal appears and the row stays.
        Assert.Equal({"Cannot delete, select the table data to be deleted"}, Answer(Sub() Form.DeleteToolStripMenuItem.PerformClick()))
        Assert.Equal(1, Form.DataGridView2.RowCount)
    End Sub

    <Fact>
    Public Sub DeleteRemovesSelectedRowAfterConfirmationAndSelectAllDeletesEveryone()
        AddPerson("T1", "Alice", "08:00 - 10:00", "Monday")
        AddPerson("T2", "Bob", "10:00 - 12:00", "Monday")
        AddPerson("T3", "Carol", "13:00 - 15:00", "Monday")
        Form.ButtonRegistration.PerformClick()

        ' Row 1 is Bob (T2), because the rows are listed by name.
        ClickRow(1, MouseButtons.Left)
        ' Cancel at the confirmation must leave all three rows.
        Assert.Equal({"Delete record?"}, Answer(Sub() Form.DeleteToolStripMenuItem.PerformClick(), DialogResult.Cancel))
        Assert.Equal(3, Form.DataGridView2.RowCount)
        Answer(Sub() Form.DeleteToolStripMenuItem.PerformClick(), DialogResult.OK)
        Assert.Equal({"T1", "T3"}, Sql("SELECT id FROM user_data_tbl ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r("id")))
        ' Deleting is expected to clear the preview box.
        Assert.Null(Form.PictureBoxImagePreview.Image)

        ' Select all followed by a single confirmed delete must empty both the table and the grid.
        Form.SelectAllToolStripMenuItem.PerformClick()
        Answer(Sub() Form.DeleteToolStripMenuItem.PerformClick(), DialogResult.OK)
        Assert.Equal(0, Sql("SELECT id FROM user_data_tbl").Rows.Count)
        Assert.Equal(0, Form.DataGridView2.RowCount)
    End Sub

    ''' <summary>A mouse click on a row of the grid, as the grid receives it.</summary>
    Sub ClickRow(row As Integer, button As MouseButtons)
        ' Column 1 with cutOverflow False gives the cell's full rectangle, and a point 5 pixels
        ' inside its top-left corner lands within the cell.
        Dim cell = Form.DataGridView2.GetCellDisplayRectangle(1, row, False)
        Dim click As New MouseEventArgs(button, 1, cell.X + 5, cell.Y + 5, 0)
        ' Invokes the grid's protected OnMouseDown and then OnMouseUp through reflection, so the
        ' grid runs its own hit testing, selection and CellMouseDown handling as it would for a
        ' real click.
        For Each handler In {"OnMouseDown", "OnMouseUp"}
            GetType(DataGridView).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.DataGridView2, {click})
        Next
    End Sub
End Class
