' Stand-in for one DMFC device (see Program.vb): it keeps its own state, answers reads from it and changes it
' on writes. Its flow follows the setpoint while the valve is on and the integration grows while it runs.
Public Class Device
    Private Address As Byte
    Private TagName As String
    Private SerialNo As String
    Private Const FWVer As String = "12", EEPROMVer As String = "10", BoardVer As String = "11", AssembleVer As String = "10"
    Private SelectSource As Byte = 0, ValveOn As Byte = 1, IntState As Byte = 1, Unit As Byte = 1
    Private MFCorMFM As Byte = 0, SignalType As Byte = 0, Baudrate As Byte = 2, GasNumber As Byte = 1
    Private MaxFlow As Single = 1000, GasFactor As Single = 1, Setpoint As Single, Flow As Single
    Private IntSeconds As Double, IntFlow As Double
    Private LastTick As Integer = Environment.TickCount

    Public Sub New(ByVal Address As Byte)
        Me.Address = Address
        TagName = "DMFC-" & Address.ToString("00")
        SerialNo = "SN" & Address.ToString("000000")
        Setpoint = 100 * Address
    End Sub

    ''' <summary>
    ''' The reply to a request given without its STX and ETX, or "" when the checksum is wrong, the frame is for
    ''' another address or the mode is "W" (write and go on). A reply comes from the address the device had
    ''' when asked: STX, address, mode, command, data, status, checksum, ETX.
    ''' </summary>
    Public Function Answer(ByVal Frame As String) As String
        If Frame.Length < 8 OrElse Checksum(Frame.Substring(0, Frame.Length - 2)) <> Frame.Substring(Frame.Length - 2) Then Return ""
        If Frame.Substring(0, 2) <> "FF" AndAlso Frame.Substring(0, 2) <> Address.ToString("X2") Then Return ""
        Dim Mode As String = Frame.Substring(3, 1)
        Dim Command As String = Frame.Substring(4, 2)
        Dim Body As String = Address.ToString("X2") & Mode & Command

        Run()
        If Mode = "w" OrElse Mode = "W" Then Write(Command, Frame.Substring(6, Frame.Length - 8))
        Dim Data As String = Read(Command)
        If Mode = "W" OrElse Data Is Nothing Then Return ""
        Body = Body & Data & "00"
        Return Chr(2) & Body & Checksum(Body) & Chr(3)
    End Function

    Private Function Read(ByVal Command As String) As String
        Select Case Command
            Case "01" : Return SelectSource.ToString("X2")
            Case "02" : Return ValveOn.ToString("X2")
            Case "03" : Return IntState.ToString("X2")
            Case "04" : Return Float(Flow)
            Case "05" : Return Float(Flow / MaxFlow * 100)
            Case "06", "56" : Return Unit.ToString("X2")
            Case "07", "67" : Return Float(MaxFlow)
            Case "08"
                Dim Time As TimeSpan = TimeSpan.FromSeconds(IntSeconds)
                Return Time.Days.ToString("00") & Time.Hours.ToString("00") & Time.Minutes.ToString("00") & Time.Seconds.ToString("00") & Float(CSng(IntFlow))
            Case "09" : Return Float(Setpoint)
            Case "0A" : Return Float(Setpoint / MaxFlow * 100)
            Case "0B" : Return MFCorMFM.ToString("X2")
            Case "0F" : Return SignalType.ToString("X2")
            Case "20" : Return SerialNo
            Case "21" : Return TagName
            Case "22" : Return FWVer
            Case "23" : Return EEPROMVer
            Case "24" : Return BoardVer
            Case "25" : Return AssembleVer
            Case "28" : Return Address.ToString("X2")
            Case "29" : Return Baudrate.ToString("X2")
            Case "2A" : Return GasNumber.ToString("X2")
            Case "2B" : Return Float(GasFactor)
        End Select
        Return Nothing
    End Function

    Private Sub Write(ByVal Command As String, ByVal Data As String)
        Select Case Command
            Case "21" : TagName = Data.TrimEnd()
            Case "28" : Address = Convert.ToByte(Data, 16)
            Case "29" : Baudrate = Convert.ToByte(Data, 16)
            Case "2A" : GasNumber = Convert.ToByte(Data, 16)
            Case "2B" : GasFactor = ToSingle(Data)
            Case "56" : Unit = Convert.ToByte(Data, 16)
            Case "67" : MaxFlow = ToSingle(Data)
        End Select
    End Sub

    ''' <summary>Brings the flow towards the setpoint (0 with the valve off) with a one-second time constant.</summary>
    Private Sub Run()
        Dim Seconds As Double = (Environment.TickCount - LastTick) / 1000
        LastTick = Environment.TickCount
        Flow += CSng((If(ValveOn <> 0, Setpoint, 0) - Flow) * (1 - Math.Exp(-Seconds)))
        If IntState <> 0 Then
            IntSeconds += Seconds
            IntFlow += Flow * Seconds / 60
        End If
    End Sub

    ''' <summary>A float as the eight hex digits of its bytes in memory order, as SingleToHEXStr writes it.</summary>
    Private Shared Function Float(ByVal Value As Single) As String
        Return BitConverter.ToString(BitConverter.GetBytes(Value)).Replace("-", "")
    End Function

    Private Shared Function ToSingle(ByVal Hex As String) As Single
        Dim Bytes(3) As Byte
        For i As Integer = 0 To 3
            Bytes(i) = Convert.ToByte(Hex.Substring(i * 2, 2), 16)
        Next
        Return BitConverter.ToSingle(Bytes, 0)
    End Function

    ''' <summary>XOR of the characters, as two uppercase hex digits.</summary>
    Private Shared Function Checksum(ByVal Text As String) As String
        Dim Sum As Integer = 0
        For Each C As Char In Text
            Sum = Sum Xor AscW(C)
        Next
        Return Sum.ToString("X2")
    End Function
End Class
