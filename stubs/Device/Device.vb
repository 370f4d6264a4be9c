' Stand-in for the microscope's microcontroller (not part of OptikApp): it sits at the far end of
' the virtual serial cable, answers the handshake frame (six 48s) with 27 and, after a pause, 72,
' answers the reset frame 0,2,0,0,0,1 with 72, and prints every frame or text it receives as
' decimal bytes, one line each. It computes nothing else.
Imports System.IO.Ports

Module Device

    Sub Main(args As String())
        Dim port As New SerialPort(args(0), 9600)
        Dim received As New List(Of Byte)
        port.ReadTimeout = 100
        port.Open()
        Do
            Try
                received.Add(CByte(port.ReadByte()))
                If received.Count < 6 Then Continue Do
            Catch ex As TimeoutException
                ' A pause ends a text shorter than a frame.
                If received.Count = 0 Then Continue Do
            End Try
            Console.WriteLine(String.Join(",", received))
            If received.Count = 6 AndAlso received.TrueForAll(Function(b) b = 48) Then
                port.Write(New Byte() {27}, 0, 1)
                Threading.Thread.Sleep(1000)
                port.Write(New Byte() {72}, 0, 1)
            ElseIf received.SequenceEqual(New Byte() {0, 2, 0, 0, 0, 1}) Then
                port.Write(New Byte() {72}, 0, 1)
            End If
            received.Clear()
        Loop
    End Sub

End Module
