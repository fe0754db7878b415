''' <summary>
''' Holds the shared state for a program that works with up to 32 flow controllers over a serial
''' link: settings structures, the per-device record array DMFC, lookup tables and timing helpers.
''' WriteLogData writes a CSV log in two steps. It is called with True once to name a new
''' timestamped file and write the header. It is then called with False for each data row, which is
''' appended to that same file. The header and the rows both pick devices by Ready, so Ready must
''' not change between those calls or the columns stop lining up. The tick helpers mask differences
''' to 32 bits, so EventsDelay still works when the tick count wraps.
''' </summary>
Friend Module Module1

    Public DMFC_S_Para As SerialPara
    Public Structure SerialPara
        Public COM As String
        Public SysReady As Boolean
        Public BaudRate As Integer
        Public RFlag As Integer
        Public SendCom As String
        Public RTimeOut As Integer
        Public RBuf As String
        Public ETXCount As Integer
        Public DirectAdd As Integer
        Public JustOne As Boolean
        Public SearchRange As Integer
        Public SaveDataOn As Boolean
        Public SaveDataInterval As Integer
        Public RTXflag As Integer
        ''' <summary>
        ''' The argument is ignored. A structure cannot have a parameterless constructor, so this
        ''' one only gives the string fields non-Nothing starting values; a variable declared
        ''' without New leaves them Nothing.
        ''' </summary>
        Public Sub New(ByVal dumy As Integer)
            COM = ""
            SendCom = ""
            RBuf = ""
        End Sub
    End Structure

    Public DMFC_User_Para As UserPara
    Public Structure UserPara
        Public YMargine As Integer
        Public XSpan As Integer
        ''' <summary>
        ''' The argument is ignored; calling New sets YMargine to 120 and XSpan to 1, while a plain
        ''' declaration leaves both at zero.
        ''' </summary>
        Public Sub New(ByVal dumy As Integer)
            YMargine = 120
            XSpan = 1
        End Sub
    End Structure

    Public Structure AddressProfile
        Public Add As Integer
        Public TagName As String
        Public Ready As Boolean
        Public Sub New(ByVal dumy As Integer)
            TagName = ""
        End Sub
    End Structure

    Public Const MaxAddress As Integer = 32


    ''' <summary>
    ''' Members declared with Dim inside a Structure are Public, so other code can read and write
    ''' every field here.
    ''' </summary>
    Public Structure DMFC_Para
        Dim Ready As Boolean
        Dim DevID As String
        Dim Status As UInt16
        Dim SelectSource As Byte
        Dim ValveOn As Byte
        Dim Int_State As Byte
        Dim Flowrate As Single
        Dim Flow_Per As Single
        Dim Unit As Byte
        Dim MaxFlow As Single
        Dim Int_Time As String
        Dim Int_Flow As Single
        Dim Setpoint As Single
        Dim Setpoint_Per As Single
        Dim MFCorMFM As Byte
        Dim A_SignalType As Byte
        Dim SerialNo As String
        Dim TagName As String
        Dim FW_Ver As String
        Dim EEPROM_Ver As String
        Dim Board_Ver As String
        Dim Assemble_Ver As String
        Dim Address As Byte
        Dim Baudrate As Byte
        Dim GasNumber As Byte
        Dim GasFactor As Single
        Dim GasName As String
        Dim DMFCSerialNo As String
        Dim LogInMode As Integer
        Dim ControlMode As Byte
        Dim PWMOut_DA As Single
        Dim Restrictor As Byte
        Dim Orifice As Byte
        Dim PID_P As Single
        Dim PID_I As Single
        Dim PID_D As Single
        Dim PID_D_Factor As Single
        Dim PWMOut_Per As Single
        Dim SensorTau As Single
        Dim FilterTau As Single
        Dim Filter1 As Single
        Dim Filter2 As Single
        Dim SensorVolt As Single
        Dim RefVolt As Single
        Dim F100ValveV As Single
        Dim PWMOut_V As UInt16
        Dim V_Vout_ADC As Single
        Dim VOR_ADC As Single
        Dim VOR_Low As Single
        Dim VOR_High As Single
        Dim DeltaT As Single
        Dim IncDelta As Single
        Dim DecDelta As Single
        Dim V_ADC As Single
        Dim V_V As Single
        Dim V_10Per As Single
        Dim V_90Per As Single
        Dim V_Offset As Single
        Dim V_Slope As Single
        Dim C_ADC As Single
        Dim C_C As Single
        Dim C_10Per As Single
        Dim C_90Per As Single
        Dim C_Offset As Single
        Dim C_Slope As Single
        Dim V_DAC As Single
        Dim V_Vout As Single
        Dim V_10PerOut As Single
        Dim V_50PerOut As Single
        Dim V_90PerOut As Single
        Dim V_SlopeOut As Single
        Dim V_OffsetOut As Single
        Dim V_Vout_Zero_DAC As Single
        Dim V_Sig_Drop_Cal As Single
        Dim C_10PerOut As Single
        Dim C_50PerOut As Single
        Dim C_90PerOut As Single
        Dim C_OffsetOut As Single
        Dim C_SlopeOut As Single
        Dim Offset_S As Single
        Dim Slope_S As Single
        Dim CalibrationMode As Byte
        Dim Valve0Per As Single
        Dim Valve100Per As Single
        Dim Sensor_0 As Single
        Dim Sensor_5 As Single
        Dim Sensor_10 As Single
        Dim Sensor_20 As Single
        Dim Sensor_40 As Single
        Dim Sensor_60 As Single
        Dim Sensor_80 As Single
        Dim Sensor_100 As Single
        Dim ComfileTime As String
        Dim ComfileDate As String
    End Structure

    Structure GasInfoPara
        Dim GasName As String
        Dim Formula As String
        Dim Factor As Single
    End Structure

    Public Const TimeOutmSec As Integer = 400
    Public Const TimeOutmSec200 As Integer = 200
    Public CurrIndex As Short
    ''' <summary>
    ''' The logging loops run over the controllers 1 to MaxMFC.
    ''' </summary>
    Public Const MaxMFC As Integer = 32
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until ReDim'd; WriteLogData throws if called
    ''' before that.
    ''' </summary>
    Public DMFC() As DMFC_Para

    ''' <summary>
    ''' Milliseconds since the system started, the count that kernel32's GetTickCount gives; the kernel32
    ''' Declare is not to be had under Mono.
    ''' </summary>
    Public Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' Milliseconds from the tick count Start to now, taken modulo 2^32, so they stay right when the tick
    ''' count wraps between the two.
    ''' </summary>
    Public Function TicksSince(ByVal Start As Integer) As Long
        ' &HFFFFFFFFL is a positive Long, so the And maps a negative difference back into 0 to
        ' 2^32-1. Example: Start = 2147483000 and the count has wrapped to -2147483000; the
        ' difference is -4294966000, and masking gives 1296 ms.
        Return (CLng(GetTickCount()) - Start) And &HFFFFFFFFL
    End Function

    Public Declare Function FindWindow Lib "user32" _
    Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Long


    ''' <summary>
    ''' Waits at least X milliseconds while pumping the message loop, so the UI stays responsive and
    ''' event handlers can run, and re-enter this code, during the wait. X is ByRef but is never
    ''' changed.
    ''' </summary>
    Sub EventsDelay(ByRef X As Integer)
        Dim CurrTime As Integer
        CurrTime = GetTickCount()
        Do
            ' The body runs before the test, so DoEvents is called at least once even when X is
            ' zero or negative.
            Application.DoEvents()
        Loop While TicksSince(CurrTime) <= X
    End Sub


    Public GasInfo() As GasInfoPara
    Public RestrictorInfo() As Byte
    Public OrificeInfo() As Byte
    Public UnitInfo() As String
    Public EventQue_DMFC() As String
    Public Profile() As AddressProfile
    Public StopFlag As Boolean

    ''' <summary>
    ''' Set only by the header call and reused by every row call, so a row call needs an earlier
    ''' header call in the same run.
    ''' </summary>
    Public SaveFileName As String

    '----------------------------------
    ' Write Log data
    '----------------------------------
    Public Sub WriteLogData(ByVal Title As Boolean)
        Dim ID As Integer
        Dim TempS As String
        If Title = True Then
            TempS = "Date,Time"
            ' Slots 1 through MaxMFC are read, so DMFC() needs an upper bound of at least MaxMFC;
            ' slot 0 is never logged.
            For ID = 1 To MaxMFC
                If DMFC(ID).Ready Then

                    ' Each ready device adds four columns, so two ready devices give a header of 2
                    ' + 8 = 10 columns.
                    TempS = TempS & "," & DMFC(ID).TagName & ":PV," & DMFC(ID).TagName & ":SV," & DMFC(ID).TagName & ":INT Time," & DMFC(ID).TagName & ":INT Flow"
                End If
            Next
            ' The name has one-second resolution; a second header call in the same second appends
            ' to the same file, because WriteAllText is called with append True.
            SaveFileName = My.Application.Info.DirectoryPath & "\LogData\" & Format(Now.Date, "yyyyMMdd") & "_" & Format(Now, "HHmmss") & ".csv"
            My.Computer.FileSystem.WriteAllText(SaveFileName, TempS & vbCrLf, True)

        ElseIf Title = False Then
            TempS = Format(Now.Date, "yyyyMMdd") & "," & Format(Now, "HH:mm:ss")
            For ID = 1 To MaxMFC
                If DMFC(ID).Ready Then
                    If DMFC(ID).MaxFlow > 0 Then
                        ' The number of decimals comes from Int(Log10(MaxFlow - 1)). MaxFlow 5000
                        ' gives 3, so no decimals. 1000 gives Log10(999) = 2.9996, so 2 and one
                        ' decimal. 100 gives 1, so two decimals. 10 gives 0, so three decimals.
                        ' The -1 moves exact powers of ten down one band. For MaxFlow up to 1,
                        ' Log10 returns NaN or -Infinity, which no case matches, so Case Else
                        ' applies.
                        Select Case Int(Math.Log10(DMFC(ID).MaxFlow - 1))
                            Case 3, 4, 5
                                ' Int_Time is cut into characters 1-2, 3-4, 5-6 and 7-8, so
                                ' "01023045" becomes "01 02:30:45". Mid returns short or empty
                                ' pieces for a shorter string instead of failing. Int_Flow is
                                ' always written in scientific form with three decimals.
                                TempS = TempS & "," & Format(DMFC(ID).Flowrate, "0") & "," & Format(DMFC(ID).Setpoint, "0") & "," & Mid(DMFC(ID).Int_Time, 1, 2) & " " & Mid(DMFC(ID).Int_Time, 3, 2) & ":" & Mid(DMFC(ID).Int_Time, 5, 2) & ":" & Mid(DMFC(ID).Int_Time, 7, 2) & "," & Format(DMFC(ID).Int_Flow, "0.000E+00")
                            Case 2
                                TempS = TempS & "," & Format(DMFC(ID).Flowrate, "0.0") & "," & Format(DMFC(ID).Setpoint, "0.0") & "," & Mid(DMFC(ID).Int_Time, 1, 2) & " " & Mid(DMFC(ID).Int_Time, 3, 2) & ":" & Mid(DMFC(ID).Int_Time, 5, 2) & ":" & Mid(DMFC(ID).Int_Time, 7, 2) & "," & Format(DMFC(ID).Int_Flow, "0.000E+00")
                            Case 1
                                TempS = TempS & "," & Format(DMFC(ID).Flowrate, "0.00") & "," & Format(DMFC(ID).Setpoint, "0.00") & "," & Mid(DMFC(ID).Int_Time, 1, 2) & " " & Mid(DMFC(ID).Int_Time, 3, 2) & ":" & Mid(DMFC(ID).Int_Time, 5, 2) & ":" & Mid(DMFC(ID).Int_Time, 7, 2) & "," & Format(DMFC(ID).Int_Flow, "0.000E+00")
                            Case -2, -1, 0
                                TempS = TempS & "," & Format(DMFC(ID).Flowrate, "0.000") & "," & Format(DMFC(ID).Setpoint, "0.000") & "," & Mid(DMFC(ID).Int_Time, 1, 2) & " " & Mid(DMFC(ID).Int_Time, 3, 2) & ":" & Mid(DMFC(ID).Int_Time, 5, 2) & ":" & Mid(DMFC(ID).Int_Time, 7, 2) & "," & Format(DMFC(ID).Int_Flow, "0.000E+00")
                            Case Else
                                TempS = TempS & "," & Format(DMFC(ID).Flowrate, "0.000") & "," & Format(DMFC(ID).Setpoint, "0.000") & "," & Mid(DMFC(ID).Int_Time, 1, 2) & " " & Mid(DMFC(ID).Int_Time, 3, 2) & ":" & Mid(DMFC(ID).Int_Time, 5, 2) & ":" & Mid(DMFC(ID).Int_Time, 7, 2) & "," & Format(DMFC(ID).Int_Flow, "0.000E+00")
                        End Select

                    Else
                        ' Writes four placeholder values so that the row keeps the same column
                        ' count as the header, which reserved four columns for this device.
                        TempS = TempS & ",0.0,0.0,0.0,0.0"
                    End If
                End If
            Next

            ' Appends to the file named by the most recent header call.
            My.Computer.FileSystem.WriteAllText(SaveFileName, TempS & vbCrLf, True)

        End If

    End Sub


End Module
