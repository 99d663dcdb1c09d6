' Stand-in for the ignition controller, for machines with none attached: a console program that
' answers the controller's serial commands from a 2048-byte EEPROM image file (all FF when the
' file is missing, zeros past the end of a shorter file) and saves the image after each write.
' Usage: ControllerStandIn PORT IMAGE [DEVICE_CODE]   (the code is 503 unless given)
Module StandIn

    Sub Main(ByVal args() As String)
        Dim imagePath As String = args(1)
        Dim code As Integer = If(args.Length > 2, CInt(args(2)), 503)
        Dim eeprom(2047) As Byte
        If IO.File.Exists(imagePath) Then
            eeprom = IO.File.ReadAllBytes(imagePath)
            ReDim Preserve eeprom(Math.Max(eeprom.Length, 2048) - 1)
        Else
            For i As Integer = 0 To 2047
                eeprom(i) = &HFF
            Next
        End If

        Dim port As New IO.Ports.SerialPort(args(0), 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
        port.Open()
        Console.WriteLine("Controller stand-in ready on " & args(0))

        Dim address As Integer = 0
        Do
            Select Case Chr(port.ReadByte())
                Case "A"
                    address = port.ReadByte() * 256 + port.ReadByte()
                    port.Write({13}, 0, 1)
                Case "d"
                    port.Write(eeprom, address, 1)
                    address += 1
                Case "D"
                    eeprom(address) = port.ReadByte()
                    IO.File.WriteAllBytes(imagePath, eeprom)
                    address += 1
                    port.Write({13}, 0, 1)
                Case "i"
                    port.Write({code >> 8, code And &HFF}, 0, 2)
            End Select
        Loop
    End Sub

End Module
