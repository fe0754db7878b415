' Talks to digital mass flow controllers over one serial port using ASCII command frames.
' DMFC_INIT resets the DMFC device table and opens the port, and it must run first because
' DMFC_Send does nothing while the port is closed. SearchDevice probes addresses and reads
' settings from each device that answers. DMFC_Send builds checksummed frames and either writes
' them and waits, or queues them in EventQue_DMFC. DMFC_Solve parses one reply frame and stores
' its value in the matching DMFC entry, while RevAdd and DMFC_S_Para.RFlag tie each send to its
' reply.
Imports System.IO.Ports

Module module_DMFC
    'Common IO Address
    Public Const ID_SelectSetpointSource As String = "01"
    Public Const ID_FlowOnOff As String = "02"
    Public Const ID_Integration As String = "03"
    Public Const ID_ReadUnitFlow As String = "04"
    Public Const ID_ReadPerFlow As String = "05"
    Public Const ID_Unit As String = "06"
    Public Const ID_MaxFlowrate As String = "07"
    Public Const ID_IntTimeFlow As String = "08"
    Public Const ID_UnitFlowSetpoint As String = "09"
    Public Const ID_PerFlowSetpoint As String = "0A"

    ''' <summary>
    ''' Set only by DMFC_Solve when it handles a "21" or "61" reply, so SearchDevice can tell
    ''' whether a probe got an answer and which address answered.
    ''' </summary>
    Private RevAdd As Byte
    ''' <summary>
    ''' In "R" mode, issues a fixed series of blocking reads, each waiting for its reply or timeout
    ''' before the next is sent.
    ''' </summary>
    Sub Para2(ByVal index As Integer, ByVal RW_Mode As String, ByVal DPara As DMFC_Para)
        Select Case RW_Mode
            Case "R"
                DMFC_Send(index, "R", "29", "", True)
                DMFC_Send(index, "R", "0F", "", True)
                DMFC_Send(index, "R", "0B", "", True)
                DMFC_Send(index, "R", ID_Unit, "", True)
                DMFC_Send(index, "R", ID_MaxFlowrate, "", True)
                DMFC_Send(index, "R", "20", "", True)
                DMFC_Send(index, "R", "21", "", True)
                DMFC_Send(index, "R", "22", "", True)
                DMFC_Send(index, "R", "23", "", True)
                DMFC_Send(index, "R", "24", "", True)
                DMFC_Send(index, "R", "25", "", True)
                DMFC_Send(index, "R", "2A", "", True)
                DMFC_Send(index, "R", "2B", "", True)
            Case "W", "w"

        End Select
    End Sub
    ''' <summary>
    ''' Returns True only when the port opens; on failure the port is closed, the error text is
    ''' shown and False is returned.
    ''' </summary>
    Function DMFC_INIT(ByVal COMStr As String) As Boolean
        Dim i As Short

        ' Leaves a single empty slot, which DMFC_Send treats as an empty queue.
        ReDim EventQue_DMFC(0)

        If COMStr = "" Then
            COMStr = "COM1"
        End If
        ' Entry i gets Address i, so later frames built from entry i address device i until a "28"
        ' reply changes it.
        For i = 0 To UBound(DMFC)
            DMFC(i).Address = i
            DMFC(i).DevID = "D"
            DMFC(i).Ready = False
            DMFC(i).Int_Time = "00000000"
            DMFC(i).SerialNo = ""
            DMFC(i).TagName = ""
            DMFC(i).FW_Ver = ""
            DMFC(i).EEPROM_Ver = ""
            DMFC(i).Board_Ver = ""
            DMFC(i).Assemble_Ver = ""
            DMFC(i).GasName = ""
            DMFC(i).DMFCSerialNo = ""
            DMFC(i).ComfileTime = ""
            DMFC(i).ComfileDate = ""
        Next

        ' A zero baud rate means no setting was made, so 38400 is used.
        If DMFC_S_Para.BaudRate = 0 Then DMFC_S_Para.BaudRate = 38400

        With frmMain.SerialPort_DMFC
            If .IsOpen Then .Close()
            .PortName = COMStr
            .BaudRate = DMFC_S_Para.BaudRate
            .Parity = IO.Ports.Parity.None
            .DataBits = 8
            .StopBits = IO.Ports.StopBits.One
            ' Reads give up after 500 ms; the frame format is 8 data bits, no parity, one stop
            ' bit.
            .ReadTimeout = 500
            Try
                .Open()
                DMFC_INIT = True
            Catch ex As Exception
                .Close()
                DMFC_INIT = False
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Function

    ''' <summary>
    ''' Returns True and sets SysReady when at least one device answered; otherwise closes the port
    ''' and clears SysReady.
    ''' </summary>
    Public Function SearchDevice(ByVal ProfileSearch As Boolean) As Boolean
        Dim i As Short
        Dim cStart As Integer
        Dim cStop As Integer
        Dim FoundCount As Integer

        frmMain.cmbAddress.Items.Clear()
        frmSetting.lstAddressList.Items.Clear()
        frmMain.plotDMFC.ClearAllData()

        FoundCount = 0

        ' With JustOne during a profile search, only the broadcast address 255 is probed, and the
        ' responding device reports its own address through RevAdd.
        If DMFC_S_Para.JustOne And ProfileSearch Then
            cStart = 255
            cStop = 255
        Else
            cStart = 1
            cStop = MaxAddress
        End If

        StopFlag = False

        frmMain.pgbarDMFC.Minimum = cStart
        frmMain.pgbarDMFC.Maximum = cStop
        frmMain.pgbarDMFC.Visible = True

        frmSetting.pgbarDMFC.Minimum = cStart
        frmSetting.pgbarDMFC.Maximum = cStop
        frmSetting.pgbarDMFC.Visible = True

        ' Outside a profile search, only addresses already marked Ready in Profile are probed;
        ' StopFlag is checked on each probed address, so the UI can cancel during the waits inside
        ' DMFC_Send.
        For i = cStart To cStop
            If Profile(i).Ready Or ProfileSearch Then
                frmMain.pgbarDMFC.Value = i
                frmSetting.pgbarDMFC.Value = i
                If StopFlag = True Then
                    Exit For
                End If
                ' Cleared before each probe so that a stale address from an earlier reply is not
                ' mistaken for an answer.
                RevAdd = 0

                DMFC_Send(i, "R", "21", "", True) 'Find TagName

                ' Still 0 means no tag-name reply arrived within the wait. Otherwise the follow-up
                ' reads go to RevAdd, the address the device reported, which can differ from i
                ' when probing 255.
                If RevAdd <= 0 Then
                    DMFC(i).Ready = False
                Else
                    DMFC(RevAdd).Ready = True
                    DMFC_Send(RevAdd, "R", ID_SelectSetpointSource, "", True)
                    DMFC_Send(RevAdd, "R", ID_FlowOnOff, "", True)
                    DMFC_Send(RevAdd, "R", "29", "", True)
                    DMFC_Send(RevAdd, "R", ID_ReadUnitFlow, "", True)
                    DMFC_Send(RevAdd, "R", ID_UnitFlowSetpoint, "", True)
                    DMFC_Send(RevAdd, "R", ID_PerFlowSetpoint, "", True)
                    DMFC_Send(RevAdd, "R", ID_Integration, "", True)
                    DMFC_Send(RevAdd, "R", ID_Unit, "", True)
                    DMFC_Send(RevAdd, "R", ID_MaxFlowrate, "", True)
                    DMFC_Send(RevAdd, "R", "0B", "", True)

                    FoundCount = FoundCount + 1
                    ' Renames the plot's last channel to the found address.
                    frmMain.plotDMFC.Channels(frmMain.plotDMFC.Channels.Count - 1).Name = "ADD:" & DMFC(RevAdd).Address
                    frmMain.cmbAddress.Items.Add(Format(RevAdd, "00"))

                    ' Only a profile search copies the found address, tag name and ready state
                    ' into Profile and the settings list.
                    If ProfileSearch Then
                        Profile(RevAdd).Add = DMFC(RevAdd).Address
                        Profile(RevAdd).TagName = DMFC(RevAdd).TagName
                        frmSetting.lstAddressList.Items.Add("ADD=" & Format(RevAdd, "00") & " : " & DMFC(RevAdd).TagName)
                        Profile(RevAdd).Ready = DMFC(RevAdd).Ready
                    End If
                End If
            End If
        Next

        ' Closing the port when nothing answered makes later DMFC_Send calls return False at once.
        If FoundCount > 0 Then
            SearchDevice = True
            DMFC_S_Para.SysReady = True
        Else
            If frmMain.SerialPort_DMFC.IsOpen Then frmMain.SerialPort_DMFC.Close()
            SearchDevice = False
            DMFC_S_Para.SysReady = False
        End If

        frmMain.pgbarDMFC.Visible = False
        frmSetting.pgbarDMFC.Visible = False
    End Function

    ''' <summary>
    ''' Returns False when the port is closed or a send error occurs; fMain selects between writing
    ''' now and queuing.
    ''' </summary>
    Function DMFC_Send(ByVal index As Integer, ByVal mode As String, ByVal ComStr As String, Optional ByVal Data As String = "", Optional ByVal fMain As Boolean = False) As Boolean
        Dim Tstr As String
        Dim SendTime As Long

        On Error GoTo SendError
        ' Exits with the default result False, without building a frame.
        If Not frmMain.SerialPort_DMFC.IsOpen Then Exit Function

        ' Index 255 is the broadcast form: it uses "FF" and device ID "D" and does not read a DMFC
        ' entry.
        If index = 255 Then
            Tstr = Chr(2) & "FF" & "D" & mode & ComStr
        Else
            Tstr = Chr(2) & StrDup(2 - Len(Hex(DMFC(index).Address)), "0") & Hex(DMFC(index).Address) & DMFC(index).DevID & mode & ComStr
        End If
        If UCase(mode) = "W" Then
            Tstr = Tstr & Data
        End If
        ' Checksum covers everything after STX. Example: address 5 with "R" and "21" gives
        ' "05DR21", whose XOR checksum is "10", so the frame is STX "05DR2110" ETX.
        Tstr = Tstr & Checksum(Mid(Tstr, 2)) & Chr(3)

        ' Waits until no reply is pending, so that SendCom and RTimeOut describe only this
        ' command.
        If fMain Then
            Do
                Application.DoEvents()
            Loop Until DMFC_S_Para.RFlag <> &H1
            DMFC_S_Para.SendCom = ComStr
            DMFC_S_Para.RTimeOut = 0

            frmMain.SerialPort_DMFC.Write(Tstr)

            frmMain.lblStatusDMFC.Text = ""
            ' Lowercase "w" and either case of "R" expect a reply: RFlag is set to 1 and the UI is
            ' pumped until something clears it or TimeOutmSec200 ms pass. Uppercase "W" does not
            ' wait.
            If mode = "w" Or UCase(mode) = "R" Then
                DMFC_S_Para.RFlag = &H1
                SendTime = GetTickCount()
                Do
                    Application.DoEvents()
                Loop Until GetTickCount - SendTime > TimeOutmSec200 Or DMFC_S_Para.RFlag <> &H1
            Else
                DMFC_S_Para.RFlag = &H0
            End If
        Else
            ' A non-empty slot 0 means the queue holds frames, so the array grows by one and the
            ' frame goes last; otherwise it fills slot 0.
            If EventQue_DMFC(0) <> "" Then
                ReDim Preserve EventQue_DMFC(UBound(EventQue_DMFC) + 1)
                EventQue_DMFC(UBound(EventQue_DMFC)) = Tstr
            Else
                EventQue_DMFC(0) = Tstr
            End If
        End If
        DMFC_Send = True
        Exit Function
SendError:
        frmMain.lblStatusDMFC.Text = "DMFC: Serial Send Error!"
    End Function

    ''' <summary>
    ''' Returns "" when a code is handled, an error text on a checksum error, an unknown code or a
    ''' conversion failure, and Nothing when the data field is empty.
    ''' </summary>
    Public Function DMFC_Solve(ByVal Rcv As String) As String
        Dim cc As String
        Dim Var As String
        Dim mode As String
        Dim i As Integer
        Dim DADD As Byte

        On Error GoTo SolveError

        ' Reply layout: one leading character, a 2-char hex address, a 1-char mode, a 2-char code,
        ' n data chars, a 2-char status, a 2-char checksum and one trailing character, n + 11 in
        ' total.
        DADD = CByte("&H" & Mid(Rcv, 2, 2))
        mode = Mid(Rcv, 4, 1)
        cc = Mid(Rcv, 5, 2)
        ' Status is stored before the checksum is checked, so a corrupt frame can still overwrite
        ' it.
        DMFC(DADD).Status = CInt("&H" & Mid(Rcv, Len(Rcv) - 4, 2))

        ' Checksum covers from the address through the status (positions 2 to Len-3) and is
        ' compared with the two characters before the last one.
        If Checksum(Mid(Rcv, 2, Len(Rcv) - 4)) <> Mid(Rcv, Len(Rcv) - 2, 2) Then
            Return ("Check Sum Error!")
        Else
            ' Example: a 19-char reply has 8 data chars at positions 7–14, the status at 15–16 and
            ' the checksum at 17–18.
            Var = Mid(Rcv, 7, Len(Rcv) - 11)
        End If
        ' An empty data field leaves every field unchanged.
        If Var = "" Then Exit Function
        Select Case cc
            Case ID_SelectSetpointSource
                DMFC(DADD).SelectSource = CByte("&H" & Var)
            Case ID_FlowOnOff
                ' Address FF sets ValveOn on entries 0 to MaxAddress, so DMFC needs at least
                ' MaxAddress + 1 entries.
                If DADD = 255 Then
                    For i = 0 To MaxAddress
                        DMFC(i).ValveOn = CByte("&H" & Var)
                    Next
                Else
                    DMFC(DADD).ValveOn = CByte("&H" & Var)
                End If
            Case ID_Integration
                DMFC(DADD).Int_State = CByte("&H" & Var)
            Case ID_ReadUnitFlow
                DMFC(DADD).Flowrate = HEXStrToSingle(Var)
            Case ID_ReadPerFlow
                DMFC(DADD).Flow_Per = HEXStrToSingle(Var)
            ' Each paired code, such as "06" and "56", writes the same field.
            Case ID_Unit, "56"
                DMFC(DADD).Unit = CByte("&H" & Var)
            Case ID_MaxFlowrate, "67"
                DMFC(DADD).MaxFlow = HEXStrToSingle(Var)
            Case ID_IntTimeFlow
                ' Data is 16 chars: the first 8 are kept as text, and the next 8 are decoded as a
                ' float.
                DMFC(DADD).Int_Time = Mid(Var, 1, 8)
                DMFC(DADD).Int_Flow = HEXStrToSingle(Mid(Var, 9, 8))
            Case ID_UnitFlowSetpoint
                DMFC(DADD).Setpoint = HEXStrToSingle(Var)
            Case ID_PerFlowSetpoint
                DMFC(DADD).Setpoint_Per = HEXStrToSingle(Var)
            Case "0B", "5B"
                DMFC(DADD).MFCorMFM = CByte("&H" & Var)
            Case "0C", "0D"
            Case "0F", "5F"
                DMFC(DADD).A_SignalType = CByte("&H" & Var)
            Case "20", "60"
                DMFC(DADD).SerialNo = IIf(Var <> "", Var, DMFC(DADD).SerialNo)
            Case "21", "61"
                DMFC(DADD).TagName = IIf(Var <> "", Var, DMFC(DADD).TagName)
                RevAdd = DADD
            Case "22", "62"
                DMFC(DADD).FW_Ver = Var
            Case "23", "63"
                DMFC(DADD).EEPROM_Ver = Var
            Case "24", "64"
                DMFC(DADD).Board_Ver = Var
            Case "25", "65"
                DMFC(DADD).Assemble_Ver = Var
            Case "26", "66"
                ' Eight data chars are split into four 2-char version fields.
                DMFC(DADD).FW_Ver = Mid(Var, 1, 2)
                DMFC(DADD).EEPROM_Ver = Mid(Var, 3, 2)
                DMFC(DADD).Board_Ver = Mid(Var, 5, 2)
                DMFC(DADD).Assemble_Ver = Mid(Var, 7, 2)
            Case "28"
                ' Changes which address later frames for this entry use, and records it in
                ' CurrIndex.
                DMFC(DADD).Address = CByte("&H" & Var)
                CurrIndex = DMFC(DADD).Address
            Case "29"
                DMFC(DADD).Baudrate = CByte("&H" & Var)
            Case "2A"
                DMFC(DADD).GasNumber = CByte("&H" & Var)
                ' Clamped so that GasNumber never goes past the last GasInfo index; Restrictor and
                ' Orifice below follow the same rule.
                If DMFC(DADD).GasNumber >= UBound(GasInfo) Then DMFC(DADD).GasNumber = UBound(GasInfo)
            Case "2B"
                DMFC(DADD).GasFactor = HEXStrToSingle(Var)
            Case "2C"
                DMFC(DADD).GasName = IIf(Var <> "", Var, DMFC(DADD).GasName)
            Case "2F", "7A"
                ' Two floats packed into 16 data chars.
                DMFC(DADD).Flow_Per = HEXStrToSingle(Mid(Var, 1, 8))
                DMFC(DADD).PWMOut_Per = HEXStrToSingle(Mid(Var, 9, 8))
            Case "50"
                DMFC(DADD).LogInMode = CByte("&H" & Var)
            Case "52"
                DMFC(DADD).ControlMode = CByte("&H" & Var)
            Case "53"
                DMFC(DADD).PWMOut_DA = IIf(Var <> "", CSng(Var), DMFC(DADD).PWMOut_DA)
            Case "5D"
                DMFC(DADD).Restrictor = CByte("&H" & Var)
                If DMFC(DADD).Restrictor >= UBound(RestrictorInfo) Then DMFC(DADD).Restrictor = UBound(RestrictorInfo)
            Case "5E"
                DMFC(DADD).Orifice = CByte("&H" & Var)
                If DMFC(DADD).Orifice >= UBound(OrificeInfo) Then DMFC(DADD).Orifice = UBound(OrificeInfo)
            Case "6F"
                DMFC(DADD).DMFCSerialNo = IIf(Var <> "", Var, DMFC(DADD).DMFCSerialNo)
            Case "70"
                DMFC(DADD).PID_P = HEXStrToSingle(Var)
            Case "71"
                DMFC(DADD).PID_I = HEXStrToSingle(Var)
            Case "72"
                DMFC(DADD).PID_D = HEXStrToSingle(Var)
            Case "73"
                DMFC(DADD).PID_D_Factor = HEXStrToSingle(Var)
            Case "80"
                DMFC(DADD).SensorTau = HEXStrToSingle(Var)
            Case "81"
                DMFC(DADD).FilterTau = HEXStrToSingle(Var)
            Case "82"
                DMFC(DADD).Filter1 = HEXStrToSingle(Var)
            Case "83"
                DMFC(DADD).Filter2 = HEXStrToSingle(Var)
            Case "94"
                DMFC(DADD).SensorVolt = HEXStrToSingle(Var)
            Case "95"
                DMFC(DADD).RefVolt = HEXStrToSingle(Var)
            Case "96"
                DMFC(DADD).F100ValveV = HEXStrToSingle(Var)
            Case "97"
                DMFC(DADD).PWMOut_V = IIf(Var <> "", CUInt(Var), DMFC(DADD).PWMOut_V)
            Case "98"
                DMFC(DADD).V_Vout_ADC = IIf(Var <> "", CSng(Var), DMFC(DADD).V_Vout_ADC)
            Case "9A"
                DMFC(DADD).VOR_ADC = IIf(Var <> "", CSng(Var), DMFC(DADD).VOR_ADC)
            Case "9B"
                DMFC(DADD).VOR_Low = IIf(Var <> "", CSng(Var), DMFC(DADD).VOR_Low)
            Case "9C"
                DMFC(DADD).VOR_High = IIf(Var <> "", CSng(Var), DMFC(DADD).VOR_High)
            Case "9F"
                DMFC(DADD).DeltaT = If(Var <> "", CSng(Var), DMFC(DADD).DeltaT)
            Case "9D"
                DMFC(DADD).IncDelta = HEXStrToSingle(Var)
            Case "9E"
                DMFC(DADD).DecDelta = HEXStrToSingle(Var)
            Case "A0"
                DMFC(DADD).V_ADC = IIf(Var <> "", CSng(Var), DMFC(DADD).V_ADC)
            Case "A1"
                DMFC(DADD).V_V = HEXStrToSingle(Var)
            Case "A2"
                DMFC(DADD).V_10Per = IIf(Var <> "", CSng(Var), DMFC(DADD).V_10Per)
            Case "A3"
                DMFC(DADD).V_90Per = IIf(Var <> "", CSng(Var), DMFC(DADD).V_90Per)
            Case "A5"
                DMFC(DADD).V_Offset = HEXStrToSingle(Var)
            Case "A6"
                ' Slope values arrive scaled down and are multiplied by 1000 on receipt; AE, BB
                ' and BE do the same.
                DMFC(DADD).V_Slope = HEXStrToSingle(Var) * 1000.0F
            Case "A8"
                DMFC(DADD).C_ADC = IIf(Var <> "", CSng(Var), DMFC(DADD).C_ADC)
            Case "A9"
                DMFC(DADD).C_C = HEXStrToSingle(Var)
            Case "AA"
                DMFC(DADD).C_10Per = IIf(Var <> "", CSng(Var), DMFC(DADD).C_10Per)
            Case "AB"
                DMFC(DADD).C_90Per = IIf(Var <> "", CSng(Var), DMFC(DADD).C_90Per)
            Case "AD"
                DMFC(DADD).C_Offset = HEXStrToSingle(Var)
            Case "AE"
                DMFC(DADD).C_Slope = HEXStrToSingle(Var) * 1000.0F
            Case "B0"
                DMFC(DADD).V_DAC = IIf(Var <> "", CSng(Var), DMFC(DADD).V_DAC)
            Case "B1"
                DMFC(DADD).V_Vout = HEXStrToSingle(Var)
            Case "B2"
                DMFC(DADD).V_10PerOut = IIf(Var <> "", CSng(Var), DMFC(DADD).V_10Per)
            Case "B3"
                DMFC(DADD).V_50PerOut = IIf(Var <> "", CSng(Var), DMFC(DADD).V_10Per)
            Case "B4"
                DMFC(DADD).V_90PerOut = IIf(Var <> "", CSng(Var), DMFC(DADD).V_90Per)
            Case "BA"
                DMFC(DADD).V_OffsetOut = HEXStrToSingle(Var)
            Case "BB"
                DMFC(DADD).V_SlopeOut = HEXStrToSingle(Var) * 1000.0F
            Case "B5"
                DMFC(DADD).C_10PerOut = IIf(Var <> "", CSng(Var), DMFC(DADD).C_10Per)
            Case "B6"
                DMFC(DADD).C_50PerOut = IIf(Var <> "", CSng(Var), DMFC(DADD).C_10Per)
            Case "B7"
                DMFC(DADD).C_90PerOut = IIf(Var <> "", CSng(Var), DMFC(DADD).C_90Per)
            Case "BD"
                DMFC(DADD).C_OffsetOut = HEXStrToSingle(Var)
            Case "BE"
                DMFC(DADD).C_SlopeOut = HEXStrToSingle(Var) * 1000.0F
            Case "BF"
                DMFC(DADD).V_Vout_Zero_DAC = IIf(Var <> "", CSng(Var), DMFC(DADD).V_Vout_Zero_DAC)
            Case "DB"
                DMFC(DADD).V_Sig_Drop_Cal = IIf(Var <> "", CSng(Var), DMFC(DADD).V_Sig_Drop_Cal)
            Case "C0", "C1", "C3"
                DMFC(DADD).Offset_S = IIf(Var <> "", CSng(Var), DMFC(DADD).Offset_S)
            Case "C4", "C5", "C7"
                DMFC(DADD).Slope_S = IIf(Var <> "", CSng(Var), DMFC(DADD).Slope_S)
            Case "C9"
                DMFC(DADD).CalibrationMode = CByte("&H" & Var)
            Case "CD"
                DMFC(DADD).Valve0Per = IIf(Var <> "", CSng(Var), DMFC(DADD).Valve0Per)
            Case "CE"
                DMFC(DADD).Valve100Per = IIf(Var <> "", CSng(Var), DMFC(DADD).Valve100Per)
            Case "D0"
                DMFC(DADD).Sensor_0 = HEXStrToSingle(Var)
            Case "D1"
                DMFC(DADD).Sensor_5 = HEXStrToSingle(Var)
            Case "D2"
                DMFC(DADD).Sensor_10 = HEXStrToSingle(Var)
            Case "D3"
                DMFC(DADD).Sensor_20 = HEXStrToSingle(Var)
            Case "D4"
                DMFC(DADD).Sensor_40 = HEXStrToSingle(Var)
            Case "D5"
                DMFC(DADD).Sensor_60 = HEXStrToSingle(Var)
            Case "D6"
                DMFC(DADD).Sensor_80 = HEXStrToSingle(Var)
            Case "D7"
                DMFC(DADD).Sensor_100 = HEXStrToSingle(Var)
            Case "F0"
                DMFC(DADD).ComfileDate = IIf(Var <> "", Var, DMFC(DADD).ComfileDate)
            Case "F1"
                DMFC(DADD).ComfileTime = IIf(Var <> "", Var, DMFC(DADD).ComfileTime)
            ' Codes not listed here leave every field untouched.
            Case Else
                Return ("NO such command!")
        End Select

        Return ""
' Reached through On Error on any conversion failure, including an out-of-range DADD index.
SolveError:
        Return ("Serial solve error!")
    End Function

    ''' <summary>
    ''' Decodes 8 hex chars into four bytes in string order and reads them as an IEEE single in the
    ''' platform byte order; Reverse flips the byte order first.
    ''' </summary>
    Private Function HEXStrToSingle(ByVal str As String, Optional ByVal Reverse As Boolean = False) As Single
        Dim i As Integer
        Dim bytes(3) As Byte

        ' Any length other than 8 yields 0 rather than an error.
        If str = "" Or Len(str) <> 8 Then Return (0)

        ' Relies on implicit string-to-Byte conversion of "&h" literals; a non-hex pair raises an
        ' error to the caller.
        For i = 0 To 3
            bytes(i) = "&h" & Mid(str, i * 2 + 1, 2)
        Next

        If Reverse Then Array.Reverse(bytes)

        ' Example: "0000803F" gives bytes 00 00 80 3F, which is 1.0 on a little-endian machine.
        HEXStrToSingle = BitConverter.ToSingle(bytes, 0)

    End Function

    ''' <summary>
    ''' Inverse of HEXStrToSingle, so on the same machine 1.0 gives "0000803F" and decodes back to
    ''' 1.0 with the same Reverse setting.
    ''' </summary>
    Public Function SingleToHEXStr(ByVal SValue As Single, Optional ByVal Reverse As Boolean = False) As String
        Dim i As Integer
        Dim bytes(3) As Byte

        bytes = BitConverter.GetBytes(SValue)

        If Reverse Then Array.Reverse(bytes)

        SingleToHEXStr = ""

        ' Each byte is padded to two uppercase hex digits, so the result is always 8 chars.
        For i = 0 To 3
            SingleToHEXStr = SingleToHEXStr & StrDup(2 - Len(Hex(bytes(i))), "0") & Hex(bytes(i))
        Next

    End Function

    ''' <summary>
    ''' XOR of the character codes; for one-byte character codes the result stays within 0–255.
    ''' </summary>
    Private Function Checksum(ByVal str As String) As String
        Dim i As Integer
        Dim Sum As Integer

        Sum = 0
        For i = 1 To Len(str)
            Sum = Sum Xor Asc(Mid(str, i, 1))
        Next
        ' Padded to two hex digits, so a sum of 10 gives "0A".
        Return (StrDup(2 - Len(Hex(Sum)), "0") & Hex(Sum))
    End Function

End Module
