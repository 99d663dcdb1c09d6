''' <summary>
''' The serial link to the controller, 9600 baud, 8N1. Every command is one ASCII letter and its
''' argument bytes. comErr is 0 after a call that got its full, expected answer, else 1.
''' </summary>
Module serial_mod

    Public comErr As Byte
    Public comPort As New IO.Ports.SerialPort

    Public Sub OpenPort(ByVal portName As String)
        ClosePort()
        comErr = 0
        Try
            ' With a 1000 ms ReadTimeout, a controller that never answers makes ReadByte throw
            ' after one second, and SendCommand catches that.
            comPort = New IO.Ports.SerialPort(portName, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
            comPort.ReadTimeout = 1000
            comPort.Open()
        Catch
            comErr = 1
        End Try
    End Sub

    Public Sub ClosePort()
        If comPort.IsOpen Then comPort.Close()
    End Sub

    Private Function SendCommand(ByVal command() As Byte, ByVal answerLength As Integer) As Byte()
        Dim answer(answerLength - 1) As Byte
        ' comErr is cleared only after every answer byte has arrived. On a failed or short answer,
        ' the array keeps zeros for the missing bytes.
        comErr = 1
        Try
            comPort.Write(command, 0, command.Length)
            Dim n As Integer
            For n = 0 To answerLength - 1
                answer(n) = comPort.ReadByte()
            Next
            comErr = 0
        Catch
        End Try
        Return answer
    End Function

    Public Sub AVR_SetAddress(ByVal address As UInt16)
        ' The address is sent high byte first (300 goes as 1 and 44), and a carriage return (13)
        ' must come back as the acknowledgement.
        If SendCommand(New Byte() {Asc("A"), address >> 8, address And &HFF}, 1)(0) <> 13 Then comErr = 1
    End Sub

    Public Function AVR_ReadEeprom() As Byte
        Return SendCommand(New Byte() {Asc("d")}, 1)(0)
    End Function

    Public Sub AVR_WriteEeprom(ByVal value As Byte)
        If SendCommand(New Byte() {Asc("D"), value}, 1)(0) <> 13 Then comErr = 1
    End Sub

    Public Function AVR_ReadDeviceCode() As UInt16
        Dim answer() As Byte = SendCommand(New Byte() {Asc("i")}, 2)
        ' The two answer bytes are read high byte first: bytes 1 and 247 give 503.
        Return answer(0) * 256 + answer(1)
    End Function

End Module
