' Handles the record grid's context menu, polls an RFID reader over a serial port, and looks up
' scanned tag IDs in the user_data_tbl MySQL table. Each timer tick reads whatever text the port
' holds and routes it: with GetID set it fills the ID label and runs IDCheck, which loads a
' matching record into the input controls for editing, and with ViewUserData set it runs ViewData.
' The methods share one Connection, MySQLCMD, MySQLDA and DT, so each database method opens the
' connection and closes it before returning. Deletion removes the selected rows and then reloads
' the grid through ShowData.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        ' Nothing is deleted unless the grid has rows, at least one row is selected and the user
        ' confirms; only Cancel aborts, since OK is the only other button.
        If DataGridView2.RowCount = 0 Then
            MsgBox("Cannot delete, table data is empty", vbCritical, "Error Message")
            Exit Sub
        Else
            If DataGridView2.SelectedRows.Count = 0 Then
                MsgBox("Cannot delete, select the table data to be deleted", vbCritical, "Error Message")
                Exit Sub
            Else
                Dim response As Integer
                response = MsgBox("Delete record?", vbQuestion + vbOKCancel, "Confirmation")
                If response = vbCancel Then
                    Exit Sub
                End If
            End If
        End If

        Try
            ' If the server cannot be reached the handler stops here, before any command runs.
            Connection.Open()
        Catch ex As Exception
            MessageBox.Show("Connection Failed!" & vbCrLf & "Please check that the server is ready", "Error Message",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            ' When AllCellsSelected is true the whole table is emptied in one statement; the loop
            ' below still runs, and its per-id deletes then match no rows.
            If AllCellsSelected(DataGridView2) = True Then
                MySQLCMD.CommandType = CommandType.Text
                MySQLCMD.CommandText = "DELETE FROM user_data_tbl"
                MySQLCMD.Connection = Connection
                MySQLCMD.ExecuteNonQuery()
            End If

            ' Each selected row is deleted by the first column of its bound data item. Parameters
            ' are cleared before and after so the shared MySQLCMD carries no stale @id into other
            ' queries.
            For Each row1 As DataGridViewRow In DataGridView2.SelectedRows
                If row1.Selected = True Then

                    MySQLCMD.CommandType = CommandType.Text
                    MySQLCMD.CommandText = "DELETE FROM user_data_tbl WHERE id=@id"
                    MySQLCMD.Parameters.Clear()
                    MySQLCMD.Parameters.AddWithValue("@id", row1.DataBoundItem(0).ToString)
                    MySQLCMD.Connection = Connection
                    MySQLCMD.ExecuteNonQuery()
                    MySQLCMD.Parameters.Clear()

                End If
            Next


        Catch ex As Exception
            ' An error skips the remaining rows, but the preview is still cleared and the grid
            ' still reloaded below.
            MsgBox("Failed to Delete" & vbCr & ex.Message, vbCritical, "Error Message")
            Connection.Close()
        End Try

        ' The previewed record may just have been deleted, so the preview image is cleared.
        PictureBoxImagePreview.Image = Nothing
        Connection.Close()
        ShowData()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        DataGridView2.SelectAll()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearToolStripMenuItem.Click
        DataGridView2.ClearSelection()
        PictureBoxImagePreview.Image = Nothing
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        ShowData()
    End Sub

    Private Sub TimerSerialIn_Tick(sender As Object, e As EventArgs) Handles TimerSerialIn.Tick
        Try
            ' ReadExisting returns only what is buffered now, so one tag's text can arrive across
            ' more than one tick.
            StrSerialIn = SerialPort1.ReadExisting()
            LabelConectionStatus.Text = "Connection Status : Connected"

            If StrSerialIn <> "" Then

                ' GetID is cleared after the first non-empty read, so later reads do not overwrite
                ' the label. "________" is the placeholder for no ID.
                If GetID = True Then
                    LabelGetID.Text = StrSerialIn
                    GetID = False

                    If LabelGetID.Text <> "________" Then
                        PanelReadingTag.Visible = False
                        IDCheck()
                    End If
                End If

                ' ViewUserData is checked on its own, so both branches can run on the same tick.
                If ViewUserData = True Then
                    ViewData()
                End If
            End If

        Catch ex As Exception
            ' Any read failure stops polling, closes the port and marks the status as disconnected
            ' before handing control to the connect button's handler.
            TimerSerialIn.Stop()
            SerialPort1.Close()
            LabelConectionStatus.Text = "Connection Status : Disconnect"
            PictureBoxStatusConnect.Image = My.Resources.red_signal_removebg_preview

            MsgBox("Failed to connect!" & vbCr & "RFID Reader is not detected.", vbCritical, "Error Message")

            ButtonConnect_Click(sender, e)
            Exit Sub
        End Try

        ' Flipping visibility on each successful tick makes the status icon blink at the timer
        ' interval.
        If PictureBoxStatusConnect.Visible = True Then
            PictureBoxStatusConnect.Visible = False
        ElseIf PictureBoxStatusConnect.Visible = False Then
            PictureBoxStatusConnect.Visible = True
        End If
    End Sub

    Private Sub IDCheck()
        Try
            Connection.Open()
        Catch ex As Exception
            MessageBox.Show("Connection Failed!" & vbCrLf & "Please check that the server is ready", "Error Message",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            MySQLCMD.CommandType = CommandType.Text
            ' LIKE treats any % or _ in the scanned text as a wildcard.
            MySQLCMD.CommandText = "SELECT * FROM user_data_tbl WHERE id LIKE @id"
            MySQLDA = New MySqlDataAdapter(MySQLCMD.CommandText, Connection)
            MySQLDA.SelectCommand.Parameters.AddWithValue("@id", LabelGetID.Text)
            DT = New DataTable
            ' Fill returns the number of rows loaded, so zero means the ID is not registered.
            RowCount = MySQLDA.Fill(DT)

            If RowCount > 0 Then
                Dim response As Integer
                response = MsgBox("ID Registered!" & vbCr & "Do you want to edit the data?", vbOKCancel + vbQuestion, "Confirmation")
                ' Cancel resets the scan state and restores the placeholder, so the next scan
                ' starts clean.
                If response = vbCancel Then
                    DT = Nothing
                    Connection.Close()
                    ButtonScan.Enabled = True
                    GetID = False
                    LabelGetID.Text = "________"
                    Exit Sub
                End If

                Dim img() As Byte
                img = DT.Rows(0).Item("image")
                ' Image.FromStream needs its stream to stay open while the image is in use, so ms
                ' is not disposed here.
                Dim ms As New IO.MemoryStream(img)

                PictureBoxImageInput.Image = Image.FromStream(ms)
                PictureBoxImageInput.SizeMode = PictureBoxSizeMode.Zoom

                TextBoxFullName.Text = DT.Rows(0).Item("full_name")
                TextBoxCompanyRole.Text = DT.Rows(0).Item("company_role")
                ComboBoxScheduleTime.Text = DT.Rows(0).Item("schedule_time")
                ComboBoxScheduleDay.Text = DT.Rows(0).Item("schedule_day")
                TextBoxRoom.Text = DT.Rows(0).Item("room")

                StatusInput = "Update"
            End If

        Catch ex As Exception
            MsgBox("Failed to load Database!" & vbCr & ex.Message, vbCritical, "Error Message")
            Connection.Close()
            Exit Sub
        End Try

        ' The unregistered case also ends here, closing the connection and re-enabling the scan
        ' button.
        DT = Nothing
        Connection.Close()
        ButtonScan.Enabled = True
        GetID = False
    End Sub

    Private Sub ViewData()
        LabelID.Text = "ID : " + StrSerialIn

        ' The check compares the whole label text, so only an exact placeholder read skips loading
        ' user data.
        If LabelID.Text = "ID : ________" Then
            Exit Sub
        Else
            ShowDataUser()
        End If
    End Sub

    Private Sub ButtonCloseReadingTag_Click(sender As Object, e As EventArgs) Handles ButtonCloseReadingTag.Click
        PanelReadingTag.Visible = False
        ButtonScan.Enabled = True
    End Sub

    Private Sub ButtonClearInput_Click(sender As Object, e As EventArgs) Handles ButtonClearInput.Click
        ClearInputUpdateData()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is disposed only when disposing is true; the Finally still runs the base
        ' Dispose if that throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
