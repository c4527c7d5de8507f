' Declares the fields of the Form2 window class: private working values, a string shared by every
' instance, and Friend WithEvents references to its controls, a serial port, two Windows Forms
' timers, a context menu, a file dialog and MySQL connection, command and data-adapter objects.
' Because each of these object fields is WithEvents, methods in the partial class can attach to
' its events with Handles clauses. Assigning a new object to such a field moves those handlers to
' the new object.
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ' Deklarasi variabel data
    Dim RowCount As Integer
    ''' <summary>
    ''' Dim at class level makes these fields private to Form2, and each string stays Nothing until
    ''' code assigns it.
    ''' </summary>
    Dim SelectedID As String
    Dim IMG_FileNameInput As String
    Dim SqlCmdSearchstr As String

    ' Deklarasi public data
    Public Shared StrSerialIn As String


    ' Deklarasi variable boolean

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ButtonConnection As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonUserData As Button
    Friend WithEvents PictureBoxSelect As PictureBox
    Friend WithEvents ButtonRegistration As Button
    Friend WithEvents LabelConectionStatus As Label
    Friend WithEvents LabelDateTime As Label
    Friend WithEvents PanelRegisterandEditUserData As Panel
    Friend WithEvents PanelReadingTag As Panel
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents ButtonCloseReadingTag As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents TextBoxRoom As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents PictureBoxImagePreview As PictureBox
    Friend WithEvents DataGridView2 As DataGridView
    ''' <summary>
    ''' Two independent CheckBox controls, not radio buttons, so the control type itself does not
    ''' stop both from being checked at once.
    ''' </summary>
    Friend WithEvents CheckBoxByID As CheckBox
    Friend WithEvents CheckBoxByName As CheckBox
    Friend WithEvents TextBoxSearch As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents PictureBoxImageInput As PictureBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Label26 As Label
    Friend WithEvents LabelGetID As Label
    Friend WithEvents ButtonScan As Button
    Friend WithEvents ButtonClearInput As Button
    Friend WithEvents ButtonSave As Button
    Friend WithEvents Label28 As Label
    Friend WithEvents TextBoxCompanyRole As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents TextBoxFullName As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Button11 As Button
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Label31 As Label
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Button12 As Button
    Friend WithEvents Panel14 As Panel
    Friend WithEvents PanelConnect As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Button4 As Button
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Label57 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Button5 As Button
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents Label58 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents Label63 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Label67 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents Button15 As Button
    Friend WithEvents Label69 As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents Label71 As Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly, but long work there freezes the window until it returns.
    ''' </summary>
    Friend WithEvents TimerSerialIn As System.Windows.Forms.Timer
    ''' <summary>
    ''' SerialPort raises DataReceived on a worker thread, not the UI thread, so a handler must
    ''' marshal to the form, for example with Invoke, before touching any control.
    ''' </summary>
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents PictureBoxStatusConnect As PictureBox
    Friend WithEvents TimerTimeDate As System.Windows.Forms.Timer
    ''' <summary>
    ''' The Delete, Select All, Clear and Refresh items and the separator are declared as fields so
    ''' that their Click events can be bound with Handles.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    ''' <summary>
    ''' The command and the data adapter can use this one connection. A command needs the connection
    ''' already open, while the adapter's Fill opens a closed connection itself and closes it
    ''' afterwards.
    ''' </summary>
    Friend WithEvents MySqlConnection1 As MySql.Data.MySqlClient.MySqlConnection
    Friend WithEvents MySqlCommand1 As MySql.Data.MySqlClient.MySqlCommand
    Friend WithEvents MySqlDataAdapter1 As MySql.Data.MySqlClient.MySqlDataAdapter

End Class
