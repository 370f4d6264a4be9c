' Stores and sends a light value chosen from an objective radio (RadioButton11 to RadioButton20)
' and a level radio (RadioButton7, 8, 10 or 9). Each objective step adds 5 (5 to 50), and the
' level adds 0, 20 or 50, so the value runs from 5 to 100. Button26 writes the value into the
' shared Light_offset slot of the checked position and rewrites an 18-line text file from all six
' slots. Button28 starts output from either the stored slot or the live selection, Button31 stops
' it, and the RadioButton7/8 handlers resend while flagradio is 1. All senders share sendStr and
' comP, send 6-byte frames, and block in a DoEvents loop until the port's output buffer is empty.
Imports System.IO.Ports
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the light value for the checked position and then regenerates the whole file. The
    ''' value comes from the objective and level radios and goes into Light_offset at the index of
    ''' the checked position radio (RadioButton1 to RadioButton6 map to index 0 to 5). The other
    ''' five slots are written back unchanged from memory, so earlier stored values survive.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click

        '########change light row #########
        Dim temp As Byte
        ' The base is 5 times the objective's place in RadioButton11 to RadioButton20.
        ' RadioButton7 adds nothing, RadioButton8 and RadioButton10 both add 20, and RadioButton9
        ' adds 50. If no objective or level radio is checked, temp keeps its Byte default of 0,
        ' and 0 is stored. Example: RadioButton13 with RadioButton9 gives 15 + 50 = 65.
        If RadioButton11.Checked = True Then  'if new objective is set to 4x
            If RadioButton7.Checked = True Then
                temp = 5
            ElseIf RadioButton8.Checked = True Then
                temp = 25
            ElseIf RadioButton10.Checked = True Then
                temp = 25
            ElseIf RadioButton9.Checked = True Then
                temp = 55
            End If
        ElseIf RadioButton12.Checked = True Then   'if new objective is set to 10x
            If RadioButton7.Checked = True Then
                temp = 10
            ElseIf RadioButton8.Checked = True Then
                temp = 30
            ElseIf RadioButton10.Checked = True Then
                temp = 30
            ElseIf RadioButton9.Checked = True Then
                temp = 60
            End If
        ElseIf RadioButton13.Checked = True Then   'if new objective is set to 20x
            If RadioButton7.Checked = True Then
                temp = 15
            ElseIf RadioButton8.Checked = True Then
                temp = 35
            ElseIf RadioButton10.Checked = True Then
                temp = 35
            ElseIf RadioButton9.Checked = True Then
                temp = 65
            End If
        ElseIf RadioButton14.Checked = True Then   'if new objective is set to 40x
            If RadioButton7.Checked = True Then
                temp = 20
            ElseIf RadioButton8.Checked = True Then
                temp = 40
            ElseIf RadioButton10.Checked = True Then
                temp = 40
            ElseIf RadioButton9.Checked = True Then
                temp = 70
            End If
        ElseIf RadioButton15.Checked = True Then   'if new objective is set to 100x
            If RadioButton7.Checked = True Then
                temp = 25
            ElseIf RadioButton8.Checked = True Then
                temp = 45
            ElseIf RadioButton10.Checked = True Then
                temp = 45
            ElseIf RadioButton9.Checked = True Then
                temp = 75
            End If
            'start of second page
        ElseIf RadioButton16.Checked = True Then   'if new objective is set to 4x
            If RadioButton7.Checked = True Then
                temp = 30
            ElseIf RadioButton8.Checked = True Then
                temp = 50
            ElseIf RadioButton10.Checked = True Then
                temp = 50
            ElseIf RadioButton9.Checked = True Then
                temp = 80
            End If
        ElseIf RadioButton17.Checked = True Then   'if new objective is set to 10x
            If RadioButton7.Checked = True Then
                temp = 35
            ElseIf RadioButton8.Checked = True Then
                temp = 55
            ElseIf RadioButton10.Checked = True Then
                temp = 55
            ElseIf RadioButton9.Checked = True Then
                temp = 85
            End If
        ElseIf RadioButton18.Checked = True Then   'if new objective is set to 20x
            If RadioButton7.Checked = True Then
                temp = 40
            ElseIf RadioButton8.Checked = True Then
                temp = 60
            ElseIf RadioButton10.Checked = True Then
                temp = 60
            ElseIf RadioButton9.Checked = True Then
                temp = 90
            End If
        ElseIf RadioButton19.Checked = True Then   'if new objective is set to 40x
            If RadioButton7.Checked = True Then
                temp = 45
            ElseIf RadioButton8.Checked = True Then
                temp = 65
            ElseIf RadioButton10.Checked = True Then
                temp = 65
            ElseIf RadioButton9.Checked = True Then
                temp = 95
            End If
        ElseIf RadioButton20.Checked = True Then   'if new objective is set to 100x
            If RadioButton7.Checked = True Then
                temp = 50
            ElseIf RadioButton8.Checked = True Then
                temp = 70
            ElseIf RadioButton10.Checked = True Then
                temp = 70
            ElseIf RadioButton9.Checked = True Then
                ' This is the table's maximum: RadioButton20 with RadioButton9 gives 50 + 50 =
                ' 100.
                temp = 100
            End If
        End If

        ' Only one slot changes, chosen by the position radio; for example, RadioButton4 writes
        ' Light_offset(3). With no position radio checked nothing is stored, and the record below
        ' stays empty.
        If RadioButton1.Checked = True Then
            Light_offset(0) = temp
        ElseIf RadioButton2.Checked = True Then
            Light_offset(1) = temp
        ElseIf RadioButton3.Checked = True Then
            Light_offset(2) = temp
        ElseIf RadioButton4.Checked = True Then
            Light_offset(3) = temp
        ElseIf RadioButton5.Checked = True Then
            Light_offset(4) = temp
        ElseIf RadioButton6.Checked = True Then
            Light_offset(5) = temp
        End If

        '############up to here change light row####################


        reading_string.Clear()
        ' The record has three blocks of six entries. The first holds the position numbers 1 to 6,
        ' rotated so the checked position comes first. The second holds the six position captions
        ' and the third the six Light_offset values, both in fixed order. Only the first block
        ' depends on the selection.
        If RadioButton1.Checked = True Then
            reading_string.Add(1)
            reading_string.Add(2)
            reading_string.Add(3)
            reading_string.Add(4)
            reading_string.Add(5)
            reading_string.Add(6)
            ' Captions are saved as the radios currently display them, so renaming a position
            ' radio changes the seventh to twelfth lines of the file.
            reading_string.Add(RadioButton1.Text)
            reading_string.Add(RadioButton2.Text)
            reading_string.Add(RadioButton3.Text)
            reading_string.Add(RadioButton4.Text)
            reading_string.Add(RadioButton5.Text)
            reading_string.Add(RadioButton6.Text)
            ' The last six entries hold every slot, not just the one changed above, so the file
            ' always carries the full table of six light values.
            reading_string.Add(Light_offset(0))
            reading_string.Add(Light_offset(1))
            reading_string.Add(Light_offset(2))
            reading_string.Add(Light_offset(3))
            reading_string.Add(Light_offset(4))
            reading_string.Add(Light_offset(5))
        ElseIf RadioButton2.Checked = True Then
            ' Rotation example: with RadioButton2 checked the first block reads 2, 3, 4, 5, 6, 1.
            ' The sequence starts at the checked position and wraps from 6 back to 1.
            reading_string.Add(2)
            reading_string.Add(3)
            reading_string.Add(4)
            reading_string.Add(5)
            reading_string.Add(6)
            reading_string.Add(1)
            reading_string.Add(RadioButton1.Text)
            reading_string.Add(RadioButton2.Text)
            reading_string.Add(RadioButton3.Text)
            reading_string.Add(RadioButton4.Text)
            reading_string.Add(RadioButton5.Text)
            reading_string.Add(RadioButton6.Text)
            reading_string.Add(Light_offset(0))
            reading_string.Add(Light_offset(1))
            reading_string.Add(Light_offset(2))
            reading_string.Add(Light_offset(3))
            reading_string.Add(Light_offset(4))
            reading_string.Add(Light_offset(5))
        ElseIf RadioButton3.Checked = True Then
            reading_string.Add(3)
            reading_string.Add(4)
            reading_string.Add(5)
            reading_string.Add(6)
            reading_string.Add(1)
            reading_string.Add(2)
            reading_string.Add(RadioButton1.Text)
            reading_string.Add(RadioButton2.Text)
            reading_string.Add(RadioButton3.Text)
            reading_string.Add(RadioButton4.Text)
            reading_string.Add(RadioButton5.Text)
            reading_string.Add(RadioButton6.Text)
            reading_string.Add(Light_offset(0))
            reading_string.Add(Light_offset(1))
            reading_string.Add(Light_offset(2))
            reading_string.Add(Light_offset(3))
            reading_string.Add(Light_offset(4))
            reading_string.Add(Light_offset(5))
        ElseIf RadioButton4.Checked = True Then
            ' With RadioButton4 the first block reads 4, 5, 6, 1, 2, 3, following the same wrap
            ' rule.
            reading_string.Add(4)
            reading_string.Add(5)
            reading_string.Add(6)
            reading_string.Add(1)
            reading_string.Add(2)
            reading_string.Add(3)

            reading_string.Add(RadioButton1.Text)
            reading_string.Add(RadioButton2.Text)
            reading_string.Add(RadioButton3.Text)
            reading_string.Add(RadioButton4.Text)
            reading_string.Add(RadioButton5.Text)
            reading_string.Add(RadioButton6.Text)
            reading_string.Add(Light_offset(0))
            reading_string.Add(Light_offset(1))
            reading_string.Add(Light_offset(2))
            reading_string.Add(Light_offset(3))
            reading_string.Add(Light_offset(4))
            reading_string.Add(Light_offset(5))
        ElseIf RadioButton5.Checked = True Then
            reading_string.Add(5)
            reading_string.Add(6)
            reading_string.Add(1)
            reading_string.Add(2)
            reading_string.Add(3)
            reading_string.Add(4)
            reading_string.Add(RadioButton1.Text)
            reading_string.Add(RadioButton2.Text)
            reading_string.Add(RadioButton3.Text)
            reading_string.Add(RadioButton4.Text)
            reading_string.Add(RadioButton5.Text)
            reading_string.Add(RadioButton6.Text)
            reading_string.Add(Light_offset(0))
            reading_string.Add(Light_offset(1))
            reading_string.Add(Light_offset(2))
            reading_string.Add(Light_offset(3))
            reading_string.Add(Light_offset(4))
            reading_string.Add(Light_offset(5))
        ElseIf RadioButton6.Checked = True Then
            ' The last position starts the rotation at 6 and then wraps straight to 1.
            reading_string.Add(6)
            reading_string.Add(1)
            reading_string.Add(2)
            reading_string.Add(3)
            reading_string.Add(4)
            reading_string.Add(5)
            reading_string.Add(RadioButton1.Text)
            reading_string.Add(RadioButton2.Text)
            reading_string.Add(RadioButton3.Text)
            reading_string.Add(RadioButton4.Text)
            reading_string.Add(RadioButton5.Text)
            reading_string.Add(RadioButton6.Text)
            reading_string.Add(Light_offset(0))
            reading_string.Add(Light_offset(1))
            reading_string.Add(Light_offset(2))
            reading_string.Add(Light_offset(3))
            reading_string.Add(Light_offset(4))
            reading_string.Add(Light_offset(5))
        End If

        ' save into the file; with no position checked nothing was stored, and the file is left
        ' as it is.
        If reading_string.Count = 0 Then Exit Sub
        ' The file name is oldtitle plus ".txt", resolved against the process's current directory
        ' unless oldtitle includes a folder. File.Delete raises no error when the file does not
        ' exist. The writer below also opens with append set to False, so the file is replaced,
        ' not extended.
        File.Delete(oldtitle & ".txt")
        ' Using disposes the writer even if a WriteLine throws; any exception still leaves this
        ' handler, so the message below is not shown.
        Using write As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(oldtitle & ".txt", False)


            ' The loop expects exactly 18 entries. The loop counter is the form's Byte field i, so
            ' it holds 18 afterwards.
            For i = 0 To 17
                ' Each entry becomes one text line through its string form, giving an 18-line
                ' file: rotated position numbers, captions, then light values.
                write.WriteLine(reading_string(i))
            Next
            write.Close()
        End Using
        ' Reached only after all 18 lines have been written and the writer is closed.
        MessageBox.Show("The light level has been sotred and coupled with the current objective.", "ALC", MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' Starts light output. It swaps which of Button28 and Button31 can be clicked, unlocks
    ''' GroupBox4 and GroupBox6, then sends one 6-byte frame starting with 12. With CheckBox2
    ''' checked the value comes from the stored Light_offset slot of the checked position. Otherwise
    ''' it is derived from the radios by the same table as in Button26_Click.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        ' While Button28 is disabled it cannot be clicked again, even while the DoEvents wait
        ' below processes other UI events.
        Button28.Enabled = False
        Button31.Enabled = True
        GroupBox4.Enabled = True
        GroupBox6.Enabled = True
        Dim temp As Byte
        ' The stored-mode frame is 12, slot value + 2, 0, 0, 3, 0. Nothing is sent in this mode
        ' unless obj_change_ok equals 1 and a position radio is checked. The buttons and group
        ' boxes above are switched either way.
        If CheckBox2.Checked = True Then   ' modi automatic light alc

            ' And evaluates both operands, but both are plain reads, so that has no effect here.
            ' The same obj_change_ok test guards each of the six branches.
            If RadioButton1.Checked = True And obj_change_ok = 1 Then
                sendStr(0) = 12
                ' Convert.ToByte throws OverflowException if the sum leaves the range 0 to 255.
                ' Values that Button26_Click stores are at most 100, so the byte sent from them is
                ' at most 102. Example: a stored 45 goes out as 47.
                sendStr(1) = Convert.ToByte(Light_offset(0) + 2)
                sendStr(2) = 0
                sendStr(3) = 0
                ' The fifth byte is 3 in this stored-mode frame and 0 in the live-selection frame
                ' further down. Apart from the value byte, it is the only byte that differs
                ' between the two modes; the first byte is 12 in both.
                sendStr(4) = 3
                sendStr(5) = 0
                ' Sends bytes 0 to 5 of the shared sendStr buffer, so sendStr must hold at least
                ' six entries.
                comP.Write(sendStr, 0, 6)
                ' Wait for the sending process to finish.
                Do
                    ' DoEvents keeps the form responsive while the output buffer drains. It also
                    ' lets other event handlers run inside this loop, and any of them that fills
                    ' sendStr and writes to comP may do so before this loop ends.
                    System.Windows.Forms.Application.DoEvents()
                Loop Until comP.BytesToWrite = 0


            ElseIf RadioButton2.Checked = True And obj_change_ok = 1 Then
                ' Same frame, taken from slot 1 for position 2; each position radio maps to the
                ' slot one index lower than its number.
                sendStr(0) = 12
                sendStr(1) = Convert.ToByte(Light_offset(1) + 2)
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0
                comP.Write(sendStr, 0, 6)
                ' Wait for the sending process to finish.
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until comP.BytesToWrite = 0

            ElseIf RadioButton3.Checked = True And obj_change_ok = 1 Then
                sendStr(0) = 12
                sendStr(1) = Convert.ToByte(Light_offset(2) + 2)
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0
                comP.Write(sendStr, 0, 6)
                ' Wait for the sending process to finish.
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until comP.BytesToWrite = 0


            ElseIf RadioButton4.Checked = True And obj_change_ok = 1 Then

                sendStr(0) = 12
                sendStr(1) = Convert.ToByte(Light_offset(3) + 2)
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0
                comP.Write(sendStr, 0, 6)
                ' Wait for the sending process to finish.
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until comP.BytesToWrite = 0


            ElseIf RadioButton5.Checked = True And obj_change_ok = 1 Then
                sendStr(0) = 12
                sendStr(1) = Convert.ToByte(Light_offset(4) + 2)
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0
                comP.Write(sendStr, 0, 6)
                ' Wait for the sending process to finish.
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until comP.BytesToWrite = 0

            ElseIf RadioButton6.Checked = True And obj_change_ok = 1 Then
                sendStr(0) = 12
                sendStr(1) = Convert.ToByte(Light_offset(5) + 2)
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0
                comP.Write(sendStr, 0, 6)
                ' Wait for the sending process to finish.
                Do
                    System.Windows.Forms.Application.DoEvents()
                Loop Until comP.BytesToWrite = 0

            End If
        ElseIf CheckBox2.Checked = False Then

            ' Live mode repeats the objective and level table from Button26_Click and from the two
            ' CheckedChanged handlers. A value changed in one copy must be changed in all of them,
            ' or the sent and stored values drift apart. Example: RadioButton17 with RadioButton8
            ' gives 35 + 20 = 55.
            If RadioButton11.Checked = True Then  'if new objective is set to 4x
                If RadioButton7.Checked = True Then
                    temp = 5
                ElseIf RadioButton8.Checked = True Then
                    temp = 25
                ElseIf RadioButton10.Checked = True Then
                    temp = 25
                ElseIf RadioButton9.Checked = True Then
                    temp = 55
                End If
            ElseIf RadioButton12.Checked = True Then   'if new objective is set to 10x
                If RadioButton7.Checked = True Then
                    temp = 10
                ElseIf RadioButton8.Checked = True Then
                    temp = 30
                ElseIf RadioButton10.Checked = True Then
                    temp = 30
                ElseIf RadioButton9.Checked = True Then
                    temp = 60
                End If
            ElseIf RadioButton13.Checked = True Then   'if new objective is set to 20x
                If RadioButton7.Checked = True Then
                    temp = 15
                ElseIf RadioButton8.Checked = True Then
                    temp = 35
                ElseIf RadioButton10.Checked = True Then
                    temp = 35
                ElseIf RadioButton9.Checked = True Then
                    temp = 65
                End If
            ElseIf RadioButton14.Checked = True Then   'if new objective is set to 40x
                If RadioButton7.Checked = True Then
                    temp = 20
                ElseIf RadioButton8.Checked = True Then
                    temp = 40
                ElseIf RadioButton10.Checked = True Then
                    temp = 40
                ElseIf RadioButton9.Checked = True Then
                    temp = 70
                End If
            ElseIf RadioButton15.Checked = True Then   'if new objective is set to 100x
                If RadioButton7.Checked = True Then
                    temp = 25
                ElseIf RadioButton8.Checked = True Then
                    temp = 45
                ElseIf RadioButton10.Checked = True Then
                    temp = 45
                ElseIf RadioButton9.Checked = True Then
                    temp = 75
                End If
                'start of second page
            ElseIf RadioButton16.Checked = True Then   'if new objective is set to 4x
                If RadioButton7.Checked = True Then
                    temp = 30
                ElseIf RadioButton8.Checked = True Then
                    temp = 50
                ElseIf RadioButton10.Checked = True Then
                    temp = 50
                ElseIf RadioButton9.Checked = True Then
                    temp = 80
                End If
            ElseIf RadioButton17.Checked = True Then   'if new objective is set to 10x
                If RadioButton7.Checked = True Then
                    temp = 35
                ElseIf RadioButton8.Checked = True Then
                    temp = 55
                ElseIf RadioButton10.Checked = True Then
                    temp = 55
                ElseIf RadioButton9.Checked = True Then
                    temp = 85
                End If
            ElseIf RadioButton18.Checked = True Then   'if new objective is set to 20x
                If RadioButton7.Checked = True Then
                    temp = 40
                ElseIf RadioButton8.Checked = True Then
                    temp = 60
                ElseIf RadioButton10.Checked = True Then
                    temp = 60
                ElseIf RadioButton9.Checked = True Then
                    temp = 90
                End If
            ElseIf RadioButton19.Checked = True Then   'if new objective is set to 40x
                If RadioButton7.Checked = True Then
                    temp = 45
                ElseIf RadioButton8.Checked = True Then
                    temp = 65
                ElseIf RadioButton10.Checked = True Then
                    temp = 65
                ElseIf RadioButton9.Checked = True Then
                    temp = 95
                End If
            ElseIf RadioButton20.Checked = True Then   'if new objective is set to 100x
                If RadioButton7.Checked = True Then
                    temp = 50
                ElseIf RadioButton8.Checked = True Then
                    temp = 70
                ElseIf RadioButton10.Checked = True Then
                    temp = 70
                ElseIf RadioButton9.Checked = True Then
                    temp = 100
                End If
            End If


            ' The live-mode frame is 12, temp + 2, 0, 0, 0, 0. Unlike stored mode, it is sent
            ' without checking obj_change_ok and without needing a position radio.
            sendStr(0) = 12
            ' With temp at most 100 the sum is at most 102, which fits in a byte. If no objective
            ' or level radio is checked, temp is 0 and 2 is sent. Example: 55 goes out as 57.
            sendStr(1) = temp + 2
            sendStr(2) = 0
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
            comP.Write(sendStr, 0, 6)
            ' Wait for the sending process to finish.
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until comP.BytesToWrite = 0
        End If
    End Sub

    ''' <summary>
    ''' Stops light output. It re-enables Button28, disables itself, locks GroupBox4 and GroupBox6
    ''' again, and sends the fixed frame 10, 2, 0, 0, 0, 0. That frame carries no stored or derived
    ''' light value.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        Button28.Enabled = True
        Button31.Enabled = False

        GroupBox4.Enabled = False
        GroupBox6.Enabled = False
        ' Get the serial port to send
        sendStr(0) = 10
        sendStr(1) = 2
        sendStr(2) = 0
        sendStr(3) = 0
        sendStr(4) = 0
        sendStr(5) = 0
        ' Uses the same shared sendStr buffer as the start and radio handlers, so the first two
        ' bytes overwrite whatever the previous send left there.
        comP.Write(sendStr, 0, 6)
        ' Wait for the sending process to finish.
        Do
            ' Same drain wait as in the start handler: it returns only once BytesToWrite reaches
            ' 0, and other handlers may run meanwhile.
            System.Windows.Forms.Application.DoEvents()
        Loop Until comP.BytesToWrite = 0

    End Sub

    ''' <summary>
    ''' Resends the light value when the level selection changes, but only while flagradio equals 1.
    ''' The value comes from whichever level radio is checked when the handler runs, not from the
    ''' one that raised the event. The table is the same as in Button26_Click, with level as the
    ''' outer choice and objective as the inner one.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged
        Dim temp As Byte
        ' flagradio gates all sending. While it is not 1, changing a radio only updates the form
        ' and nothing goes to the port.
        If (flagradio = 1) Then
            ' CheckedChanged fires both when RadioButton7 becomes checked and when it becomes
            ' unchecked. In either case the chain below reads the current state of all four level
            ' radios. Example: RadioButton9 with RadioButton14 gives 20 + 50 = 70.
            If RadioButton7.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 5
                ElseIf RadioButton12.Checked = True Then
                    temp = 10
                ElseIf RadioButton13.Checked = True Then
                    temp = 15
                ElseIf RadioButton14.Checked = True Then
                    temp = 20
                ElseIf RadioButton15.Checked = True Then
                    temp = 25
                ElseIf RadioButton16.Checked = True Then
                    temp = 30
                ElseIf RadioButton17.Checked = True Then
                    temp = 35
                ElseIf RadioButton18.Checked = True Then
                    temp = 40
                ElseIf RadioButton19.Checked = True Then
                    temp = 45
                ElseIf RadioButton20.Checked = True Then
                    temp = 50
                End If
            ElseIf RadioButton8.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 25
                ElseIf RadioButton12.Checked = True Then
                    temp = 30
                ElseIf RadioButton13.Checked = True Then
                    temp = 35
                ElseIf RadioButton14.Checked = True Then
                    temp = 40
                ElseIf RadioButton15.Checked = True Then
                    temp = 45
                ElseIf RadioButton16.Checked = True Then
                    temp = 50
                ElseIf RadioButton17.Checked = True Then
                    temp = 55
                ElseIf RadioButton18.Checked = True Then
                    temp = 60
                ElseIf RadioButton19.Checked = True Then
                    temp = 65
                ElseIf RadioButton20.Checked = True Then
                    temp = 70
                End If
            ElseIf RadioButton10.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 25
                ElseIf RadioButton12.Checked = True Then
                    temp = 30
                ElseIf RadioButton13.Checked = True Then
                    temp = 35
                ElseIf RadioButton14.Checked = True Then
                    temp = 40
                ElseIf RadioButton15.Checked = True Then
                    temp = 45
                ElseIf RadioButton16.Checked = True Then
                    temp = 50
                ElseIf RadioButton17.Checked = True Then
                    temp = 55
                ElseIf RadioButton18.Checked = True Then
                    temp = 60
                ElseIf RadioButton19.Checked = True Then
                    temp = 65
                ElseIf RadioButton20.Checked = True Then
                    temp = 70
                End If
            ElseIf RadioButton9.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 55
                ElseIf RadioButton12.Checked = True Then
                    temp = 60
                ElseIf RadioButton13.Checked = True Then
                    temp = 65
                ElseIf RadioButton14.Checked = True Then
                    temp = 70
                ElseIf RadioButton15.Checked = True Then
                    temp = 75
                ElseIf RadioButton16.Checked = True Then
                    temp = 80
                ElseIf RadioButton17.Checked = True Then
                    temp = 85
                ElseIf RadioButton18.Checked = True Then
                    temp = 90
                ElseIf RadioButton19.Checked = True Then
                    temp = 95
                ElseIf RadioButton20.Checked = True Then
                    temp = 100
                End If
            End If

            ' The live-change frame starts with 9 rather than the 12 used by Button28_Click. The
            ' remaining bytes match the live-mode start frame: temp + 2, then four zeros.
            sendStr(0) = 9
            ' Example: 70 goes out as 72. If no objective radio is checked, temp stays 0 and 2 is
            ' sent.
            sendStr(1) = temp + 2
            sendStr(2) = 0
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
            comP.Write(sendStr, 0, 6)
            ' Wait for the sending process to finish.
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until comP.BytesToWrite = 0
        End If
    End Sub

    ''' <summary>
    ''' Identical to RadioButton7_CheckedChanged, including the full table, and its result does not
    ''' depend on which radio fired. If RadioButton7 and RadioButton8 share a container, switching
    ''' between them raises CheckedChanged on both. The same command-9 frame is then sent twice with
    ''' the same value.
    ''' </summary>
    Private Sub RadioButton8_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton8.CheckedChanged
        Dim temp As Byte
        ' Same gate as in the RadioButton7 handler; nothing is computed or sent unless flagradio
        ' is 1.
        If (flagradio = 1) Then
            If RadioButton7.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 5
                ElseIf RadioButton12.Checked = True Then
                    temp = 10
                ElseIf RadioButton13.Checked = True Then
                    temp = 15
                ElseIf RadioButton14.Checked = True Then
                    temp = 20
                ElseIf RadioButton15.Checked = True Then
                    temp = 25
                ElseIf RadioButton16.Checked = True Then
                    temp = 30
                ElseIf RadioButton17.Checked = True Then
                    temp = 35
                ElseIf RadioButton18.Checked = True Then
                    temp = 40
                ElseIf RadioButton19.Checked = True Then
                    temp = 45
                ElseIf RadioButton20.Checked = True Then
                    temp = 50
                End If
            ElseIf RadioButton8.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 25
                ElseIf RadioButton12.Checked = True Then
                    temp = 30
                ElseIf RadioButton13.Checked = True Then
                    temp = 35
                ElseIf RadioButton14.Checked = True Then
                    temp = 40
                ElseIf RadioButton15.Checked = True Then
                    temp = 45
                ElseIf RadioButton16.Checked = True Then
                    temp = 50
                ElseIf RadioButton17.Checked = True Then
                    temp = 55
                ElseIf RadioButton18.Checked = True Then
                    temp = 60
                ElseIf RadioButton19.Checked = True Then
                    temp = 65
                ElseIf RadioButton20.Checked = True Then
                    temp = 70
                End If
            ElseIf RadioButton10.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 25
                ElseIf RadioButton12.Checked = True Then
                    temp = 30
                ElseIf RadioButton13.Checked = True Then
                    temp = 35
                ElseIf RadioButton14.Checked = True Then
                    temp = 40
                ElseIf RadioButton15.Checked = True Then
                    temp = 45
                ElseIf RadioButton16.Checked = True Then
                    temp = 50
                ElseIf RadioButton17.Checked = True Then
                    temp = 55
                ElseIf RadioButton18.Checked = True Then
                    temp = 60
                ElseIf RadioButton19.Checked = True Then
                    temp = 65
                ElseIf RadioButton20.Checked = True Then
                    temp = 70
                End If
            ElseIf RadioButton9.Checked = True Then
                If RadioButton11.Checked = True Then
                    temp = 55
                ElseIf RadioButton12.Checked = True Then
                    temp = 60
                ElseIf RadioButton13.Checked = True Then
                    temp = 65
                ElseIf RadioButton14.Checked = True Then
                    temp = 70
                ElseIf RadioButton15.Checked = True Then
                    temp = 75
                ElseIf RadioButton16.Checked = True Then
                    temp = 80
                ElseIf RadioButton17.Checked = True Then
                    temp = 85
                ElseIf RadioButton18.Checked = True Then
                    temp = 90
                ElseIf RadioButton19.Checked = True Then
                    temp = 95
                ElseIf RadioButton20.Checked = True Then
                    temp = 100
                End If
            End If

            ' Same command-9 frame as in the RadioButton7 handler. During the drain wait below,
            ' another CheckedChanged may run and refill sendStr before this call returns.
            sendStr(0) = 9
            sendStr(1) = temp + 2
            sendStr(2) = 0
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0
            comP.Write(sendStr, 0, 6)
            ' Wait for the sending process to finish.
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until comP.BytesToWrite = 0
        End If
    End Sub

End Class
