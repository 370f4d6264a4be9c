' Connects to a serial controller for a six-position microscope nosepiece and sends a six-byte
' command when the user picks a position. Button29 opens the chosen port and runs a two-step byte
' handshake. It then either writes a new six-name setup to Last.txt or loads one from it, and
' sends a start command. For a loaded setup it also sends the stored first position and its light
' offset. The radio handlers share the sendStr buffer and comP with Button29, and do nothing until
' Button29 sets flagradio and obj_change_ok to 1 as its last steps. Every write is followed by a
' DoEvents loop that waits until BytesToWrite reaches 0, so the UI keeps running while the bytes
' leave the output buffer.
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the command for position 2. Byte 4 is the position number plus 2: RadioButton2 through
    ''' RadioButton6 send 4 through 8. Byte 5 is 2, or, when CheckBox2 is ticked, that position's
    ''' Light_offset entry plus 2.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        ' While flagradio is 0, Button29 can check and clear these buttons as it prompts for names
        ' without sending anything.
        If flagradio = 0 Then
        Else
            ' CheckedChanged fires both on the button being cleared and on the one being checked,
            ' so the Checked test limits sending to the newly selected position.
            If RadioButton2.Checked = True And obj_change_ok = 1 Then
                If CheckBox2.Checked = False Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 4
                    sendStr(5) = 2
                    ' Only the first six bytes of sendStr are sent. The wait loop returns control
                    ' only after the driver's output buffer is empty, while DoEvents keeps the
                    ' form responsive.
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                ElseIf CheckBox2.Checked = True Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 4
                    ' Light_offset index 1 belongs to position 2. For example, an offset of 10
                    ' gives 12 in byte 5. Convert.ToByte throws if the sum falls outside 0–255.
                    sendStr(5) = Convert.ToByte(Light_offset(1) + 2)
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same as RadioButton2 but for position 3: byte 4 is 5 and the offset comes from
    ''' Light_offset(2).
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If flagradio = 0 Then
        Else
            If RadioButton3.Checked = True And obj_change_ok = 1 Then
                If CheckBox2.Checked = False Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 5
                    sendStr(5) = 2
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                ElseIf CheckBox2.Checked = True Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 5
                    sendStr(5) = Convert.ToByte(Light_offset(2) + 2)
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for position 4: byte 4 is 6 and the offset comes from Light_offset(3).
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged

        If flagradio = 0 Then
        Else
            If RadioButton4.Checked = True And obj_change_ok = 1 Then
                If CheckBox2.Checked = False Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 6
                    sendStr(5) = 2
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                ElseIf CheckBox2.Checked = True Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 6
                    sendStr(5) = Convert.ToByte(Light_offset(3) + 2)
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for position 5: byte 4 is 7 and the offset comes from Light_offset(4).
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        If flagradio = 0 Then
        Else
            If RadioButton5.Checked = True And obj_change_ok = 1 Then
                If CheckBox2.Checked = False Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 7
                    sendStr(5) = 2
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                ElseIf CheckBox2.Checked = True Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 7
                    sendStr(5) = Convert.ToByte(Light_offset(4) + 2)
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for position 6: byte 4 is 8 and the offset comes from Light_offset(5).
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        If flagradio = 0 Then
        Else
            If RadioButton6.Checked = True And obj_change_ok = 1 Then
                If CheckBox2.Checked = False Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 8
                    sendStr(5) = 2
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                ElseIf CheckBox2.Checked = True Then
                    sendStr(0) = 8
                    sendStr(1) = 2
                    sendStr(2) = 0
                    sendStr(3) = 0
                    sendStr(4) = 8
                    sendStr(5) = Convert.ToByte(Light_offset(5) + 2)
                    comP.Write(sendStr, 0, 6)
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Connect handler: opens the selected port, runs the handshake, sets up or loads the six
    ''' position names, then sends the start command. Nothing after the port check runs unless a
    ''' list entry is selected.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Dim oldmsg As MsgBoxResult
        ' SelectedIndex is -1 when no port is selected in the list.
        If (ListBox1.SelectedIndex = -1) Then
            MessageBox.Show("Select a COM Port!", "COM ERROR", MessageBoxButtons.OK)
        Else
            ' Hiding the list and this button keeps the connect sequence from being started a
            ' second time from the form.
            ListBox1.Hide()
            Button29.Hide()
            If (comP IsNot Nothing) Then
                MessageBox.Show("COM FOUND", "COM OK", MessageBoxButtons.OK)
                RadioButton1.Checked = True
            End If
            ' Trim strips padding from the list text before it is used as the port name. Baud rate
            ' and timeout are set on the already-open port, and the timeout is reused below as the
            ' limit for the first reply.
            comP = My.Computer.Ports.OpenSerialPort((Trim(ListBox1.SelectedItem.ToString())))
            comP.BaudRate = 9600
            comP.ReadTimeout = 1000
            ' Clearing both buffers means the reply read next can only come from bytes received
            ' after this point.
            comP.DiscardInBuffer()
            comP.DiscardOutBuffer()
            sendStr(0) = 48
            sendStr(1) = 48
            sendStr(2) = 48
            sendStr(3) = 48
            sendStr(4) = 48
            sendStr(5) = 48
            comP.Write(sendStr, 0, 6)
            Do
                Application.DoEvents()
            Loop Until comP.BytesToWrite = 0
            ' Waits for at least one byte, or for ReadTimeout to pass with none; ok then keeps its
            ' value and neither message below shows.
            Dim asked As Date = Date.Now
            Do
                Application.DoEvents()
            Loop Until comP.BytesToRead > 0 Or (Date.Now - asked).TotalMilliseconds > comP.ReadTimeout
            ' The drain keeps only the last byte received in ok. For example, if 5 and 27 arrive,
            ' ok ends as 27. The 2 ms sleep gives a following byte time to land before BytesToRead
            ' is checked again.
            While comP.BytesToRead > 0
                ok = comP.ReadByte()
                Thread.Sleep(2)
                Application.DoEvents()
            End While
            If (ok = 27) Then
                MessageBox.Show("Performing initialization, please wait...", "WARNING", MessageBoxButtons.OK)
            End If
            ' Second reply: only after a 27 does the code wait for another byte before checking for
            ' 72. When 27 and 72 arrive together, the drain above has already left 72 in ok.
            Do
                ' If ok is not 27, this loop exits at once. If ok is 27, it waits with no time
                ' limit until another byte arrives.
                Application.DoEvents()
            Loop Until comP.BytesToRead > 0 Or ok <> 27
            While comP.BytesToRead > 0
                ok = comP.ReadByte()
                Thread.Sleep(2)
                Application.DoEvents()
            End While
            If (ok = 72) Then
                MessageBox.Show("Initialization ended.", "WARNING", MessageBoxButtons.OK)
            End If
            ' The setup always has exactly six positions, matching the six radio buttons and the
            ' 0–5 loops below.
            obj_tot = 6
            oldmsg = MsgBox("Do you want to set a new microscope configuration? (If you click Cancel, the application will quit).",
            vbYesNoCancel, "New Set Up?")
            ' With no setup saved yet there is nothing to load, so No makes a new one as Yes does.
            If oldmsg = MsgBoxResult.No AndAlso Not File.Exists("Last.txt") Then oldmsg = MsgBoxResult.Yes
            ' Cancel closes the port and the form and leaves the handler, so none of the controls
            ' below are shown and no start command is sent.
            Select Case oldmsg
                Case MsgBoxResult.Cancel
                    comP.Close()
                    Me.Close()
                    Exit Sub
                Case MsgBoxResult.Yes
                    ' Clearing all six names makes each While loop below prompt at least once.
                    obj1_new = Nothing
                    obj2_new = Nothing
                    obj3_new = Nothing
                    obj4_new = Nothing
                    obj5_new = Nothing
                    obj6_new = Nothing
                    MsgBox("Please, name nosepiece positions.", vbOKOnly, "Obj.")
                    GroupBox5.Show()
                    Button24.Hide()
                    Button23.Hide()
                    Button30.Hide()
                    RadioButton1.Show()
                    RadioButton2.Show()
                    RadioButton3.Show()
                    RadioButton4.Show()
                    RadioButton5.Show()
                    RadioButton6.Show()

                    ' flagradio is still 0 at this point in the normal flow, so these checks only
                    ' move the highlight and send nothing to the controller.
                    RadioButton2.Checked = False
                    RadioButton3.Checked = False
                    RadioButton4.Checked = False
                    RadioButton5.Checked = False
                    RadioButton6.Checked = False

                    RadioButton1.Checked = True
                    ' In VB, a String compared with = to Nothing also matches "". An empty entry,
                    ' or Cancel, which makes InputBox return "", shows the error and asks again.
                    ' The loop ends only on a non-empty name.
                    While obj1_new = Nothing
                        obj1_new = InputBox("Name 'POSITION 1'.", "POSITION 1", , -1, -1)
                        If obj1_new = Nothing Then
                            MsgBox("Please, name this obj. position.", vbOKOnly, "Error")
                            obj1_new = Nothing
                        End If
                    End While
                    RadioButton1.Checked = False
                    RadioButton3.Checked = False
                    RadioButton4.Checked = False
                    RadioButton5.Checked = False
                    RadioButton6.Checked = False
                    RadioButton2.Checked = True
                    While obj2_new = Nothing
                        obj2_new = InputBox("Name 'POSITION 2'.", "POSITION 2", , -1, -1)
                        If obj2_new = Nothing Then
                            MsgBox("Please, name this obj. position.", vbOKOnly, "Error")
                            obj2_new = Nothing
                        End If
                    End While
                    RadioButton2.Checked = False
                    RadioButton1.Checked = False
                    RadioButton4.Checked = False
                    RadioButton5.Checked = False
                    RadioButton6.Checked = False
                    RadioButton3.Checked = True
                    While obj3_new = Nothing
                        obj3_new = InputBox("Name 'POSITION 3'.", "POSITION 3", , -1, -1)
                        If obj3_new = Nothing Then
                            MsgBox("Please, name this obj. position.", vbOKOnly, "Error")
                            obj3_new = Nothing
                        End If
                    End While
                    RadioButton3.Checked = False
                    RadioButton2.Checked = False
                    RadioButton1.Checked = False
                    RadioButton5.Checked = False
                    RadioButton6.Checked = False
                    RadioButton4.Checked = True
                    While obj4_new = Nothing
                        obj4_new = InputBox("Name 'POSITION 4'.", "POSITION 4", , -1, -1)
                        If obj4_new = Nothing Then
                            MsgBox("Please, name this obj. position.", vbOKOnly, "Error")
                            obj4_new = Nothing
                        End If
                    End While
                    RadioButton4.Checked = False
                    RadioButton1.Checked = False
                    RadioButton2.Checked = False
                    RadioButton3.Checked = False
                    RadioButton6.Checked = False
                    RadioButton5.Checked = True
                    While obj5_new = Nothing
                        obj5_new = InputBox("Name 'POSITION 5'.", "POSITION 5", , -1, -1)
                        If obj5_new = Nothing Then
                            MsgBox("Please, name this obj. position.", vbOKOnly, "Error")
                            obj5_new = Nothing
                        End If
                    End While
                    RadioButton5.Checked = False
                    RadioButton4.Checked = False
                    RadioButton3.Checked = False
                    RadioButton2.Checked = False
                    RadioButton1.Checked = False
                    RadioButton6.Checked = True
                    While obj6_new = Nothing
                        obj6_new = InputBox("Name 'POSITION 6'.", "POSITION 6", , -1, -1)
                        If obj6_new = Nothing Then
                            MsgBox("Please, name this obj. position.", vbOKOnly, "Error")
                            obj6_new = Nothing
                        End If
                    End While
                    RadioButton2.Checked = False
                    RadioButton3.Checked = False
                    RadioButton4.Checked = False
                    RadioButton5.Checked = False
                    RadioButton6.Checked = False
                    RadioButton1.Checked = True

                    RadioButton1.Text = obj1_new
                    RadioButton2.Text = obj2_new
                    RadioButton3.Text = obj3_new
                    RadioButton4.Text = obj4_new
                    RadioButton5.Text = obj5_new
                    RadioButton6.Text = obj6_new
                    ' oldtitle plus ".txt" gives Last.txt, the same file whose existence decides
                    ' whether No is allowed to load.
                    oldtitle = "Last"

                    ' A new setup maps slot i to position i+1, so obj_pos holds 1 through 6.
                    For i = 1 To 6
                        obj_pos(i - 1) = i
                    Next
                    obj_names(0) = RadioButton1.Text
                    obj_names(1) = RadioButton2.Text
                    obj_names(2) = RadioButton3.Text
                    obj_names(3) = RadioButton4.Text
                    obj_names(4) = RadioButton5.Text
                    obj_names(5) = RadioButton6.Text
                    ' The file has 18 lines: six position numbers, then six names, then six
                    ' offsets. A new setup writes 0 for every offset. False overwrites any earlier
                    ' Last.txt. The path is relative to the current directory.
                    Using mywriter As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(oldtitle + ".txt", False)
                        For i = 0 To 5
                            mywriter.WriteLine(obj_pos(i))
                        Next i
                        For i = 0 To 5
                            mywriter.WriteLine(obj_names(i))
                        Next
                        For i = 0 To 5
                            mywriter.WriteLine(0)
                        Next
                        mywriter.Close()
                    End Using
                    ' load_yes records which branch ran. It picks the last byte of the start
                    ' command and whether the stored position is sent below.
                    load_yes = 0
                Case MsgBoxResult.No
                    oldtitle = "Last"
                    reading_string.Clear()
                    ' Reads exactly 18 lines in the order the Yes branch writes them.
                    Using myreader As StreamReader = File.OpenText(oldtitle + ".txt")
                        For i = 0 To 17
                            reading_string.Add(myreader.ReadLine())
                        Next
                        myreader.Close()
                    End Using
                    Application.DoEvents()
                    For i = 0 To 5
                        ' Convert.ToByte throws if a line is not a whole number from 0 to 255.
                        obj_pos(i) = Convert.ToByte(reading_string(i))
                    Next
                    obj_names(0) = reading_string(6)
                    obj_names(1) = reading_string(7)
                    obj_names(2) = reading_string(8)
                    obj_names(3) = reading_string(9)
                    obj_names(4) = reading_string(10)
                    obj_names(5) = reading_string(11)
                    For i = 12 To 17
                        Light_offset(i - 12) = Convert.ToByte(reading_string(i))
                    Next
                    load_yes = 1

            End Select

            ' The main controls appear only after a setup has been made or loaded.
            GroupBox1.Show()
            GroupBox2.Show()
            GroupBox3.Show()
            GroupBox4.Show()
            GroupBox5.Show()
            GroupBox6.Show()
            GroupBox7.Show()
            Button25.Show()
            CheckBox1.Show()
            Button27.Show()
            Button23.Show()
            Button24.Show()
            Button30.Show()
            Button28.Show()
            Button31.Show()
            Button26.Show()
            CheckBox2.Show()

            ' The two start commands differ only in the last byte: 30 after a new setup, 31 after
            ' a loaded one.
            If load_yes = 0 Then
                sendStr(0) = 30
                sendStr(1) = 30
                sendStr(2) = 30
                sendStr(3) = 30
                sendStr(4) = 30
                sendStr(5) = 30
            ElseIf load_yes = 1 Then
                sendStr(0) = 30
                sendStr(1) = 30
                sendStr(2) = 30
                sendStr(3) = 30
                sendStr(4) = 30
                sendStr(5) = 31
            End If
            comP.Write(sendStr, 0, 6)
            Do
                Application.DoEvents()
            Loop Until comP.BytesToWrite = 0

            ' display_obj gets a value only when a setup was loaded and obj_pos(0) is 1 to 6.
            Dim display_obj As String


            ' For a loaded setup, the labels come from the file and the first stored position is
            ' sent to the controller, followed by its light value.
            If load_yes = 1 Then
                RadioButton1.Text = obj_names(0)
                RadioButton2.Text = obj_names(1)
                RadioButton3.Text = obj_names(2)
                RadioButton4.Text = obj_names(3)
                RadioButton5.Text = obj_names(4)
                RadioButton6.Text = obj_names(5)
                ' SerialPort.Write has no single-byte overload, so the byte goes through the
                ' String overload and is sent as its decimal text. For example, position 3 is sent
                ' as the character "3", and 25 below as "25".
                comP.Write(Convert.ToByte(obj_pos(0)))
                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0


                ' The stored position picks the matching label and the Light_offset entry one
                ' below it. For example, obj_pos(0) = 3 with Light_offset(2) = 0 sends "3" and
                ' then "25", and names RadioButton3 in the warning. A nonzero offset is sent in
                ' place of 25.
                If obj_pos(0) = 2 Then
                    display_obj = RadioButton2.Text
                    If Light_offset(1) <> 0 Then
                        comP.Write(Light_offset(1))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    Else
                        comP.Write(Convert.ToByte(25))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    End If

                ElseIf obj_pos(0) = 3 Then
                    display_obj = RadioButton3.Text
                    If Light_offset(2) <> 0 Then
                        comP.Write(Light_offset(2))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    Else
                        comP.Write(Convert.ToByte(25))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    End If
                ElseIf obj_pos(0) = 4 Then
                    display_obj = RadioButton4.Text
                    If Light_offset(3) <> 0 Then
                        comP.Write(Light_offset(3))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    Else
                        comP.Write(Convert.ToByte(25))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    End If
                ElseIf obj_pos(0) = 5 Then
                    display_obj = RadioButton5.Text
                    If Light_offset(4) <> 0 Then
                        comP.Write(Light_offset(4))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    Else
                        comP.Write(Convert.ToByte(25))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    End If
                ElseIf obj_pos(0) = 6 Then
                    display_obj = RadioButton6.Text
                    If Light_offset(5) <> 0 Then
                        comP.Write(Light_offset(5))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    Else
                        comP.Write(Convert.ToByte(25))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    End If
                ElseIf obj_pos(0) = 1 Then
                    display_obj = RadioButton1.Text
                    If Light_offset(0) <> 0 Then
                        comP.Write(Light_offset(0))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    Else
                        comP.Write(Convert.ToByte(25))
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    End If
                End If
                MessageBox.Show("The microscope's ready!", "Ready!", MessageBoxButtons.OK)
                ' display_obj names the position the controller was just told to use, so the user
                ' can confirm the nosepiece matches it.
                MessageBox.Show("PLEASE, CHECK POSITION '" + display_obj + "' BEFORE STARTING!!!", "WARNING", MessageBoxButtons.OK)

            End If
            ' From here on, checking any of RadioButton2–RadioButton6 sends its position command.
            ' Before this, the radio handlers send nothing.
            obj_change_ok = 1

            flagradio = 1
            start_close = 1

        End If

    End Sub
End Class
