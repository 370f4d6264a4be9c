' Tests of the rules that OptikApp's jobs rest on, through Form1 over the virtual serial cable.
Public Class RuleTests

    ''' <summary>
    ''' Clicking Button29 with no port selected must stop at the warning. The test checks that
    ''' nothing is written to the cable and that Button29 stays visible.
    ''' </summary>
    <Fact>
    Public Sub Connect_WithNoPortChosen_WarnsAndSendsNothing()
        Using rig As New Rig()
            rig.Click("Button29", "OK")
            Assert.Equal("Select a COM Port!", rig.Shown.Last())
            Assert.Equal("", rig.Take())
            Assert.True(rig.Find(Of Button)("Button29").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Connect_HandshakeRepliesTogetherOrNone_StillFinishTheSetup()
        ' 27 and 72 in one piece: the first drain ends on 72, so no second reply is awaited.
        Using rig As New Rig() With {.Handshake = {New Byte() {27, 72}}}
            ' Each case selects the rig's port in ListBox1 before clicking Button29, because
            ' without a selection the connect stops at the warning tested above.
            rig.Find(Of ListBox)("ListBox1").SelectedItem = Rig.PortName
            ' The extra "OK" answers the "Initialization ended." message that follows the reply.
            ' The no-reply case below passes one answer fewer, and its second message is already
            ' the configuration question.
            rig.Click("Button29", "OK", "Yes", "OK", "A", "B", "C", "D", "E", "F")
            Assert.Equal("Initialization ended.", rig.Shown(1))
            ' Both cases must produce the same frames, so how the handshake ends does not change
            ' what the setup sends.
            Assert.Equal("48,48,48,48,48,48,30,30,30,30,30,30", rig.Take())
        End Using
        ' No reply: the wait ends after ReadTimeout, no message shows and the setup goes on.
        Using rig As New Rig() With {.Handshake = {}}
            rig.Find(Of ListBox)("ListBox1").SelectedItem = Rig.PortName
            rig.Click("Button29", "Yes", "OK", "A", "B", "C", "D", "E", "F")
            Assert.StartsWith("Do you want to set a new microscope configuration?", rig.Shown(1))
            Assert.Equal("48,48,48,48,48,48,30,30,30,30,30,30", rig.Take())
        End Using
    End Sub

    <Fact>
    Public Sub SavedSetup_SavingBeforeAPositionIsChecked_KeepsLastTxt()
        ' These eighteen fields are Last.txt as loaded. The tests read field 6 as the first name
        ' typed during a new setup.
        Dim saved = {"3", "4", "5", "6", "1", "2", "A", "B", "C", "D", "E", "F", "0", "0", "12", "0", "0", "0"}
        Using rig As New Rig(saved)
            rig.Connect("No", "OK", "OK")
            rig.Take()
            ' Button24 is answered "Yes" while no position is checked. The final assertion shows
            ' that Last.txt still equals the loaded lines.
            rig.Click("Button24", "Yes")
            rig.Click("Button26")
            rig.Answer("Yes")
            ' The "Yes" queued just before answers the closing question. Closing then sends a
            ' single frame and disposes the form.
            rig.Form.Close()
            Assert.Equal("10,2,0,0,0,0", rig.Take())
            Assert.True(rig.Form.IsDisposed)
            Assert.Equal(saved, rig.LastTxt())
        End Using
    End Sub

    <Fact>
    Public Sub NoSavedSetup_NoMakesANewOneAndLoadOrRestoreSkipTheFile()
        Using rig As New Rig()
            rig.Connect("No", "OK", "A", "B", "C", "D", "E", "F")
            Assert.Equal("48,48,48,48,48,48,30,30,30,30,30,30", rig.Take())
            Assert.Equal("A", rig.LastTxt()(6))
            ' With Last.txt deleted, Button23 must send nothing rather than fail.
            File.Delete(Path.Combine(rig.Folder, "Last.txt"))
            rig.Click("Button23")
            Assert.Equal("", rig.Take())
            rig.Answer("No")
            rig.Form.Close()
            Assert.Equal("10,2,0,0,0,0", rig.Take())
            Assert.True(rig.Form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub NewSetup_BlankPositionNameAsksAgain()
        Using rig As New Rig()
            ' The blank answer to the first name prompt brings up the warning, which the next "OK"
            ' dismisses. The same prompt then returns and takes "A".
            rig.Connect("Yes", "OK", "", "OK", "A", "B", "C", "D", "E", "F")
            Assert.Equal({"Name 'POSITION 1'.", "Please, name this obj. position.", "Name 'POSITION 1'."}, rig.Shown.Skip(5).Take(3))
            Assert.Equal("A", rig.LastTxt()(6))
        End Using
    End Sub

    <Fact>
    Public Sub CheckBox1_SetsTheLastByteTo3()
        Using rig As New Rig()
            rig.NewSetup()
            rig.Click("CheckBox1")
            ' Each control is clicked in turn and the frame it sends is compared. With CheckBox1
            ' on, every frame ends in 3.
            rig.AssertFrames("Button3", "1,1,1,0,0,3", "Button10", "6,2,2,1,0,3", "Button20", "3,0,2,0,0,3")
        End Using
    End Sub

    <Fact>
    Public Sub StoredLightOffset_GoesOutAsOffsetPlus2()
        Using rig As New Rig({"1", "2", "3", "4", "5", "6", "A", "B", "C", "D", "E", "F", "0", "20", "0", "0", "0", "0"})
            ' Answering "No" keeps the loaded lines instead of starting a new setup.
            rig.Connect("No", "OK", "OK")
            ' A zero offset for the first position goes out as the text "25".
            Assert.Equal("48,48,48,48,48,48,30,30,30,30,30,31,49,50,53", rig.Take())
            ' With no position checked yet, ALC sends nothing.
            rig.AssertFrames("CheckBox2", "", "RadioButton2", "8,2,0,0,4,22",
                             "CheckBox2", "12,2,0,0,0,0", "CheckBox2", "12,22,0,0,3,0")
        End Using
    End Sub

    <Fact>
    Public Sub Closing_NoRestoresTheCheckedPositionFromLastTxt()
        Using rig As New Rig()
            rig.NewSetup()
            ' RadioButton4 checks another position. Answering "No" on closing sends its frame
            ' before the closing frame, and field 0 of Last.txt stays "1".
            rig.Click("RadioButton4")
            rig.Take()
            rig.Answer("No")
            rig.Form.Close()
            Assert.Equal("8,2,0,0,3,2,10,2,0,0,0,0", rig.Take())
            Assert.Equal("1", rig.LastTxt()(0))
        End Using
    End Sub

    <Fact>
    Public Sub BlankNames_ChangeNothing()
        Using rig As New Rig()
            rig.NewSetup()
            ' A blank name leaves RadioButton1's text unchanged. The same holds for Button33's
            ' text after Button36 is given a blank name.
            rig.Click("Button30", "")
            Assert.Equal("A", rig.Find(Of RadioButton)("RadioButton1").Text)
            rig.Click("Button33")
            rig.Click("Button36", "")
            Assert.Equal("Cube 2", rig.Find(Of Button)("Button33").Text)
        End Using
    End Sub

End Class
