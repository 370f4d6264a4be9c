' Test helper: starts OptikApp's Form1 on a virtual serial cable (a socat pty pair whose program end
' the port list shows), plays the device at the cable's far end, and answers the program's modal
' dialogs in the order a test queues the answers.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading

Public Class Rig
    Implements IDisposable

    Public Const PortName As String = "/dev/ttyUSB9"
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "optikapp-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Form As OptikApp.Form1
    ' The text of every dialog the program showed, in order.
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly cable As Process
    Private ReadOnly device As SerialPort
    Private ReadOnly deviceThread As Thread
    Private ReadOnly received As New List(Of Byte)
    Private ReadOnly answers As New Queue(Of String)
    Private ReadOnly answered As New List(Of Form)
    Private WithEvents Dialogs As New System.Windows.Forms.Timer With {.Interval = 30}
    Private stopping As Boolean
    Private clicking As Stopwatch
    ' What the device answers to the handshake, one reply after another with a pause between, and
    ' to the reset frame. A test may change them before the click that needs them.
    Public Handshake As Byte()() = {New Byte() {27}, New Byte() {72}}
    Public ResetReply As Byte() = {72}

    Public Sub New(Optional lastTxt As String() = Nothing)
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        If lastTxt IsNot Nothing Then File.WriteAllLines("Last.txt", lastTxt)
        Dim deviceEnd = Path.Combine(Folder, "device")
        File.Delete(PortName)
        cable = Process.Start("socat", $"pty,raw,echo=0,link={PortName} pty,raw,echo=0,link={deviceEnd}")
        Dim waited = Stopwatch.StartNew()
        While Not (File.Exists(PortName) AndAlso File.Exists(deviceEnd)) AndAlso waited.ElapsedMilliseconds < 5000
            Thread.Sleep(20)
        End While
        device = New SerialPort(deviceEnd, 9600) With {.ReadTimeout = 20}
        device.Open()
        deviceThread = New Thread(AddressOf PlayDevice) With {.IsBackground = True}
        deviceThread.Start()
        Dialogs.Start()
        Form = New OptikApp.Form1()
        Answer("OK")
        Form.Show()
    End Sub

    ' The device's side: keeps every byte it receives, and answers the handshake (six 48s) and the
    ' reset frame 0,2,0,0,0,1.
    Private Sub PlayDevice()
        Dim last As New List(Of Byte)
        While Not stopping
            Try
                Dim b = CByte(device.ReadByte())
                SyncLock received
                    received.Add(b)
                End SyncLock
                last.Add(b)
                If last.Count > 6 Then last.RemoveAt(0)
                Dim frame = String.Join(",", last)
                If frame = "48,48,48,48,48,48" Then
                    For i = 0 To Handshake.Length - 1
                        If i > 0 Then Thread.Sleep(300)
                        device.Write(Handshake(i), 0, Handshake(i).Length)
                    Next
                ElseIf frame = "0,2,0,0,0,1" Then
                    device.Write(ResetReply, 0, ResetReply.Length)
                End If
            Catch ex As TimeoutException
            End Try
        End While
    End Sub

    ' Queues the answers to the next dialogs: a button's caption for a message box, or the text to
    ' type and confirm for an input box.
    Public Sub Answer(ParamArray texts As String())
        For Each reply In texts
            answers.Enqueue(reply)
        Next
    End Sub

    Private Sub Dialogs_Tick(sender As Object, e As EventArgs) Handles Dialogs.Tick
        ' A click that waits for the device ends within 90 s, or the test fails.
        If clicking IsNot Nothing AndAlso clicking.Elapsed.TotalSeconds > 90 Then
            clicking = Nothing
            Throw New TimeoutException("The click still waits after 90 s.")
        End If
        For Each dialog As Form In Application.OpenForms
            If Not dialog.Modal OrElse answered.Contains(dialog) Then Continue For
            answered.Add(dialog)
            Dim message = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim buttons = dialog.Controls.OfType(Of Button)().ToList()
            Dim textBox = dialog.Controls.OfType(Of TextBox)().FirstOrDefault()
            Shown.Add(If(message IsNot Nothing, CStr(message.GetValue(dialog)),
                         String.Join(" ", dialog.Controls.OfType(Of Label)().Select(Function(l) l.Text))))
            Dim reply = If(answers.Count > 0, answers.Dequeue(), "Cancel")
            If textBox IsNot Nothing Then
                textBox.Text = reply
                reply = "OK"
            End If
            Dim target = buttons.FirstOrDefault(Function(b) b.Text = reply)
            If target Is Nothing Then target = buttons.Last()
            target.PerformClick()
            Exit For
        Next
    End Sub

    Public Function Find(Of T As Control)(name As String) As T
        Return DirectCast(Form.Controls.Find(name, True).Single(), T)
    End Function

    ' Clicks a button, radio button or check box by name, as a user would, after queueing the
    ' answers to the dialogs that the click brings up.
    Public Sub Click(name As String, ParamArray replies As String())
        Answer(replies)
        Dim target = Find(Of Control)(name)
        clicking = Stopwatch.StartNew()
        If TypeOf target Is CheckBox Then
            DirectCast(target, CheckBox).Checked = Not DirectCast(target, CheckBox).Checked
        ElseIf TypeOf target Is RadioButton Then
            DirectCast(target, RadioButton).PerformClick()
        Else
            DirectCast(target, Button).PerformClick()
        End If
        clicking = Nothing
    End Sub

    ' Picks the cable's port and connects; the replies answer "New Set Up?" and what follows it.
    Public Sub Connect(ParamArray replies As String())
        Find(Of ListBox)("ListBox1").SelectedItem = PortName
        Click("Button29", {"OK", "OK"}.Concat(replies).ToArray())
    End Sub

    Public Sub NewSetup()
        Connect("Yes", "OK", "A", "B", "C", "D", "E", "F")
        Take()
    End Sub

    ' Every byte the device received since the last call, once the cable has been quiet a moment.
    Public Function Take() As String
        Dim count = -1
        Do
            Application.DoEvents()
            SyncLock received
                If received.Count = count Then
                    Dim bytes = String.Join(",", received)
                    received.Clear()
                    Return bytes
                End If
                count = received.Count
            End SyncLock
            Thread.Sleep(150)
        Loop
    End Function

    ' Clicks each named control in turn and checks the bytes that each click sends.
    Public Sub AssertFrames(ParamArray clicksAndFrames As String())
        For i = 0 To clicksAndFrames.Length - 1 Step 2
            Click(clicksAndFrames(i))
            Assert.Equal(clicksAndFrames(i + 1), Take())
        Next
    End Sub

    Public Function LastTxt() As String()
        Return File.ReadAllLines(Path.Combine(Folder, "Last.txt"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then
            Answer("No")
            Form.Close()
        End If
        Dialogs.Stop()
        stopping = True
        deviceThread.Join()
        device.Close()
        cable.Kill()
        cable.WaitForExit()
        File.Delete(PortName)
        Directory.Delete(Folder, True)
    End Sub

End Class
