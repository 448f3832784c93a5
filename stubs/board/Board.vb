' Stand-in for the microcontroller board, on the far end of a socat pty pair (its path is the
' argument). It reads the program's commands, keeps the board's state and prints each command
' decoded. The button and the analog value that it answers to "08" are typed at its console:
' "button 1", "analog 676".
Module Board
    Dim Button As Integer = 0
    Dim Analog As Integer = 0

    Sub Main(ByVal args() As String)
        Dim listener As New Thread(AddressOf Listen)
        listener.IsBackground = True
        listener.Start(args(0))

        Dim line As String = Console.ReadLine()
        Do While line IsNot Nothing
            Dim words() As String = line.Split(" "c)
            If words.Length = 2 AndAlso words(0) = "button" AndAlso IsNumeric(words(1)) Then
                Button = CInt(words(1))
            ElseIf words.Length = 2 AndAlso words(0) = "analog" AndAlso IsNumeric(words(1)) Then
                Analog = CInt(words(1))
            Else
                Console.WriteLine("type ""button 0"" or ""button 1"", or ""analog"" and a value from 0 to 65535")
            End If
            line = Console.ReadLine()
        Loop
    End Sub

    Sub Listen(ByVal path As Object)
        Dim port As New StreamReader(New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        Dim reply As New FileStream(path, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
        Dim leds As Integer = 0
        Dim flashing As Boolean = False
        Dim delay As Integer = 0

        Dim command As String = port.ReadLine()
        Do While command IsNot Nothing
            Select Case Left(command, 2)
                Case "00"
                    leds = CInt("&H" & Mid(command, 3, 2))
                    Dim lit As String = ""
                    If (leds And &H1) <> 0 Then lit &= " G"
                    If (leds And &H2) <> 0 Then lit &= " O"
                    If (leds And &H4) <> 0 Then lit &= " R"
                    If (leds And &H8) <> 0 Then lit &= " B"
                    If lit = "" Then lit = " none"
                    Console.WriteLine(command & ": lit" & lit)
                Case "01"
                    delay = CInt("&H" & Mid(command, 3, 2))
                    Console.WriteLine(command & ": delay " & delay)
                Case "02"
                    flashing = True
                    Console.WriteLine(command & ": flash on")
                Case "03"
                    flashing = False
                    Console.WriteLine(command & ": flash off")
                Case "08"
                    Dim answer() As Byte = Text.Encoding.ASCII.GetBytes("09" & Hex(Button).PadLeft(2, "0"c) & Hex(Analog).PadLeft(4, "0"c) & vbLf)
                    reply.Write(answer, 0, answer.Length)
                    reply.Flush()
                Case Else
                    Console.WriteLine(command & ": unknown command")
            End Select
            command = port.ReadLine()
        Loop
    End Sub
End Module
