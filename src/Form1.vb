' Declares fields and controls for a Windows Forms window, and holds its load-time setup. The
' fields cover serial-port use, byte buffers, X/Y/Z offsets, and six-slot tables for object names,
' positions, offsets and lights. When the form loads, it shows itself, hides its group boxes and
' several buttons and check boxes, asks the user to pick a COM port, and fills ListBox1 with the
' serial port names found on the machine. Opening a port and handling the user's choice are not
' done here.
Imports System.IO
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '/////////////////// DICHIARAZIONI ////////////////////
    Dim comP As SerialPort = Nothing
    Dim ok As Byte
    ''' <summary>
    ''' In Visual Basic, the 5 is the upper bound, so this buffer holds six bytes with indices 0
    ''' through 5.
    ''' </summary>
    Dim sendStr(5) As Byte
    Dim Data_1 As Byte
    Dim Data_2 As Byte
    Dim Data_3 As Byte
    Dim Data_1int As Integer
    Dim Data_2int As Integer
    Dim Data_3int As Integer
    Dim sumz_int1 As Integer
    Dim sumz_int2 As Integer
    Dim sumx_int1 As Integer
    Dim sumx_int2 As Integer
    Dim sumy_int1 As Integer
    Dim sumy_int2 As Integer

    Dim deltax_str As String
    Dim deltay_str As String
    Dim deltaz_str As String

    ''' <summary>
    ''' As a Byte, this index can only hold 0 to 255. With default overflow checking, any arithmetic
    ''' that pushes it past 255 raises an overflow error instead of wrapping.
    ''' </summary>
    Dim i As Byte 'indice tabelle posizioni
    Dim deltax As Integer 'offset X
    Dim deltay As Integer 'offset Y
    Dim deltaz As Integer 'offset Z
    Dim helpstr As String

    'Variables & Procedures for Reading File
    Dim obj_num As Byte 'object to change
    Dim obj_tot As Byte
    Dim obj1_old As String
    Dim obj2_old As String
    Dim obj3_old As String
    Dim obj4_old As String
    Dim obj5_old As String
    Dim obj6_old As String
    Dim obj1_new As String
    Dim obj2_new As String
    Dim obj3_new As String
    Dim obj4_new As String
    Dim obj5_new As String
    Dim obj6_new As String
    Dim obj_change_ok As Byte
    Dim ch As Char
    Dim pos_obj As Byte
    ''' <summary>
    ''' Like the other arrays declared with a bound of 5, each of these tables has six slots,
    ''' indices 0 to 5. They start as Nothing until assigned.
    ''' </summary>
    Dim obj_pos(5) As String
    Dim obj_names(5) As String
    Dim obj_offset(5) As String
    Dim obj_light(5) As String
    Dim cube_names(3) As String
    ''' <summary>
    ''' Created along with the form instance, so it starts as an empty list rather than Nothing.
    ''' </summary>
    Dim reading_string As New List(Of String)

    Dim oldtitle As String
    Dim Light_offset(5) As Byte


    'Variables & Procedures for Config SETTING
    Dim load_yes As Byte = 0
    Dim flagradio As Byte = 0
    Dim flag_ZOffSet(5) As Byte
    '//////////////////////////////////////////////////////
    '////// variable to manage the auto-positioning ////////
    Dim obj_pos_old(5) As Byte
    Dim start_close As Byte = 0
    Dim word_1 As String
    Dim word_2 As String
    Dim word_3 As String
    Dim word_4 As String
    '//////////////////////////////////////////////////////

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Public WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' InitializeComponent must run first, because the controls are Nothing until it creates them.
    ''' The Load handler below calls methods on them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Runs once per form instance, before the window is first displayed.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows the form explicitly, so the window is already visible when the modal message box
        ' below blocks this handler.
        MyBase.Show()
        Me.Focus()

        ' These panels start hidden. Nothing in this handler shows them again, so at the end of
        ' load only the controls left visible, including the port list, can be used.
        GroupBox1.Hide()
        GroupBox2.Hide()
        GroupBox3.Hide()
        GroupBox4.Hide()
        GroupBox5.Hide()
        GroupBox6.Hide()
        GroupBox7.Hide()

        ' Hides these buttons and check boxes for the same reason, leaving them unavailable until
        ' other code shows them.
        Button25.Hide()
        Button27.Hide()
        Button28.Hide()
        Button31.Hide()
        Button26.Hide()
        CheckBox2.Hide()
        CheckBox1.Hide()

        'SERIAL PORT INIT!!
        MessageBox.Show("Please, choose a COM PORT before starting.", "COM PORT", MessageBoxButtons.OK)
        ' Appends each port name the machine reports, in the order returned. If no ports exist,
        ' the list stays empty and nothing tells the user. The list is not cleared first, which is
        ' fine because Load runs only once per form.
        For Each s As String In My.Computer.Ports.SerialPortNames
            ListBox1.Items.Add(s)
        Next

    End Sub

End Class
