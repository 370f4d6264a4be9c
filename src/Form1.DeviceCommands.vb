' Handles the form's buttons and its closing by filling six-byte command frames in the shared
' sendStr array and writing them to the serial port comP. Each motor, source and objective button
' fills all six bytes, writes them, and then pumps the message loop until the port's output buffer
' is empty, so the window keeps repainting while the bytes go out. The origin button also waits
' for the controller's reply. On closing, once start_close is 1, the user can save the checked
' source, the captions and Light_offset to a text file named after oldtitle, or reload the checked
' source from that file. The port then gets a stop frame and is closed. Restoring runs before the
' stop frame, so a frame sent by a restored radio button still goes out on the open port.
Imports System.IO
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public WithEvents Button22 As System.Windows.Forms.Button
    Public WithEvents Button21 As System.Windows.Forms.Button
    ''' <summary>
    ''' RadioButton1 to RadioButton6 hold the stored setup: their captions and which one is checked
    ''' are what closing saves and restores.
    ''' </summary>
    Public WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton

    'COMUNICATION PORT
    'recieveing status from the microcontroller
    'send string
    'register
    'register2
    'file reading
    'title


    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Result As MsgBoxResult
        ' When start_close is anything other than 1, the prompt is skipped and closing goes
        ' straight to the port shutdown at the end. The dialog offers no Cancel and e.Cancel is
        ' never set, so the form always closes.
        If start_close = 1 Then
            Result = MsgBox("Do you want to save the current configuration?", MsgBoxStyle.YesNo, "Save?")
            Select Case Result
                Case MsgBoxResult.Yes
                    ' reading_string is shared by both branches, so it is cleared before either
                    ' one fills it.
                    reading_string.Clear()
                    ' The file has 18 lines. First come the numbers 1 to 6, rotated to start at
                    ' the checked source. Then come the six captions in RadioButton1 to
                    ' RadioButton6 order, then Light_offset(0) to Light_offset(5). With
                    ' RadioButton3 checked the first six lines are 3, 4, 5, 6, 1, 2. If no radio
                    ' button is checked, the list stays empty and the file is left as it is: no
                    ' name or offset can have changed since the setup was loaded.
                    If RadioButton1.Checked = True Then
                        reading_string.Add(CStr(1))
                        reading_string.Add(CStr(2))
                        reading_string.Add(CStr(3))
                        reading_string.Add(CStr(4))
                        reading_string.Add(CStr(5))
                        reading_string.Add(CStr(6))

                        reading_string.Add(RadioButton1.Text)
                        reading_string.Add(RadioButton2.Text)
                        reading_string.Add(RadioButton3.Text)
                        reading_string.Add(RadioButton4.Text)
                        reading_string.Add(RadioButton5.Text)
                        reading_string.Add(RadioButton6.Text)

                        ' The No branch below reads back only the first entry, so the captions and
                        ' offsets written here are not restored by this method.
                        reading_string.Add(CStr(Light_offset(0)))
                        reading_string.Add(CStr(Light_offset(1)))
                        reading_string.Add(CStr(Light_offset(2)))
                        reading_string.Add(CStr(Light_offset(3)))
                        reading_string.Add(CStr(Light_offset(4)))
                        reading_string.Add(CStr(Light_offset(5)))
                    ElseIf RadioButton2.Checked = True Then
                        reading_string.Add(CStr(2))
                        reading_string.Add(CStr(3))
                        reading_string.Add(CStr(4))
                        reading_string.Add(CStr(5))
                        reading_string.Add(CStr(6))
                        reading_string.Add(CStr(1))

                        reading_string.Add(RadioButton1.Text)
                        reading_string.Add(RadioButton2.Text)
                        reading_string.Add(RadioButton3.Text)
                        reading_string.Add(RadioButton4.Text)
                        reading_string.Add(RadioButton5.Text)
                        reading_string.Add(RadioButton6.Text)

                        reading_string.Add(CStr(Light_offset(0)))
                        reading_string.Add(CStr(Light_offset(1)))
                        reading_string.Add(CStr(Light_offset(2)))
                        reading_string.Add(CStr(Light_offset(3)))
                        reading_string.Add(CStr(Light_offset(4)))
                        reading_string.Add(CStr(Light_offset(5)))
                    ElseIf RadioButton3.Checked = True Then
                        reading_string.Add(CStr(3))
                        reading_string.Add(CStr(4))
                        reading_string.Add(CStr(5))
                        reading_string.Add(CStr(6))
                        reading_string.Add(CStr(1))
                        reading_string.Add(CStr(2))

                        reading_string.Add(RadioButton1.Text)
                        reading_string.Add(RadioButton2.Text)
                        reading_string.Add(RadioButton3.Text)
                        reading_string.Add(RadioButton4.Text)
                        reading_string.Add(RadioButton5.Text)
                        reading_string.Add(RadioButton6.Text)

                        reading_string.Add(CStr(Light_offset(0)))
                        reading_string.Add(CStr(Light_offset(1)))
                        reading_string.Add(CStr(Light_offset(2)))
                        reading_string.Add(CStr(Light_offset(3)))
                        reading_string.Add(CStr(Light_offset(4)))
                        reading_string.Add(CStr(Light_offset(5)))
                    ElseIf RadioButton4.Checked = True Then
                        reading_string.Add(CStr(4))
                        reading_string.Add(CStr(5))
                        reading_string.Add(CStr(6))
                        reading_string.Add(CStr(1))
                        reading_string.Add(CStr(2))
                        reading_string.Add(CStr(3))

                        reading_string.Add(RadioButton1.Text)
                        reading_string.Add(RadioButton2.Text)
                        reading_string.Add(RadioButton3.Text)
                        reading_string.Add(RadioButton4.Text)
                        reading_string.Add(RadioButton5.Text)
                        reading_string.Add(RadioButton6.Text)

                        reading_string.Add(CStr(Light_offset(0)))
                        reading_string.Add(CStr(Light_offset(1)))
                        reading_string.Add(CStr(Light_offset(2)))
                        reading_string.Add(CStr(Light_offset(3)))
                        reading_string.Add(CStr(Light_offset(4)))
                        reading_string.Add(CStr(Light_offset(5)))
                    ElseIf RadioButton5.Checked = True Then
                        reading_string.Add(CStr(5))
                        reading_string.Add(CStr(6))
                        reading_string.Add(CStr(1))
                        reading_string.Add(CStr(2))
                        reading_string.Add(CStr(3))
                        reading_string.Add(CStr(4))

                        reading_string.Add(RadioButton1.Text)
                        reading_string.Add(RadioButton2.Text)
                        reading_string.Add(RadioButton3.Text)
                        reading_string.Add(RadioButton4.Text)
                        reading_string.Add(RadioButton5.Text)
                        reading_string.Add(RadioButton6.Text)

                        reading_string.Add(CStr(Light_offset(0)))
                        reading_string.Add(CStr(Light_offset(1)))
                        reading_string.Add(CStr(Light_offset(2)))
                        reading_string.Add(CStr(Light_offset(3)))
                        reading_string.Add(CStr(Light_offset(4)))
                        reading_string.Add(CStr(Light_offset(5)))
                    ElseIf RadioButton6.Checked = True Then
                        reading_string.Add(CStr(6))
                        reading_string.Add(CStr(1))
                        reading_string.Add(CStr(2))
                        reading_string.Add(CStr(3))
                        reading_string.Add(CStr(4))
                        reading_string.Add(CStr(5))

                        reading_string.Add(RadioButton1.Text)
                        reading_string.Add(RadioButton2.Text)
                        reading_string.Add(RadioButton3.Text)
                        reading_string.Add(RadioButton4.Text)
                        reading_string.Add(RadioButton5.Text)
                        reading_string.Add(RadioButton6.Text)

                        reading_string.Add(CStr(Light_offset(0)))
                        reading_string.Add(CStr(Light_offset(1)))
                        reading_string.Add(CStr(Light_offset(2)))
                        reading_string.Add(CStr(Light_offset(3)))
                        reading_string.Add(CStr(Light_offset(4)))
                        reading_string.Add(CStr(Light_offset(5)))
                    End If

                    ' Exit Select skips the file write but still reaches the port shutdown after
                    ' End Select.
                    If reading_string.Count = 0 Then Exit Select
                    ' File.Delete does not throw when the file is missing. Both the delete and
                    ' opening the writer with append set to False leave a file that holds only the
                    ' new entries.
                    File.Delete(oldtitle + ".txt")

                    'writing all the settings/name of the setup
                    Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(oldtitle + ".txt", False)
                        ' Indexes 0 to 17 match the entries added above. Every branch adds exactly
                        ' 18, so the Count check guarantees that all of them exist.
                        For i = 0 To 17
                            writer.WriteLine(reading_string(i))
                        Next
                        writer.Close()
                    End Using
                    Application.DoEvents()
                Case MsgBoxResult.No

                    reading_string.Clear()
                    ' obj_read holds strings. The byte from Convert.ToByte is stored as its text
                    ' and compared with the integers 1 to 6 below.
                    Dim obj_read(6) As String
                    ' Setting obj_change_ok to 1 before any radio button changes lets
                    ' RadioButton1_CheckedChanged send its frame when the restored source is 1 and
                    ' flagradio is non-zero.
                    obj_change_ok = 1

                    ' With nothing saved under this title there is nothing to restore, and closing
                    ' goes on to the stop frame. A file shorter than 18 lines gives Nothing for the
                    ' missing entries.
                    If Not File.Exists(oldtitle + ".txt") Then Exit Select
                    Using reader As StreamReader = File.OpenText(oldtitle + ".txt")
                        ' Exactly 18 lines are read, so reading_string gets the same layout as a
                        ' saved file, although only index 0 is used here.
                        For i = 0 To 17
                            reading_string.Add(reader.ReadLine())
                        Next
                        reader.Close()
                    End Using
                    ' The first entry is the number of the source that was checked at saving,
                    ' because the rotation always starts with it. Example: a file saved with
                    ' RadioButton4 checked begins with 4, so RadioButton4 is checked again. A
                    ' missing first entry (Nothing) converts to 0.
                    obj_read(0) = Convert.ToByte(reading_string(0))

                    ' Each branch sets all six buttons, so exactly one ends up checked. A value
                    ' outside 1 to 6, such as the 0 from a missing entry, changes none of them.
                    If obj_read(0) = 1 Then
                        RadioButton1.Checked = True
                        RadioButton2.Checked = False
                        RadioButton3.Checked = False
                        RadioButton4.Checked = False
                        RadioButton5.Checked = False
                        RadioButton6.Checked = False
                    ElseIf obj_read(0) = 2 Then
                        RadioButton1.Checked = False
                        RadioButton2.Checked = True
                        RadioButton3.Checked = False
                        RadioButton4.Checked = False
                        RadioButton5.Checked = False
                        RadioButton6.Checked = False
                    ElseIf obj_read(0) = 3 Then
                        RadioButton1.Checked = False
                        RadioButton2.Checked = False
                        RadioButton3.Checked = True
                        RadioButton4.Checked = False
                        RadioButton5.Checked = False
                        RadioButton6.Checked = False
                    ElseIf obj_read(0) = 4 Then
                        RadioButton1.Checked = False
                        RadioButton2.Checked = False
                        RadioButton3.Checked = False
                        RadioButton4.Checked = True
                        RadioButton5.Checked = False
                        RadioButton6.Checked = False
                    ElseIf obj_read(0) = 5 Then
                        RadioButton1.Checked = False
                        RadioButton2.Checked = False
                        RadioButton3.Checked = False
                        RadioButton4.Checked = False
                        RadioButton5.Checked = True
                        RadioButton6.Checked = False
                    ElseIf obj_read(0) = 6 Then
                        RadioButton1.Checked = False
                        RadioButton2.Checked = False
                        RadioButton3.Checked = False
                        RadioButton4.Checked = False
                        RadioButton5.Checked = False
                        RadioButton6.Checked = True
                    End If

                    Application.DoEvents()
            End Select
        End If
        ' Runs after the save or restore prompt, and without it before a setup was chosen: the port
        ' gets its stop frame and is closed, unless it was never opened or is already closed.
        If comP IsNot Nothing AndAlso comP.IsOpen Then
            ' All six bytes are set because sendStr still holds whatever frame the last handler
            ' left in it.
            sendStr(0) = &HA                                       ' ALL CLOSING COMUNICATION
            sendStr(1) = 2
            sendStr(2) = 0
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
            comP.Write(sendStr, 0, 6)   'STOP ALL
            'CLOSE SERIAL CONNECTION
            comP.Close()
        End If
    End Sub


    '///////////////////////SLIDER MOTOR///////////////////////////

    'X AXIS 1
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' CheckBox1 changes only the last byte: 3 when it is checked, 0 when it is not. The other
        ' five bytes are the same in both branches, and the same holds for every motor, source and
        ' objective handler below.
        If CheckBox1.Checked = True Then
            ' Under this section's labels, bytes 0 and 2 together pick the axis: X is 1 and 1, Y
            ' is 2 and 1, Z is 1 and 2, F is 2 and 2. Within each button pair, byte 1 is the only
            ' difference: 1 here and 0 in Button4.
            sendStr(0) = 1 'MOTOR(X/Y/Z/F/W/D),'DEVICE_SELECTION(1,2,3...) 
            sendStr(1) = 1 'DIRECTION
            sendStr(2) = 1 'OPERATION(STEP MODALITY= 0,RUN MODALITY=1)
            sendStr(3) = 0 'SENDSTR BYEND3
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 1 'MOTOR(X/Y/Z),DEVICE_SELECTION(1,2,3...)
            sendStr(1) = 1 'DIRECTION(FORWARD FALSE)=0, (BACKWARD/UP/RIGHT TRUE)=1
            sendStr(2) = 1 'OPERATION(STEP = 0,RUN MODALITY=1)
            sendStr(3) = 0 'SENDSTR BYEND3
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        ' Write throws if comP is not open, so the port must be opened before these buttons are
        ' used. The loop keeps the window responsive and returns only once BytesToWrite reaches 0.
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub

    'X AXIS 2
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Mirror of Button3 with byte 1 cleared. The frame is 1, 0, 1, 0, 0, then 3 or 0.
        If CheckBox1.Checked = True Then
            sendStr(0) = 1
            sendStr(1) = 0
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 1
            sendStr(1) = 0
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub

    'Y AXIS
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' In the Y pair, byte 0 is 2 and byte 2 is 1. Button1 sends 0 in byte 1 and Button2 sends
        ' 1, the reverse of the X pair's order by button number.
        If CheckBox1.Checked = True Then
            sendStr(0) = 2
            sendStr(1) = 0
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 2
            sendStr(1) = 0
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = 2
            sendStr(1) = 1
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 2
            sendStr(1) = 1
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub

    'Z AXIS
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' The Z pair uses the same first byte, 1, as the X pair and differs from it only in byte
        ' 2, which is 2.
        If CheckBox1.Checked = True Then
            sendStr(0) = 1
            sendStr(1) = 1
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 1
            sendStr(1) = 1
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    ''' <summary>
    ''' Button16 sends 1, 0, 2: the Z frame with byte 1 cleared.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = 1
            sendStr(1) = 0
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 1
            sendStr(1) = 0
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub

    'F AXIS
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' The F pair has 2 in both byte 0 and byte 2. Button13 sends 0 in byte 1 and Button14
        ' sends 1.
        If CheckBox1.Checked = True Then
            sendStr(0) = 2
            sendStr(1) = 0
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 2
            sendStr(1) = 0
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = 2
            sendStr(1) = 1
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 2
            sendStr(1) = 1
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    '///////////////////////SELECTION SOURCE 1///////////////////////////
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'move
        If CheckBox1.Checked = True Then
            ' Source frames start with 6, 2. Byte 2 is the source (1 in this section, 2 in the
            ' next) and byte 3 is the position from 1 to 4. Example: Button7 sends 6, 2, 1, 3, 0,
            ' then 3 or 0.
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (1)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (1)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    ''' <summary>
    ''' Button8 picks position 2 of source 1. Button numbers do not follow position order: Button5,
    ''' 8, 7 and 6 send positions 1, 2, 3 and 4.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (2)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (2)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (3)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (3)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (4)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (1)
            sendStr(3) = (4)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    '///////////////////////SELECTION SOURCE 2///////////////////////////
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Source 2 frames differ from source 1 frames only in byte 2. Button10, 9, 11 and 12 send
        ' positions 1, 2, 3 and 4.
        If CheckBox1.Checked = True Then
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (1)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (1)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (2)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (2)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (3)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (3)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (4)
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = (6)
            sendStr(1) = (2)
            sendStr(2) = (2)
            sendStr(3) = (4)
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub

    '///////////////////////OBJECTIVE SELECTION///////////////////////////'
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Objective frames start with 3. In bytes 1 and 2, Button17 to Button20 send (1,1), (0,1),
        ' (1,2) and (0,2).
        If CheckBox1.Checked = True Then
            sendStr(0) = 3
            sendStr(1) = 1
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 3
            sendStr(1) = 1
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = 3
            sendStr(1) = 0
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 3
            sendStr(1) = 0
            sendStr(2) = 1
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = 3
            sendStr(1) = 1
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 3
            sendStr(1) = 1
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        If CheckBox1.Checked = True Then
            sendStr(0) = 3
            sendStr(1) = 0
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 3
        Else
            sendStr(0) = 3
            sendStr(1) = 0
            sendStr(2) = 2
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
        End If
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
    End Sub
    '///////////////////////////////////////////////////////////////////////
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' Button21 and Button22 send the same frame except for byte 4, which is 2 here and 1
        ' there. CheckBox1 has no effect on either of them.
        sendStr(0) = (0)
        sendStr(1) = (2)
        sendStr(2) = (0)
        sendStr(3) = (0)
        sendStr(4) = (2)
        sendStr(5) = (0)
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
        ' Each button disables itself and enables the other. Clicks therefore alternate, and this
        ' pair never sends the same frame twice in a row.
        Button22.Enabled = True
        Button21.Enabled = False
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        sendStr(0) = (0)
        sendStr(1) = (2)
        sendStr(2) = (0)
        sendStr(3) = (0)
        sendStr(4) = (1)
        sendStr(5) = (0)
        comP.Write(sendStr, 0, 6) 'STOP RUN
        Do
            Application.DoEvents()
        Loop Until comP.BytesToWrite = 0
        Button22.Enabled = False
        Button21.Enabled = True
    End Sub
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Dim Result As MsgBoxResult
        Result = MsgBox("Are you sure to reset the current postion to the origin?", MsgBoxStyle.YesNo, "RESET POSITION?")
        Select Case Result
            Case MsgBoxResult.Yes
                ' Disabling the whole form blocks clicks on it while DoEvents runs in the waits
                ' below, so no button handler on this form can rewrite sendStr in the meantime.
                Me.Enabled = False
                ' The origin frame is 0, 2, 0, 0, 0, 1. Its leading bytes match Button21 and
                ' Button22, but the last byte is set instead of byte 4.
                sendStr(0) = (0)
                sendStr(1) = (2)
                sendStr(2) = (0)
                sendStr(3) = (0)
                sendStr(4) = (0)
                sendStr(5) = (1)
                comP.Write(sendStr, 0, 6) 'STOP RUN
                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0
                ' The form stays disabled until at least one byte arrives from the controller, or
                ' for a minute at most. ok is cleared first, so that when nothing arrives no earlier
                ' reply is taken for the origin.
                ok = 0
                ' The wait ends at the first received byte or after more than 60 seconds,
                ' whichever comes first. If nothing arrives, the read loop below is skipped and ok
                ' stays 0.
                Dim asked As Date = Date.Now
                Do
                    Application.DoEvents()
                Loop Until comP.BytesToRead > 0 Or (Date.Now - asked).TotalSeconds > 60
                ' Every waiting byte is read, and only the last one stays in ok. The 2 ms pause
                ' lets bytes still on the line arrive before BytesToRead is checked again.
                ' Example: if &H21 then &H48 arrive, ok ends as &H48 and the message shows; if
                ' &H48 then &H21 arrive, nothing is shown.
                While (comP.BytesToRead > 0)
                    ok = CByte(comP.ReadByte())
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                End While
                ' The confirmation shows only when that last byte is &H48. Any other final byte, or
                ' none, re-enables the form without a message.
                If (ok = &H48) Then
                    MessageBox.Show("Origin reached.", "WARNING", MessageBoxButtons.OK)
                End If
                Me.Enabled = True
            Case MsgBoxResult.No
        End Select
    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' While flagradio is 0, checking RadioButton1 sends nothing, whatever obj_change_ok holds.
        If flagradio <> 0 Then
            ' CheckedChanged fires both when a button is checked and when it is unchecked. The
            ' Checked test limits sending to the moment RadioButton1 becomes checked, and only
            ' while obj_change_ok is 1, which the restore branch of FormClosing sets.
            If RadioButton1.Checked = True And obj_change_ok = 1 Then

                If CheckBox2.Checked = False Then
                    ' Without CheckBox2, the last byte is the fixed value 2, and Light_offset is
                    ' not used.
                    sendStr(0) = 8 'MIRROR PROTECTION,DEVICE_SELECTION(1,2,3...) 
                    sendStr(1) = 2 'DIRECTION
                    sendStr(2) = 0 'OPERATION(STEP MODALITY= 0,RUN MODALITY=1) 
                    sendStr(3) = 0 'SENDSTR BYEND3
                    sendStr(4) = 3
                    sendStr(5) = 2
                    comP.Write(sendStr, 0, 6) 'STOP RUN
                    Do
                        Application.DoEvents()
                    Loop Until comP.BytesToWrite = 0
                Else
                    If CheckBox2.Checked = True Then
                        sendStr(0) = 8 'MIRROR PROTECTION,DEVICE_SELECTION(1,2,3...) 
                        sendStr(1) = 2 'DIRECTION
                        sendStr(2) = 0 'OPERATION(STEP MODALITY= 0,RUN MODALITY=1) 
                        sendStr(3) = 0 'SENDSTR BYEND3
                        sendStr(4) = 3
                        ' The last byte is Light_offset(0) plus 2. An offset of 5 gives 7, and an
                        ' offset of 0 gives the same 2 as the unchecked case. A sum outside 0 to
                        ' 255 makes Convert.ToByte throw before anything is written.
                        sendStr(5) = Convert.ToByte(Light_offset(0) + 2)
                        comP.Write(sendStr, 0, 6) 'STOP RUN
                        Do
                            Application.DoEvents()
                        Loop Until comP.BytesToWrite = 0
                    End If
                End If
            End If
        End If
    End Sub
End Class
