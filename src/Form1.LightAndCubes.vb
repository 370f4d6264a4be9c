' Turns light-intensity and cube-selection choices on the form into six-byte packets written to
' the serial port comP. Each handler fills the shared sendStr buffer with a command byte, one
' value byte and four zero bytes, writes it, then pumps UI messages until the port's output buffer
' drains. Radio-button handlers look up a level from two groups of radio buttons, and all of them
' do nothing unless flagradio is 1. The four cube buttons work as a one-of-four selector by
' disabling the chosen button, and the label handler uses that disabled state to decide which cube
' to rename.
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resends the intensity for whichever group-one button (7, 8, 10 or 9) and group-two button
    ''' (11 to 20) are checked. It does not test RadioButton9's own Checked state, so it runs on
    ''' both checking and unchecking, and moving between RadioButton9 and RadioButton10 can send the
    ''' same level more than once.
    ''' </summary>
    Private Sub RadioButton9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.CheckedChanged
        ' Starts at 0, so if none of RadioButton11 to RadioButton20 is checked the packet carries
        ' 0 + 2 = 2.
        Dim intensity_level As Byte

        ' The empty If branch makes the whole handler a no-op unless flagradio equals 1, which
        ' keeps control changes made while flagradio is anything else off the serial line.
        If flagradio <> 1 Then

        Else

            ' The first-group button picks a row and the second-group button picks a column. In
            ' this row the level is 5 times the column position, so RadioButton11 gives 5 and
            ' RadioButton20 gives 50.
            If RadioButton7.Checked = True Then     '90%
                If RadioButton11.Checked = True Then
                    intensity_level = 5

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 10

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 15

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 20

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 25

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 30

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 35

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 40

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 45

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 50
                End If

            ElseIf RadioButton8.Checked = True Then
                ' The RadioButton8 and RadioButton10 rows are the same, 20 plus 5 times the column
                ' position (25 to 70), so those two choices send identical bytes.
                If RadioButton11.Checked = True Then
                    intensity_level = 25

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 30

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 35

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 40

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 45

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 50

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 55

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 60

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 65

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 70

                End If

            ElseIf RadioButton10.Checked = True Then
                If RadioButton11.Checked = True Then
                    intensity_level = 25

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 30

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 35

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 40

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 45

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 50

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 55

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 60

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 65

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 70
                End If

            ElseIf RadioButton9.Checked = True Then         '10%
                ' The RadioButton9 row is 50 plus 5 times the column position, so RadioButton14
                ' (fourth column) gives 70 and the value sent is 72.
                If RadioButton11.Checked = True Then
                    intensity_level = 55

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 60

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 65

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 70

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 75

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 80

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 85

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 90

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 95

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 100
                End If
            End If


            ' Packet layout used throughout this file: byte 0 is the command (9 for intensity),
            ' byte 1 the value, and bytes 2 to 5 are zero padding, so the device always receives
            ' exactly six bytes.
            sendStr(0) = 9
            ' The table tops out at 100, so byte 1 ranges from 2 to 102 and fits in a byte. For
            ' example, RadioButton7 with RadioButton11 sends 5 + 2 = 7.
            sendStr(1) = intensity_level + 2
            sendStr(2) = 0
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0

            ' sendStr is shared by every handler here. It is filled in full immediately before
            ' each write so that no bytes from an earlier command leak into this one.
            Me.comP.Write(sendStr, 0, 6)
            ' Keeps the form responsive while the serial driver empties its output buffer. Because
            ' DoEvents runs other queued events, another handler can fire and refill sendStr
            ' before this loop ends.
            Do
                Application.DoEvents()
            Loop While Not comP.BytesToWrite = 0  'Wait until characters are written


        End If

    End Sub

    ''' <summary>
    ''' Same lookup and send as the RadioButton9 handler. It also skips testing its own Checked
    ''' state, so it sends on both transitions of RadioButton10.
    ''' </summary>
    Private Sub RadioButton10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton10.CheckedChanged


        Dim intensity_level As Byte

        ' As in the other intensity handlers, nothing is sent unless flagradio is 1.
        If flagradio <> 1 Then

        Else

            ' Same row table as above: 5k for RadioButton7, 20 + 5k for RadioButton8 or
            ' RadioButton10, and 50 + 5k for RadioButton9, where k is the column position from 1
            ' to 10.
            If RadioButton7.Checked = True Then     '90%
                If RadioButton11.Checked = True Then
                    intensity_level = 5

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 10

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 15

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 20

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 25

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 30

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 35

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 40

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 45

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 50
                End If

            ElseIf RadioButton8.Checked = True Then     '75%
                If RadioButton11.Checked = True Then
                    intensity_level = 25

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 30

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 35

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 40

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 45

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 50

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 55

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 60

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 65

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 70
                End If

            ElseIf RadioButton10.Checked = True Then        '50%
                If RadioButton11.Checked = True Then
                    intensity_level = 25

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 30

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 35

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 40

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 45

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 50

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 55

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 60

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 65

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 70
                End If

            ElseIf RadioButton9.Checked = True Then         '10%
                If RadioButton11.Checked = True Then
                    intensity_level = 55

                ElseIf RadioButton12.Checked = True Then
                    intensity_level = 60

                ElseIf RadioButton13.Checked = True Then
                    intensity_level = 65

                ElseIf RadioButton14.Checked = True Then
                    intensity_level = 70

                ElseIf RadioButton15.Checked = True Then
                    intensity_level = 75

                ElseIf RadioButton16.Checked = True Then
                    intensity_level = 80

                ElseIf RadioButton17.Checked = True Then
                    intensity_level = 85

                ElseIf RadioButton18.Checked = True Then
                    intensity_level = 90

                ElseIf RadioButton19.Checked = True Then
                    intensity_level = 95

                ElseIf RadioButton20.Checked = True Then
                    intensity_level = 100
                End If
            End If


            ' Same six-byte command 9 packet. Byte 1 is 2 when no column button is checked.
            sendStr(0) = 9
            sendStr(1) = intensity_level + 2
            sendStr(2) = 0
            sendStr(3) = 0
            sendStr(4) = 0
            sendStr(5) = 0

            ' Blocks on the DoEvents loop below until the port reports zero bytes left to write.
            Me.comP.Write(sendStr, 0, 6)
            Do
                Application.DoEvents()
            Loop While Not comP.BytesToWrite = 0  'Wait until characters are written


        End If

    End Sub

    ''' <summary>
    ''' First of ten column handlers (RadioButton11 to RadioButton20). Each reads the row from the
    ''' first group and sends only its own column's value. Unlike the RadioButton9 and RadioButton10
    ''' handlers, each tests its own Checked flag, so the button being unchecked sends nothing and a
    ''' column switch sends one packet.
    ''' </summary>
    Private Sub RadioButton11_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton11.CheckedChanged

        Dim intensity_level As Byte

        ' Checked first so that flagradio other than 1 suppresses sending even when the button
        ' becomes checked.
        If flagradio <> 1 Then

        ElseIf RadioButton11.Checked = True Then
            ' While CheckBox2 is checked this handler sends nothing. The RadioButton9 and
            ' RadioButton10 handlers do not test CheckBox2, so changing the row still sends.
            If CheckBox2.Checked = True Then

            Else
                ' Column 1 values are RadioButton7 5, RadioButton8 25, RadioButton10 25 and
                ' RadioButton9 55. With none of the four checked the level stays 0 and 2 is sent.
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 5


                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 25


                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 25


                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 55

                End If

                ' Command 9 with level + 2 in byte 1, for example 55 + 2 = 57 when RadioButton9 is
                ' the row.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                ' Writes the six bytes and waits for the output buffer to drain, pumping messages
                ' meanwhile.
                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 2 (RadioButton12) gives 10, 30, 30 or 60 for rows RadioButton7, RadioButton8,
    ''' RadioButton10 and RadioButton9. RadioButton8 as row sends 32.
    ''' </summary>
    Private Sub RadioButton12_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton12.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton12.Checked = True Then

            ' Checking CheckBox2 suppresses the send, as in the other column handlers.
            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 10

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 30

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 30

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 60

                End If

                ' Level + 2 goes in byte 1. The remaining bytes repeat the same command 9 layout.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 3 (RadioButton13) gives 15, 35, 35 or 65. With RadioButton7 as row the packet's byte
    ''' 1 is 17.
    ''' </summary>
    Private Sub RadioButton13_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton13.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton13.Checked = True Then
            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 15

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 35

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 35

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 65

                End If

                ' Same six-byte command 9 packet as the other column handlers.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If

    End Sub

    ''' <summary>
    ''' Column 4 (RadioButton14) gives 20, 40, 40 or 70. RadioButton9 as row sends 72, matching the
    ''' RadioButton9 handler's result for the same pair.
    ''' </summary>
    Private Sub RadioButton14_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton14.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton14.Checked = True Then

            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 20

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 40

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 40

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 70

                End If

                ' Same six-byte command 9 packet.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 5 (RadioButton15) gives 25, 45, 45 or 75. RadioButton10 as row sends 47.
    ''' </summary>
    Private Sub RadioButton15_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton15.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton15.Checked = True Then

            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 25

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 45

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 45

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 75

                End If

                ' Same six-byte command 9 packet.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 6 (RadioButton16) gives 30, 50, 50 or 80, for a byte 1 of 32, 52, 52 or 82.
    ''' </summary>
    Private Sub RadioButton16_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton16.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton16.Checked = True Then

            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 30

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 50

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 50

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 80

                End If

                ' Same six-byte command 9 packet.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 7 (RadioButton17) gives 35, 55, 55 or 85.
    ''' </summary>
    Private Sub RadioButton17_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton17.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton17.Checked = True Then
            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 35

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 55

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 55

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 85

                End If

                ' Same six-byte command 9 packet.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 8 (RadioButton18) gives 40, 60, 60 or 90.
    ''' </summary>
    Private Sub RadioButton18_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton18.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton18.Checked = True Then
            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 40

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 60

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 60

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 90

                End If

                ' Same six-byte command 9 packet.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 9 (RadioButton19) gives 45, 65, 65 or 95.
    ''' </summary>
    Private Sub RadioButton19_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton19.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton19.Checked = True Then
            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 45

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 65

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 65

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 95

                End If

                ' Same six-byte command 9 packet.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 10 (RadioButton20) gives the highest values: 50, 70, 70 or 100. RadioButton9 as row
    ''' sends 102, the largest byte 1 any handler here produces.
    ''' </summary>
    Private Sub RadioButton20_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton20.CheckedChanged
        Dim intensity_level As Byte
        If flagradio <> 1 Then
        ElseIf RadioButton20.Checked = True Then
            If CheckBox2.Checked = True Then

            Else
                If RadioButton7.Checked = True Then     '90%
                    intensity_level = 50

                ElseIf RadioButton8.Checked = True Then     '75%
                    intensity_level = 70

                ElseIf RadioButton10.Checked = True Then        '50%
                    intensity_level = 70

                ElseIf RadioButton9.Checked = True Then         '10%
                    intensity_level = 100

                End If

                ' Same six-byte command 9 packet.
                sendStr(0) = 9
                sendStr(1) = intensity_level + 2
                sendStr(2) = 0
                sendStr(3) = 0
                sendStr(4) = 0
                sendStr(5) = 0

                Me.comP.Write(sendStr, 0, 6)
                Do
                    Application.DoEvents()
                Loop While Not comP.BytesToWrite = 0  'Wait until characters are written
            End If
        End If
    End Sub


    ''' <summary>
    ''' First of four cube selectors. Each sends command 20 with its own selector value (1 to 4 for
    ''' Button32 to Button35), then marks itself as the current choice.
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        ' Byte 1 carries the selector. The other bytes are zero, as in the intensity packets.
        sendStr(0) = 20
        sendStr(1) = 1
        sendStr(2) = 0
        sendStr(3) = 0
        sendStr(4) = 0
        sendStr(5) = 0


        Me.comP.Write(sendStr, 0, 6)
        ' Waits for the port to drain before the buttons are updated, so the selection shows only
        ' after the bytes have left the output buffer.
        Do
            Application.DoEvents()
        Loop While Not comP.BytesToWrite = 0  'Wait until characters are written

        ' The disabled button marks the selected cube. Button36 reads this state to decide which
        ' label to change, so exactly one of the four should be disabled after any selector click.
        Button32.Enabled = False
        Button33.Enabled = True
        Button34.Enabled = True
        Button35.Enabled = True

        ' Steel blue marks the selected cube and sky blue the others.
        Button32.BackColor = Color.LightSteelBlue
        Button33.BackColor = Color.LightSkyBlue
        Button34.BackColor = Color.LightSkyBlue
        Button35.BackColor = Color.LightSkyBlue

    End Sub

    ''' <summary>
    ''' Selector 2. It disables Button33 and re-enables the other three.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click


        sendStr(0) = 20
        sendStr(1) = 2
        sendStr(2) = 0
        sendStr(3) = 0
        sendStr(4) = 0
        sendStr(5) = 0


        ' Same write-then-drain pattern as Button32.
        Me.comP.Write(sendStr, 0, 6)
        Do
            Application.DoEvents()
        Loop While Not comP.BytesToWrite = 0  'Wait until characters are written

        Button32.Enabled = True
        Button33.Enabled = False
        Button34.Enabled = True
        Button35.Enabled = True

        Button33.BackColor = Color.LightSteelBlue
        Button32.BackColor = Color.LightSkyBlue
        Button34.BackColor = Color.LightSkyBlue
        Button35.BackColor = Color.LightSkyBlue




    End Sub

    ''' <summary>
    ''' Selector 3. It disables Button34 and re-enables the other three.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        sendStr(0) = 20
        sendStr(1) = 3
        sendStr(2) = 0
        sendStr(3) = 0
        sendStr(4) = 0
        sendStr(5) = 0

        ' Same write-then-drain pattern as the other selectors.
        Me.comP.Write(sendStr, 0, 6)

        Do
            Application.DoEvents()
        Loop While Not comP.BytesToWrite = 0  'Wait until characters are written

        Button32.Enabled = True
        Button33.Enabled = True
        Button34.Enabled = False
        Button35.Enabled = True

        Button34.BackColor = Color.LightSteelBlue
        Button33.BackColor = Color.LightSkyBlue
        Button32.BackColor = Color.LightSkyBlue
        Button35.BackColor = Color.LightSkyBlue


    End Sub

    ''' <summary>
    ''' Selector 4. It disables Button35 and re-enables the other three.
    ''' </summary>
    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles Button35.Click



        sendStr(0) = 20
        sendStr(1) = 4
        sendStr(2) = 0
        sendStr(3) = 0
        sendStr(4) = 0
        sendStr(5) = 0


        ' Same write-then-drain pattern as the other selectors.
        Me.comP.Write(sendStr, 0, 6)

        Do
            Application.DoEvents()
        Loop While Not comP.BytesToWrite = 0  'Wait until characters are written

        Button32.Enabled = True
        Button33.Enabled = True
        Button34.Enabled = True
        Button35.Enabled = False

        Button35.BackColor = Color.LightSteelBlue
        Button33.BackColor = Color.LightSkyBlue
        Button34.BackColor = Color.LightSkyBlue
        Button32.BackColor = Color.LightSkyBlue
    End Sub

    ''' <summary>
    ''' Renames the selected cube: it sets the disabled button's caption and stores the name in
    ''' cube_names at index 0 to 3, matching Button32 to Button35.
    ''' </summary>
    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click

        Dim cube_name As String

        ' InputBox returns an empty string when the user cancels or enters nothing.
        cube_name = InputBox("Name this cube.", "New label")

        ' In Visual Basic, comparing a String to Nothing treats Nothing as an empty string, so
        ' cancelling or an empty entry leaves every label unchanged.
        If cube_name = Nothing Then

        Else

            ' Checks Button32 to Button35 in order and renames the first disabled one. If no cube
            ' has been selected yet, none is disabled and the name is discarded.
            If Button32.Enabled = False Then
                Button32.Text = cube_name
                ' Index 0 pairs with Button32 (selector 1). Each later button uses the next index.
                cube_names(0) = cube_name
            ElseIf Button33.Enabled = False Then
                Button33.Text = cube_name
                cube_names(1) = cube_name
            ElseIf Button34.Enabled = False Then
                Button34.Text = cube_name
                cube_names(2) = cube_name
            ElseIf Button35.Enabled = False Then
                Button35.Text = cube_name
                cube_names(3) = cube_name
            End If
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is still disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
