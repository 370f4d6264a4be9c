' Saves and loads an objective setup as an 18-line text file, renames the checked objective, and
' sends a six-byte command over a serial port when the light-position check box is toggled. The
' file holds three blocks of six lines: objective position numbers, objective names, then light
' offset values. The save and load handlers share the form-level reading_string list, the counter
' i and the oldtitle file name. Loading sets oldtitle to "Last", and a later save writes back to
' that same file. Objective names and offsets are kept in obj_names and Light_offset, and the
' light handler reads Light_offset when it builds its command.
Imports System.IO
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the 18 lines in reading_string from the checked objective, the six radio button
    ''' labels and Light_offset, then rewrites the file named by oldtitle.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        'Chiede conferma per salvare le informazioni
        Dim wannasave As MsgBoxResult = MsgBox("Do you want to save the current set up configuration (namely objectives and stored light values)?", MsgBoxStyle.YesNo, "New File?")
        ' Answering No returns without touching the list or the file.
        If wannasave = MsgBoxResult.Yes Then
            reading_string.Clear()
            ' On load, only the first number is used, to pick the checked objective. The six
            ' numbers run from the checked one upward and wrap after 6, so with RadioButton3
            ' checked the file starts 3, 4, 5, 6, 1, 2. If none of RadioButton1 to RadioButton6 is
            ' checked, the list stays empty and the file is left as it is.
            If RadioButton1.Checked = True Then
                ' First block: the six position numbers. The next two blocks, names and offsets,
                ' come out the same whichever objective is checked.
                reading_string.Add(1)
                reading_string.Add(2)
                reading_string.Add(3)
                reading_string.Add(4)
                reading_string.Add(5)
                reading_string.Add(6)
                ' Names are taken from the radio button labels, not from obj_names. Button30
                ' updates both, so they normally agree.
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
            ElseIf RadioButton2.Checked = True Then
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
            ' Without a checked objective there is nothing to write, and the existing file is
            ' kept.
            If reading_string.Count = 0 Then Exit Sub
            ' The name has no folder, so the file is in the current working directory. File.Delete
            ' does not throw when the file is absent, and the writer then creates it.
            File.Delete(Me.oldtitle & ".txt")
            ' With append set to False the writer starts an empty file rather than adding to old
            ' content.
            Using sw = My.Computer.FileSystem.OpenTextFileWriter(Me.oldtitle & ".txt", False)
                ' i is a form-level field that other handlers also use, so it is reset here before
                ' counting.
                i = 0
                ' 18 lines = 6 positions + 6 names + 6 offsets. This is the same count the loader
                ' reads back.
                While i < 18

                    sw.WriteLine(reading_string(i))
                    i = i + 1
                End While
                sw.Close()
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Reads Last.txt into obj_pos, obj_names and Light_offset, relabels the six objective buttons,
    ''' checks the saved objective and reports ready.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        'LOAD LAST
        oldtitle = "Last"

        ' Cleared first so that indices 0 to 17 line up with the file's lines.
        reading_string.Clear()
        ' With no Last.txt in the working directory there is nothing to load.
        If Not File.Exists(Me.oldtitle & ".txt") Then Exit Sub
        Using sr = File.OpenText(Me.oldtitle & ".txt")

            ' Exactly 18 reads. Past the end of a shorter file ReadLine returns Nothing, so the
            ' list still gets 18 entries.
            i = 0
            While i < 18
                reading_string.Add(sr.ReadLine)

                i = i + 1
            End While
            sr.Close()
        End Using

        ' Pumps pending window messages so the form can repaint between the loading steps.
        Application.DoEvents()

        For i = 0 To 5
            ' Convert.ToByte throws on text that is not a whole number from 0 to 255. A bad line
            ' stops the load here, before any label or selection changes.
            obj_pos(i) = Convert.ToByte(reading_string(i))
        Next

        obj_names(0) = reading_string(6)
        obj_names(1) = reading_string(7)
        obj_names(2) = reading_string(8)
        obj_names(3) = reading_string(9)
        obj_names(4) = reading_string(10)
        obj_names(5) = reading_string(11)

        Application.DoEvents()

        i = 12
        Dim j As Byte = 0
        While i < 18
            Light_offset(j) = Convert.ToByte(reading_string(i))
            i = i + 1
            j = j + 1
        End While

        Application.DoEvents()

        ' Labels come from obj_names, so the buttons show what the file held, not what was there
        ' before.
        RadioButton1.Text = obj_names(0)
        RadioButton2.Text = obj_names(1)
        RadioButton3.Text = obj_names(2)
        RadioButton4.Text = obj_names(3)
        RadioButton5.Text = obj_names(4)
        RadioButton6.Text = obj_names(5)

        Application.DoEvents()

        ' Only the first position number is used. A value outside 1 to 6 leaves the current
        ' selection as it is.
        If obj_pos(0) = 2 Then
            RadioButton2.Checked = True
        ElseIf obj_pos(0) = 3 Then
            RadioButton3.Checked = True
        ElseIf obj_pos(0) = 4 Then
            RadioButton4.Checked = True
        ElseIf obj_pos(0) = 5 Then
            RadioButton5.Checked = True
        ElseIf obj_pos(0) = 6 Then
            RadioButton6.Checked = True
        ElseIf obj_pos(0) = 1 Then
            RadioButton1.Checked = True
        End If

        Application.DoEvents()

        ' Shown whenever the file exists and parsed, even if no objective was selected above.
        MessageBox.Show("Microscope's ready!", "Ready", MessageBoxButtons.OK)
    End Sub


    ''' <summary>
    ''' Renames the checked objective, changing its radio button label and its obj_names slot
    ''' together.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        'NEW NAME OBJ
        Dim new_name As String = InputBox("Name this obj position.", "New label")
        ' InputBox returns an empty string on Cancel or blank input. In Visual Basic an empty
        ' string compares equal to Nothing, so in that case no label changes.
        If new_name = Nothing Then

        ElseIf RadioButton1.Checked = True Then
            ' Keeping obj_names in step matters because later code may read either the label or
            ' the array.
            RadioButton1.Text = new_name
            obj_names(0) = new_name
        ElseIf RadioButton2.Checked = True Then
            RadioButton2.Text = new_name
            obj_names(1) = new_name
        ElseIf RadioButton3.Checked = True Then
            RadioButton3.Text = new_name
            obj_names(2) = new_name
        ElseIf RadioButton4.Checked = True Then
            RadioButton4.Text = new_name
            obj_names(3) = new_name
        ElseIf RadioButton5.Checked = True Then
            RadioButton5.Text = new_name
            obj_names(4) = new_name
        ElseIf RadioButton6.Checked = True Then
            RadioButton6.Text = new_name
            obj_names(5) = new_name

        End If

    End Sub

    ''' <summary>
    ''' Checking the box locks the light-position controls and sends the checked objective's stored
    ''' offset. Unchecking unlocks them and sends a position taken from the selected radio buttons.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        'MOVE MOTOR TO LIGHT POSITIONS
        Dim new_Lpos As Byte = Nothing

        If CheckBox2.Checked = True Then
            ' RadioButton7 to RadioButton20 and the two buttons stay disabled while the box is
            ' checked, so the selection used on uncheck cannot change meanwhile.
            RadioButton7.Enabled = False
            RadioButton8.Enabled = False
            RadioButton9.Enabled = False
            RadioButton10.Enabled = False
            RadioButton11.Enabled = False
            RadioButton12.Enabled = False
            RadioButton13.Enabled = False
            RadioButton14.Enabled = False
            RadioButton15.Enabled = False
            RadioButton16.Enabled = False
            RadioButton17.Enabled = False
            RadioButton18.Enabled = False
            RadioButton19.Enabled = False
            RadioButton20.Enabled = False

            Button26.Enabled = False
            Button31.Enabled = False


            If RadioButton1.Checked = True Then
                ' Six-byte frame: 12, the stored offset plus 2, two zeros, 3, zero. With
                ' Light_offset(0) = 40 the second byte is 42. The fifth byte is 3 here but 0 in
                ' the uncheck branch.
                sendStr(0) = 12 'Microstep Resolution
                sendStr(1) = Light_offset(0) + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0

                ' SerialPort.Write throws InvalidOperationException if comP is not open.
                comP.Write(sendStr, 0, 6)

                ' Waits until the output buffer has drained while still pumping messages, so the
                ' window stays responsive. Other handlers can run during this wait.
                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0
            ElseIf RadioButton2.Checked = True Then
                sendStr(0) = 12 'Microstep Resolution
                sendStr(1) = Light_offset(1) + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0

                comP.Write(sendStr, 0, 6)

                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0
            ElseIf RadioButton3.Checked = True Then
                sendStr(0) = 12 'Microstep Resolution
                sendStr(1) = Light_offset(2) + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0

                comP.Write(sendStr, 0, 6)

                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0
            ElseIf RadioButton4.Checked = True Then
                sendStr(0) = 12 'Microstep Resolution
                sendStr(1) = Light_offset(3) + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0

                comP.Write(sendStr, 0, 6)

                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0
            ElseIf RadioButton5.Checked = True Then
                sendStr(0) = 12 'Microstep Resolution
                sendStr(1) = Light_offset(4) + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0

                comP.Write(sendStr, 0, 6)

                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0
            ElseIf RadioButton6.Checked = True Then
                sendStr(0) = 12 'Microstep Resolution
                sendStr(1) = Light_offset(5) + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 3
                sendStr(5) = 0

                comP.Write(sendStr, 0, 6)

                Do
                    Application.DoEvents()
                Loop Until comP.BytesToWrite = 0
            End If
        ElseIf CheckBox2.Checked = False Then
            ' Unlocking restores the controls that the checked state disabled.
            RadioButton7.Enabled = True
            RadioButton8.Enabled = True
            RadioButton9.Enabled = True
            RadioButton10.Enabled = True
            RadioButton11.Enabled = True
            RadioButton12.Enabled = True
            RadioButton13.Enabled = True
            RadioButton14.Enabled = True
            RadioButton15.Enabled = True
            RadioButton16.Enabled = True
            RadioButton17.Enabled = True
            RadioButton18.Enabled = True
            RadioButton19.Enabled = True
            RadioButton20.Enabled = True

            Button26.Enabled = True
            Button31.Enabled = True

            'Movements in light position
            If RadioButton11.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 5
                ElseIf RadioButton8.Checked = True Then
                    ' RadioButton8 and RadioButton10 lead to the same value in every row.
                    new_Lpos = 25
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 25
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 55
                End If
            ElseIf RadioButton12.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 10
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 30
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 30
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 60
                End If
            ElseIf RadioButton13.Checked = True Then
                ' Worked case: RadioButton13 with RadioButton9 gives 15 + 50 = 65, so the
                ' command's second byte is 67.
                If RadioButton7.Checked = True Then
                    new_Lpos = 15
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 35
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 35
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 65
                End If
            ElseIf RadioButton14.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 20
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 40
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 40
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 70
                End If
            ElseIf RadioButton15.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 25
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 45
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 45
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 75
                End If
            ElseIf RadioButton16.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 30
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 50
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 50
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 80
                End If
            ElseIf RadioButton17.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 35
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 55
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 55
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 85
                End If
            ElseIf RadioButton18.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 40
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 60
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 60
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 90
                End If
            ElseIf RadioButton19.Checked = True Then
                If RadioButton7.Checked = True Then
                    new_Lpos = 45
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 65
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 65
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 95
                End If
            ElseIf RadioButton20.Checked = True Then
                ' The last row gives the largest values, ending at 100 with RadioButton9, which
                ' sends 102.
                If RadioButton7.Checked = True Then
                    new_Lpos = 50
                ElseIf RadioButton8.Checked = True Then
                    new_Lpos = 70
                ElseIf RadioButton10.Checked = True Then
                    new_Lpos = 70
                ElseIf RadioButton9.Checked = True Then
                    new_Lpos = 100
                End If
            End If

            sendStr(0) = 12 'le gradazioni del microstep secondo il datasheet del driver
            ' The same plus 2 is applied as in the checked branch, so a stored offset and a table
            ' value of equal size send the same second byte.
            sendStr(1) = new_Lpos + 2
            sendStr(2) = 0
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0

            comP.Write(sendStr, 0, 6)


            ' The same drain wait as above. The handler returns only after the output buffer is
            ' empty.
            Do
                Application.DoEvents()
            Loop Until comP.BytesToWrite = 0
        End If

    End Sub

End Class
