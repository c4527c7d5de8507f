Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports sr2s_application_prototype

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form2 as a person would: opens it, lets its timers run, answers its message boxes, taps
''' tags on the reader's stand-in, and prepares the rows of user_data_tbl that a test starts from.
''' </summary>
Friend Module FormDriver
    Const ConnectionString As String = "server=localhost; username=root; password=; database=sr2s_db"
    Friend Const ReaderPort As String = "/dev/ttyUSB0"

    Function OpenForm() As Form2
        Dim form As New Form2()
        form.Show()
        Pump(Function() form.Visible)
        Return form
    End Function

    ''' <summary>Handles the form's messages until done says so, for at most the given seconds.</summary>
    Sub Pump(done As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do Until done() OrElse DateTime.Now > deadline
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Runs a step, answering each modal message box that it opens with the next of the answers
    ''' (OK once they run out), and returns the texts of those boxes.
    ''' </summary>
    Function Answer(stepToRun As Action, ParamArray answers() As DialogResult) As List(Of String)
        Dim texts As New List(Of String)
        Dim pending As New Queue(Of DialogResult)(answers)
        Dim answered As New HashSet(Of Form)
        Dim boxTimer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler boxTimer.Tick,
            Sub()
                For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso Not answered.Contains(f)).ToList()
                    answered.Add(box)
                    texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    box.DialogResult = If(pending.Count > 0, pending.Dequeue(), DialogResult.OK)
                Next
            End Sub
        boxTimer.Start()
        Try
            stepToRun()
        Finally
            boxTimer.Stop()
            boxTimer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>Scans the ports and connects to the reader's stand-in.</summary>
    Sub Connect(form As Form2)
        form.ButtonScanPort.PerformClick()
        form.ComboBoxSerialPort.DroppedDown = False
        form.ComboBoxSerialPort.SelectedItem = ReaderPort
        form.ButtonConnect.PerformClick()
    End Sub

    ''' <summary>Taps a tag on the reader's stand-in.</summary>
    Sub Tap(id As String)
        Dim folder = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(folder.FullName, "stubs"))
            folder = folder.Parent
        Loop
        Using tap = Process.Start("bash", $"""{Path.Combine(folder.FullName, "stubs", "rfid-reader", "reader.sh")}"" tap {id}")
            tap.WaitForExit()
            Assert.Equal(0, tap.ExitCode)
        End Using
    End Sub

    ''' <summary>What choosing a photo in the form's file dialog does.</summary>
    Sub ChoosePhoto(form As Form2)
        Dim file = Path.Combine(Path.GetTempPath(), "sr2s-photo.jpg")
        Photo().Save(file, Imaging.ImageFormat.Jpeg)
        GetType(Form2).GetField("IMG_FileNameInput", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, file)
        form.PictureBoxImageInput.ImageLocation = file
        Pump(Function() form.PictureBoxImageInput.Image IsNot Nothing AndAlso form.PictureBoxImageInput.Image.Width = 40)
    End Sub

    Function Photo() As Bitmap
        Dim picture As New Bitmap(40, 30)
        Using g = Graphics.FromImage(picture)
            g.Clear(Color.SteelBlue)
        End Using
        Return picture
    End Function

    Sub Fill(form As Form2, fullName As String, role As String, time As String, day As String, room As String)
        form.TextBoxFullName.Text = fullName
        form.TextBoxCompanyRole.Text = role
        form.ComboBoxScheduleTime.SelectedItem = time
        form.ComboBoxScheduleDay.SelectedItem = day
        form.TextBoxRoom.Text = room
    End Sub

    Function Sql(query As String, ParamArray values() As Object) As DataTable
        Using connection As New MySqlConnection(ConnectionString), command As New MySqlCommand(query, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            connection.Open()
            table.Load(command.ExecuteReader())
            Return table
        End Using
    End Function

    Sub ClearPeople()
        Sql("DELETE FROM user_data_tbl")
    End Sub

    Sub AddPerson(id As String, fullName As String, time As String, day As String)
        Using stream As New MemoryStream()
            Photo().Save(stream, Imaging.ImageFormat.Jpeg)
            Sql("INSERT INTO user_data_tbl VALUES (@p0, @p1, 'Engineer', @p2, @p3, 'R1', @p4)", id, fullName, time, day, stream.ToArray())
        End Using
    End Sub
End Module

''' <summary>Each test starts from an empty user_data_tbl and a newly opened Form2.</summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Form As Form2

    Protected Sub New()
        ClearPeople()
        Form = OpenForm()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
