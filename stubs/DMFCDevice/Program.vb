' Stand-in for DMFC devices, which cannot be had here: serves a device at each address given, on one end of a
' serial line made with socat, as the bus protocol in module_DMFC asks. Run under Mono with the serial-line
' stand-in's configuration (stubs/serial-line.sh):  DMFCDevice.exe PORT ADDRESS [ADDRESS ...]
Module Program
    Sub Main(ByVal Args() As String)
        Dim Port As New IO.Ports.SerialPort(Args(0), 38400)
        Dim Devices As New List(Of Device)
        For i As Integer = 1 To Args.Length - 1
            Devices.Add(New Device(CByte(Args(i))))
        Next
        Port.Open()
        Console.WriteLine("Serving " & Args(0))
        Do
            ' A request is STX, address, DevID, mode, command, data, checksum, ETX.
            Dim Frame As String = Port.ReadTo(Chr(3))
            If Frame.Contains(Chr(2)) Then
                Frame = Frame.Substring(Frame.LastIndexOf(Chr(2)) + 1)
                For Each Dev In Devices
                    Port.Write(Dev.Answer(Frame))
                Next
            End If
        Loop
    End Sub
End Module
