' One test for each job of OptikApp, through Form1 over the virtual serial cable.
Public Class JobTests

    ''' <summary>
    ''' Last.txt after a new setup with names A to F: six position numbers in order, the six names
    ''' at indexes 6 to 11, then six zero values from index 12.
    ''' </summary>
    Private Shared ReadOnly NewSetupFile As String() =
        {"1", "2", "3", "4", "5", "6", "A", "B", "C", "D", "E", "F", "0", "0", "0", "0", "0", "0"}

    <Fact>
    Public Sub Start_ListsTheSerialPortsAfterThePrompt()
        Using rig As New Rig()
            ' The constructor queues one "OK", which answers this prompt, so it is the only dialog
            ' shown before any click.
            Assert.Equal({"Please, choose a COM PORT before starting."}, rig.Shown)
            ' The socat link puts the cable's program end among the listed ports.
            Assert.Contains(Rig.PortName, rig.Find(Of ListBox)("ListBox1").Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub Connect_RunsTheHandshakeThenAsksForANewSetup()
        Using rig As New Rig()
            rig.NewSetup()
            ' Skip(1) passes the port prompt. Connect answers the two initialization dialogs with
            ' its own "OK"s, and NewSetup answers this question with "Yes".
            Assert.Equal({"Performing initialization, please wait...", "Initialization ended.",
                          "Do you want to set a new microscope configuration? (If you click Cancel, the application will quit)."},
                         rig.Shown.Skip(1).Take(3))
            Assert.False(rig.Find(Of ListBox)("ListBox1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub NewSetup_NamesThePositionsAndWritesLastTxt()
        Using rig As New Rig()
            ' Connect puts "OK", "OK" before these replies. "Yes" takes the new setup, the next
            ' "OK" answers the dialog after it, and A to F are typed into the six input boxes that
            ' name the positions.
            rig.Connect("Yes", "OK", "A", "B", "C", "D", "E", "F")
            ' The six 48s are the handshake. The six 30s follow once the device has replied with
            ' 27 and then 72.
            Assert.Equal("48,48,48,48,48,48,30,30,30,30,30,30", rig.Take())
            Assert.Equal(NewSetupFile, rig.LastTxt())
            Assert.Equal("F", rig.Find(Of RadioButton)("RadioButton6").Text)
            Assert.True(rig.Find(Of GroupBox)("GroupBox1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SavedSetup_ReadsLastTxtAndSendsTheFirstPosition()
        ' The first line, "3", is the starting position. Names and values are read by slot, so
        ' index 8 ("C") names RadioButton3 and index 14 holds its value, 12.
        Using rig As New Rig({"3", "4", "5", "6", "1", "2", "A", "B", "C", "D", "E", "F", "0", "0", "12", "0", "0", "0"})
            ' "No" declines a new setup, and the two "OK"s dismiss the ready message and the
            ' check-position warning.
            rig.Connect("No", "OK", "OK")
            ' The position and its offset go out as decimal text: "3" and "12".
            Assert.Equal("48,48,48,48,48,48,30,30,30,30,30,31,51,49,50", rig.Take())
            ' Skip(4) passes the port prompt, both initialization dialogs and the new-setup
            ' question.
            Assert.Equal({"The microscope's ready!", "PLEASE, CHECK POSITION 'C' BEFORE STARTING!!!"}, rig.Shown.Skip(4))
            Assert.Equal("C", rig.Find(Of RadioButton)("RadioButton3").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Quit_ClosesThePortAndTheProgram()
        Using rig As New Rig()
            ' "Cancel" on the new-setup question quits the program, so nothing follows the
            ' handshake bytes.
            rig.Connect("Cancel")
            Assert.True(rig.Form.IsDisposed)
            Assert.Equal("48,48,48,48,48,48", rig.Take())
        End Using
    End Sub

    <Fact>
    Public Sub StageAxes_SendTheirFrames()
        Using rig As New Rig()
            rig.NewSetup()
            ' The frames differ only in their first three bytes, and each button has its own
            ' combination of them.
            rig.AssertFrames("Button3", "1,1,1,0,0,0", "Button4", "1,0,1,0,0,0", "Button2", "2,1,1,0,0,0",
                         "Button1", "2,0,1,0,0,0", "Button15", "1,1,2,0,0,0", "Button16", "1,0,2,0,0,0",
                         "Button14", "2,1,2,0,0,0", "Button13", "2,0,2,0,0,0")
        End Using
    End Sub

    <Fact>
    Public Sub LightSources_SendSourceAndPosition()
        Using rig As New Rig()
            rig.NewSetup()
            rig.AssertFrames("Button5", "6,2,1,1,0,0", "Button8", "6,2,1,2,0,0", "Button7", "6,2,1,3,0,0",
                         "Button6", "6,2,1,4,0,0", "Button10", "6,2,2,1,0,0", "Button9", "6,2,2,2,0,0",
                         "Button11", "6,2,2,3,0,0", "Button12", "6,2,2,4,0,0")
        End Using
    End Sub

    <Fact>
    Public Sub ObjectiveTurret_SendsDirectionAndStep()
        Using rig As New Rig()
            rig.NewSetup()
            rig.AssertFrames("Button17", "3,1,1,0,0,0", "Button18", "3,0,1,0,0,0",
                         "Button19", "3,1,2,0,0,0", "Button20", "3,0,2,0,0,0")
        End Using
    End Sub

    <Fact>
    Public Sub Lamp_ButtonsAlternate()
        Using rig As New Rig()
            rig.NewSetup()
            ' The third frame shows that Button21 sends again once Button22 has been clicked.
            rig.AssertFrames("Button21", "0,2,0,0,2,0", "Button22", "0,2,0,0,1,0", "Button21", "0,2,0,0,2,0")
            Assert.False(rig.Find(Of Button)("Button21").Enabled)
            Assert.True(rig.Find(Of Button)("Button22").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ResetPosition_WaitsForTheOrigin()
        Using rig As New Rig()
            rig.NewSetup()
            ' "Yes" confirms the reset, and "OK" dismisses "Origin reached.", which follows the
            ' device's 72 reply to 0,2,0,0,0,1.
            rig.Click("Button25", "Yes", "OK")
            Assert.Equal("0,2,0,0,0,1", rig.Take())
            Assert.Equal("Origin reached.", rig.Shown.Last())
            Assert.True(rig.Form.Enabled)
            ' With no reply the wait ends after a minute, and the handshake's 72 is not taken for
            ' the origin.
            rig.ResetReply = {}
            ' Only "Yes" is queued, so no later dialog text is recorded and the confirmation stays
            ' the last text shown.
            rig.Click("Button25", "Yes")
            Assert.Equal("Are you sure to reset the current postion to the origin?", rig.Shown.Last())
            Assert.True(rig.Form.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NosepiecePosition_SendsItsFrame()
        Using rig As New Rig()
            rig.NewSetup()
            ' In this test and in the load test, the fifth byte is the position number plus two:
            ' position 3 sends 5 here, and position 5 sends 7 there.
            rig.AssertFrames("RadioButton3", "8,2,0,0,5,2")
        End Using
    End Sub

    <Fact>
    Public Sub SaveSetup_RotatesThePositionsToTheCheckedOne()
        Using rig As New Rig()
            rig.NewSetup()
            rig.Click("RadioButton3")
            rig.Click("Button24", "Yes")
            ' After RadioButton3 is checked, saving makes 3 the first line, and the others follow
            ' in cyclic order: 3,4,5,6,1,2.
            Assert.Equal({"3", "4", "5", "6", "1", "2"}, rig.LastTxt().Take(6))
            Assert.Equal(NewSetupFile.Skip(6), rig.LastTxt().Skip(6))
        End Using
    End Sub

    <Fact>
    Public Sub LoadLast_RestoresNamesAndTheCheckedPosition()
        Using rig As New Rig()
            rig.NewSetup()
            ' The file goes into the rig's folder, which the constructor made the working
            ' directory, so the program reads this Last.txt.
            File.WriteAllLines("Last.txt", {"5", "6", "1", "2", "3", "4", "P", "Q", "R", "S", "T", "U", "0", "0", "0", "0", "0", "0"})
            rig.Click("Button23", "OK")
            ' The file starts at position 5, so a frame carrying 7 is sent and RadioButton5 ends
            ' up checked.
            Assert.Equal("8,2,0,0,7,2", rig.Take())
            Assert.True(rig.Find(Of RadioButton)("RadioButton5").Checked)
            ' Names stay tied to their slot, not to the order: index 6 names RadioButton1 even
            ' though position 5 comes first.
            Assert.Equal("P", rig.Find(Of RadioButton)("RadioButton1").Text)
            Assert.Equal("Microscope's ready!", rig.Shown.Last())
        End Using
    End Sub

    <Fact>
    Public Sub RenamePosition_RenamesTheCheckedOne()
        Using rig As New Rig()
            rig.NewSetup()
            rig.Click("RadioButton2")
            rig.Click("Button30", "Phase")
            Assert.Equal("Phase", rig.Find(Of RadioButton)("RadioButton2").Text)
            rig.Click("Button24", "Yes")
            ' Index 7 is RadioButton2's name slot (6 + 1).
            Assert.Equal("Phase", rig.LastTxt()(7))
        End Using
    End Sub

    <Fact>
    Public Sub Alc_LocksTheManualLightAndSendsTheStoredLevel()
        Using rig As New Rig()
            rig.NewSetup()
            rig.Click("Button28")
            rig.Click("RadioButton7")
            rig.Click("RadioButton11")
            ' Discards the frames from the three clicks, so only the check box's frames are
            ' compared.
            rig.Take()
            ' Toggling CheckBox2 on and then off sends one frame each time, and the two frames
            ' differ.
            rig.AssertFrames("CheckBox2", "12,2,0,0,3,0")
            Assert.False(rig.Find(Of RadioButton)("RadioButton7").Enabled)
            rig.AssertFrames("CheckBox2", "12,7,0,0,0,0")
            Assert.True(rig.Find(Of RadioButton)("RadioButton7").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StoreLightLevel_StoresTheTableLevelForTheCheckedPosition()
        Using rig As New Rig()
            rig.NewSetup()
            rig.Click("Button28")
            rig.Click("RadioButton8")
            rig.Click("RadioButton14")
            rig.Click("Button26", "OK")
            ' The stored level lands in the first value slot, index 12, which held "0" before.
            Assert.Equal("40", rig.LastTxt()(12))
            Assert.Equal("The light level has been sotred and coupled with the current objective.", rig.Shown.Last())
        End Using
    End Sub

    <Fact>
    Public Sub ManualLight_UnlocksAndLocksTheLightGroups()
        Using rig As New Rig()
            rig.NewSetup()
            ' Button28 unlocks both light groups and enables Button31.
            rig.AssertFrames("Button28", "12,2,0,0,0,0")
            Assert.True(rig.Find(Of GroupBox)("GroupBox4").Enabled AndAlso rig.Find(Of GroupBox)("GroupBox6").Enabled)
            Assert.True(rig.Find(Of Button)("Button31").Enabled)
            ' Button31 undoes this: the groups lock again and Button28 is enabled again.
            rig.AssertFrames("Button31", "10,2,0,0,0,0")
            Assert.False(rig.Find(Of GroupBox)("GroupBox4").Enabled OrElse rig.Find(Of GroupBox)("GroupBox6").Enabled)
            Assert.True(rig.Find(Of Button)("Button28").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub LightModeAndObjective_SendTheTableLevel()
        Using rig As New Rig()
            rig.NewSetup()
            rig.Click("Button28")
            rig.Take()
            ' Take gathers every byte until the cable goes quiet, so RadioButton9's click shows up
            ' as its frame sent twice.
            rig.AssertFrames("RadioButton7", "9,2,0,0,0,0", "RadioButton11", "9,7,0,0,0,0",
                         "RadioButton9", "9,57,0,0,0,0,9,57,0,0,0,0", "RadioButton20", "9,102,0,0,0,0")
        End Using
    End Sub

    <Fact>
    Public Sub FilterCubes_MarkAndNameTheChosenCube()
        Using rig As New Rig()
            rig.NewSetup()
            ' Button33 is clicked last, so it is the chosen cube that ends up disabled and
            ' coloured, and the Button36 rename below applies to it.
            rig.AssertFrames("Button34", "20,3,0,0,0,0", "Button33", "20,2,0,0,0,0")
            Dim cube = rig.Find(Of Button)("Button33")
            Assert.False(cube.Enabled)
            Assert.Equal(Drawing.Color.LightSteelBlue, cube.BackColor)
            rig.Click("Button36", "DAPI")
            Assert.Equal("DAPI", cube.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Closing_SavesAndStopsTheDevice()
        Using rig As New Rig()
            rig.NewSetup()
            rig.Click("RadioButton4")
            rig.Take()
            ' The answer is queued before Close because the closing question is modal. "Yes" makes
            ' the program save before it stops the device.
            rig.Answer("Yes")
            rig.Form.Close()
            ' Closing sends the same frame as Button31.
            Assert.Equal("10,2,0,0,0,0", rig.Take())
            ' The checked RadioButton4 becomes the first position in the saved file: 4,5,6,1,2,3.
            Assert.Equal({"4", "5", "6", "1", "2", "3"}, rig.LastTxt().Take(6))
            Assert.True(rig.Form.IsDisposed)
        End Using
    End Sub

End Class
