' Settings dialog for the serial link and for single flow controllers on that link. Loading fills
' the lists from DMFC_S_Para, Profile, DMFC and a gas table read from config\GasFactor.csv. It
' also picks a target device, and TargetIndex then drives every per-device read or write. Each
' read or write button calls module_DMFC with a command code and then shows the matching field of
' DMFC(TargetIndex), recomputing the rescaled maximum flow where flow or gas data changed. Link
' settings go to config\COMS.cfg and plot settings to config\UserPara.cfg; several handlers write
' them, each writing the whole structure in binary.
Imports DMFC.Module1
Public Class frmSetting
    ''' <summary>
    ''' Index into DMFC and the device address used by every per-device read and write. It is set on
    ''' load, on target selection and before a full read; an empty selection converts to 0, which
    ''' btnReadPara2 treats as no target.
    ''' </summary>
    Private TargetIndex As Int16

    Private Sub frmSetting_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer


        'Using Port Widget to access COM Ports
        Dim Ports As String() = System.IO.Ports.SerialPort.GetPortNames
        ' Ports are taken from the system at each load, so the list shows only the ports that
        ' exist when the dialog opens.
        cmbDMFCCOM.Items.Clear()
        For Each Port In Ports
            cmbDMFCCOM.Items.Add(Port)
        Next
        cmbDMFCCOM.SelectedItem = DMFC_S_Para.COM

        cmbDMFCBaudrate.Items.Clear()
        cmbDMFCBaudrate.Items.Add("9600")
        cmbDMFCBaudrate.Items.Add("19200")
        cmbDMFCBaudrate.Items.Add("38400")
        cmbDMFCBaudrate.Items.Add("57600")
        cmbDMFCBaudrate.Items.Add("115200")
        ' The baud rate is stored as a number but matched as text, so a saved value other than
        ' these five leaves the box unselected.
        cmbDMFCBaudrate.SelectedItem = CStr(DMFC_S_Para.BaudRate)
        ' Setting Checked raises chkSaveLog_CheckedChanged when the value changes. That handler
        ' copies the interval box into DMFC_S_Para.SaveDataInterval and writes COMS.cfg, so the
        ' box must hold the saved interval first.
        txtSaveInterval.Value = DMFC_S_Para.SaveDataInterval
        chkSaveLog.Checked = DMFC_S_Para.SaveDataOn

        cmbADDRange.Items.Clear()
        cmbADDRange.Items.Add("1~32")
        cmbADDRange.Items.Add("1~254")
        ' SearchRange is stored as the list index: 0 for 1~32 and 1 for 1~254.
        cmbADDRange.SelectedIndex = DMFC_S_Para.SearchRange


        ' The broadcast box is saved into JustOne when btnMakeADDList starts a search.
        chkBroadcast.Checked = DMFC_S_Para.JustOne

        lstAddressList.Items.Clear()
        ' Only Ready profiles are listed, shown by their array index; for example, index 5 with
        ' tag Line1 appears as ADD=05 : Line1.
        For i = 0 To UBound(Profile)
            If Profile(i).Ready Then
                lstAddressList.Items.Add("ADD=" & Format(i, "00") & " : " & Profile(i).TagName)
            End If
        Next i

        cmbTargetAddress.Items.Clear()
        cmbNewAddress.Items.Clear()
        ' Target and new addresses are limited to 1..MaxAddress even when the search range is 1~254.
        For i = 1 To MaxAddress
            cmbTargetAddress.Items.Add(Format(i, "00"))
            cmbNewAddress.Items.Add(Format(i, "00"))
        Next i
        ' An address of 0 leaves the target box unselected, so TargetIndex becomes 0 on the next
        ' line.
        If DMFC(CurrIndex).Address > 0 Then
            cmbTargetAddress.SelectedItem = Format(DMFC(CurrIndex).Address, "00")
        End If
        ' CInt of the two-digit text gives the address, so 05 becomes 5, and no selection gives 0.
        TargetIndex = CInt(cmbTargetAddress.SelectedItem)


        ' List order matters because UpdateInfo2 selects by the device's baud code as an index and
        ' btnBaudrate sends the index, so position 0 is 9600 and position 4 is 115200.
        cmbBaudrate.Items.Clear()
        cmbBaudrate.Items.Add("9600")
        cmbBaudrate.Items.Add("19200")
        cmbBaudrate.Items.Add("38400")
        cmbBaudrate.Items.Add("57600")
        cmbBaudrate.Items.Add("115200")

        ' Index 0 is MFC and index 1 is MFM, matching how UpdateInfo2 maps the device value.
        cmbMFCorMFM.Items.Clear()
        cmbMFCorMFM.Items.Add("MFC")
        cmbMFCorMFM.Items.Add("MFM")

        cmbSignalType.Items.Clear()
        cmbSignalType.Items.Add("0~5V")
        cmbSignalType.Items.Add("4~20mA")


        ' The two digits before the colon are what btnSetUnit sends, while UpdateInfo2 selects by
        ' the device Unit value as a list position.
        cmbUnit.Items.Clear()
        '0:not define
        cmbUnit.Items.Add("00:Not Define")
        cmbUnit.Items.Add("01:SCCM")
        cmbUnit.Items.Add("02:SLPM")

        cmbUnit.Items.Add("10:LPS")
        cmbUnit.Items.Add("11:LPM")
        cmbUnit.Items.Add("12:LPH")

        cmbUnit.Items.Add("13:CPS")
        cmbUnit.Items.Add("14:CPM")
        cmbUnit.Items.Add("15:CPH")

        cmbUnit.Items.Add("16:MPS")
        cmbUnit.Items.Add("17:MPM")
        cmbUnit.Items.Add("18:MPH")

        cmbUnit.Items.Add("20:GPS")
        cmbUnit.Items.Add("21:GPM")
        cmbUnit.Items.Add("22:GPH")

        cmbUnit.Items.Add("23:KPS")
        cmbUnit.Items.Add("24:KPM")
        cmbUnit.Items.Add("25:KPH")

        cmbUnit.Items.Add("26:PPS")
        cmbUnit.Items.Add("27:PPM")
        cmbUnit.Items.Add("28:PPH")


        ' The gas table must be loaded before the combo is filled, because each item's position is
        ' the gas number used to index GasInfo and sent to the device.
        ReadGasFactor_2()
        cmbGasNumber.Items.Clear()
        For i = 0 To UBound(GasInfo)
            cmbGasNumber.Items.Add(GasInfo(i).Formula)
        Next i


        ' Plot span and margin come from DMFC_User_Para, and the KeyUp handlers of these boxes
        ' write them back.
        txtXRange.Value = DMFC_User_Para.XSpan
        txtYMargine.Value = DMFC_User_Para.YMargine
    End Sub

    ''' <summary>
    ''' Resets GasInfo to 151 entries named User Defined Gas with factor 1, then overwrites the
    ''' entries listed in config\GasFactor.csv. Fields may be separated by commas or tabs and are
    ''' read as number, name, formula and factor. The function returns True only when the file
    ''' exists.
    ''' </summary>
    Private Function ReadGasFactor_2() As Boolean
        Dim delim(1) As String
        delim(0) = ","
        delim(1) = vbTab
        Const filename = "GasFactor.csv"
        Dim csv_line As String()
        Dim csv_error As FileIO.MalformedLineException
        ' ReDim discards any earlier table, so on each load every gas missing from the file falls
        ' back to the defaults.
        ReDim GasInfo(150)
        For i As Int16 = 0 To UBound(GasInfo)
            GasInfo(i).GasName = "User Defined Gas"
            GasInfo(i).Formula = "User Defined Gas"
            GasInfo(i).Factor = 1
        Next i


        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\config\" & filename) Then

            Using csv_file As New FileIO.TextFieldParser(My.Application.Info.DirectoryPath & "\config\" & filename)
                csv_file.TextFieldType = FileIO.FieldType.Delimited
                csv_file.SetDelimiters(delim)
                Do While Not csv_file.EndOfData
                    Try
                        csv_line = csv_file.ReadFields

                        ' Rows whose first or fourth field is not numeric, such as a header, are
                        ' ignored. For example, the row 5,Name,F,0.8 sets entry 5 with factor 0.8.
                        If IsNumeric(csv_line(0)) And IsNumeric(csv_line(3)) Then
                            GasInfo(CInt(csv_line(0))).GasName = csv_line(1)
                            GasInfo(CInt(csv_line(0))).Formula = csv_line(2)
                            GasInfo(CInt(csv_line(0))).Factor = CSng(csv_line(3))
                        End If

                    Catch csv_error
                        ' A malformed line is skipped, and the lines after it are still read.
                        Continue Do
                    End Try
                Loop
            End Using
            ReadGasFactor_2 = True
        Else
            ReadGasFactor_2 = False
        End If
    End Function

    ''' <summary>
    ''' Saves the chosen port and baud rate to COMS.cfg. Address and baud changes are then enabled
    ''' only when frmMain.cmbAddress holds exactly one item.
    ''' </summary>
    Private Sub btnChangePort_Click(sender As System.Object, e As System.EventArgs) Handles btnChangePort.Click

        Dim fnum As Integer

        ' A port or baud rate that is not in its list, as on a first start, keeps its saved value.
        If cmbDMFCCOM.SelectedItem IsNot Nothing Then DMFC_S_Para.COM = cmbDMFCCOM.SelectedItem.ToString

        If cmbDMFCBaudrate.SelectedItem IsNot Nothing Then
            ' A changed baud rate triggers a warning to search again, and the new rate is saved
            ' anyway.
            If DMFC_S_Para.BaudRate <> CInt(cmbDMFCBaudrate.SelectedItem.ToString) Then
                MsgBox("You must Re-search!", MsgBoxStyle.Critical)
            End If
            DMFC_S_Para.BaudRate = CInt(cmbDMFCBaudrate.SelectedItem.ToString)
        End If

        'Write DMFC Config to Hard Disk
        fnum = FreeFile()
        ' FileOpen in Binary mode with FilePut writes the whole DMFC_S_Para structure. cmdExit,
        ' btnMakeADDList and the save-log handlers use the same pattern, so they must stay in
        ' step.
        FileOpen(fnum, My.Application.Info.DirectoryPath & "\config\COMS.cfg", OpenMode.Binary, OpenAccess.Write)
        FilePut(fnum, DMFC_S_Para)
        FileClose(fnum)

        If frmMain.cmbAddress.Items.Count = 1 Then
            cmbNewAddress.Enabled = True
            cmbBaudrate.Enabled = True
            btnNewAddress.Enabled = True
            btnBaudrate.Enabled = True
        Else
            cmbNewAddress.Enabled = False
            cmbBaudrate.Enabled = False
            btnNewAddress.Enabled = False
            btnBaudrate.Enabled = False
        End If
    End Sub

    Private Sub chkBroadcast_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBroadcast.CheckedChanged
    End Sub

    ''' <summary>
    ''' Reads all parameters of the target device through module_DMFC.Para2 in mode R into
    ''' DMFC(TargetIndex), then shows them. The button stays disabled during the read to block
    ''' repeated clicks.
    ''' </summary>
    Private Sub btnReadPara2_Click(sender As System.Object, e As System.EventArgs) Handles btnReadPara2.Click
        btnReadPara2.Enabled = False

        ' Reading the box again makes the read use the current selection, even if no change event
        ' fired.
        TargetIndex = CInt(cmbTargetAddress.SelectedItem)

        If TargetIndex <= 0 Then
            btnReadPara2.Enabled = True
            Exit Sub
        End If

        module_DMFC.Para2(TargetIndex, "R", DMFC(TargetIndex))

        UpdateInfo2()

        btnReadPara2.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies DMFC(TargetIndex) into the controls. A negative baud, signal, device-type or unit
    ''' value leaves the old selection, and an address of 0 leaves the new-address box unchanged.
    ''' </summary>
    Private Sub UpdateInfo2()
        'Update DMFC information

        If DMFC(TargetIndex).Baudrate >= 0 Then
            cmbBaudrate.SelectedIndex = DMFC(TargetIndex).Baudrate
        End If

        If DMFC(TargetIndex).Address > 0 Then
            cmbNewAddress.SelectedItem = Format(DMFC(TargetIndex).Address, "00")
        End If

        If DMFC(TargetIndex).A_SignalType >= 0 Then cmbSignalType.SelectedIndex = DMFC(TargetIndex).A_SignalType
        ' A device type of 0 selects MFC, and any other non-negative value selects MFM.
        If DMFC(TargetIndex).MFCorMFM >= 0 Then cmbMFCorMFM.SelectedIndex = CInt(IIf(DMFC(TargetIndex).MFCorMFM = 0, 0, 1))
        If DMFC(TargetIndex).Unit >= 0 Then cmbUnit.SelectedIndex = DMFC(TargetIndex).Unit
        txtMaxFlow.Value = DMFC(TargetIndex).MaxFlow
        cmbGasNumber.SelectedIndex = DMFC(TargetIndex).GasNumber
        txtGasFactor.Value = DMFC(TargetIndex).GasFactor
        ' GasNumber is both the combo position and the GasInfo index, so it has to lie within 0 to
        ' 150.
        txtGasName.Text = GasInfo(DMFC(TargetIndex).GasNumber).GasName
        lblRescaleMaxflow.Text = CalRescaleMaxFlow(TargetIndex)
        txtSN.Text = DMFC(TargetIndex).SerialNo
        txtTagname.Text = DMFC(TargetIndex).TagName
        ' A version string is shown as its first two characters joined by a dot, so 12 becomes
        ' 1.2.
        txtFWVer.Text = Mid(DMFC(TargetIndex).FW_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).FW_Ver, 2, 1)
        txtEEPROMVer.Text = Mid(DMFC(TargetIndex).EEPROM_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).EEPROM_Ver, 2, 1)
        txtBoardVer.Text = Mid(DMFC(TargetIndex).Board_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).Board_Ver, 2, 1)
        txtAssembleVer.Text = Mid(DMFC(TargetIndex).Assemble_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).Assemble_Ver, 2, 1)
    End Sub


    ''' <summary>
    ''' Divides MaxFlow by a gas factor and formats the result with fewer decimals as it grows. The
    ''' factor comes from the table when the gas number is above 0, and from the device's own
    ''' GasFactor for gas 0. A factor that is not positive leaves the value at 0 and the text at
    ''' 0.0.
    ''' </summary>
    Private Function CalRescaleMaxFlow(ByVal index As Integer) As String
        Dim temp_maxflow As Single


        If DMFC(index).GasNumber > 0 Then
            If GasInfo(DMFC(index).GasNumber).Factor > 0 Then
                temp_maxflow = DMFC(index).MaxFlow / GasInfo(DMFC(index).GasNumber).Factor
            End If
        Else
            If DMFC(index).GasFactor > 0 Then
                temp_maxflow = DMFC(index).MaxFlow / DMFC(index).GasFactor
            Else
                temp_maxflow = 0
            End If
        End If


        CalRescaleMaxFlow = "0.0"

        If temp_maxflow > 0 Then
            ' The number of decimals depends on the whole part of Log10(value - 1). For example,
            ' 5000 gives 3 and shows as 5000; 1000 gives 2 (Log10 of 999 is 2.9996) and shows as
            ' 1000.0; 50 gives 1 and shows as 50.00; smaller values use three decimals.
            Select Case Int(System.Math.Log10(temp_maxflow - 1))
                Case 3, 4, 5

                    CalRescaleMaxFlow = Format(temp_maxflow, "0")

                Case 2
                    CalRescaleMaxFlow = Format(temp_maxflow, "0.0")

                Case 1
                    CalRescaleMaxFlow = Format(temp_maxflow, "0.00")

                Case -2, -1, 0
                    CalRescaleMaxFlow = Format(temp_maxflow, "0.000")

                Case Else
                    CalRescaleMaxFlow = Format(temp_maxflow, "0.000")
            End Select
        End If
    End Function


    ''' <summary>
    ''' Sends code 28 with the chosen new address as two hex digits, so item 12 becomes 0C, then
    ''' shows the address held in DMFC(TargetIndex).
    ''' </summary>
    Private Sub btnNewAddress_Click(sender As System.Object, e As System.EventArgs) Handles btnNewAddress.Click
        'Write "New" Address(re-set to DMFC target address)
        Dim HexText As String

        HexText = StrDup(2 - Len(Hex(cmbNewAddress.SelectedItem.ToString)), "0") & Hex(cmbNewAddress.SelectedItem.ToString)
        module_DMFC.DMFC_Send(TargetIndex, "w", "28", HexText, True)
        cmbNewAddress.SelectedItem = Format(DMFC(TargetIndex).Address, "00")
    End Sub


    Private Sub btnSetUnit_Click(sender As System.Object, e As System.EventArgs) Handles btnSetUnit.Click

        Dim unitno As String

        ' Takes the text before the colon, so 11:LPM gives 11, and sends that text as it is with
        ' code 56.
        unitno = Mid(cmbUnit.SelectedItem.ToString, 1, cmbUnit.SelectedItem.ToString.IndexOf(":"))
        module_DMFC.DMFC_Send(TargetIndex, "w", "56", unitno, True)

    End Sub

    ''' <summary>
    ''' Reads the maximum flow with code ID_MaxFlowrate, then refreshes both the box and the
    ''' rescaled value.
    ''' </summary>
    Private Sub btnR_Maxflow_Click(sender As System.Object, e As System.EventArgs) Handles btnR_Maxflow.Click
        module_DMFC.DMFC_Send(TargetIndex, "R", ID_MaxFlowrate, "", True)
        txtMaxFlow.Value = DMFC(TargetIndex).MaxFlow
        lblRescaleMaxflow.Text = CalRescaleMaxFlow(TargetIndex)
    End Sub

    Private Sub btnW_Maxflow_Click(sender As System.Object, e As System.EventArgs) Handles btnW_Maxflow.Click
        Dim mfstr As String
        ' The box value is converted to Single, then turned into a hex string by
        ' module_DMFC.SingleToHEXStr before it is sent with code 67.
        mfstr = module_DMFC.SingleToHEXStr(CSng(txtMaxFlow.Value.AsDouble), False)
        module_DMFC.DMFC_Send(TargetIndex, "w", "67", mfstr, True)
        txtMaxFlow.Value = DMFC(TargetIndex).MaxFlow
        lblRescaleMaxflow.Text = CalRescaleMaxFlow(TargetIndex)
    End Sub


    ''' <summary>
    ''' Reads code 20 and shows the serial number held in DMFC(TargetIndex).
    ''' </summary>
    Private Sub btnR_SN_Click(sender As System.Object, e As System.EventArgs) Handles btnR_SN.Click
        module_DMFC.DMFC_Send(TargetIndex, "R", "20", "", True)
        txtSN.Text = DMFC(TargetIndex).SerialNo
    End Sub

    ''' <summary>
    ''' Reads code 21, the same code that btnW_Tagname writes, and shows the stored tag.
    ''' </summary>
    Private Sub btnR_Tagname_Click(sender As System.Object, e As System.EventArgs) Handles btnR_Tagname.Click

        module_DMFC.DMFC_Send(TargetIndex, "R", "21", "", True)
        txtTagname.Text = DMFC(TargetIndex).TagName
    End Sub

    ''' <summary>
    ''' Gas 0 is the only entry whose factor can be edited and written; every other entry shows its
    ''' table factor as read-only.
    ''' </summary>
    Private Sub cmbGasNumber_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbGasNumber.SelectedIndexChanged
        If cmbGasNumber.SelectedIndex = 0 Then
            txtGasFactor.ReadOnly = False
            btnW_GasFactor.Enabled = True
        Else
            txtGasFactor.ReadOnly = True
            btnW_GasFactor.Enabled = False
        End If

        txtGasFactor.Value = GasInfo(cmbGasNumber.SelectedIndex).Factor
        txtGasName.Text = GasInfo(cmbGasNumber.SelectedIndex).GasName
        ' The rescale label uses the gas number and factor stored for the device, not this
        ' selection, until btnW_GasNumber or btnW_GasFactor has run.
        lblRescaleMaxflow.Text = CalRescaleMaxFlow(TargetIndex)
    End Sub

    Private Sub btnW_GasNumber_Click(sender As System.Object, e As System.EventArgs) Handles btnW_GasNumber.Click
        Dim hextxt As String

        ' The selected position is sent as two hex digits, so 26 becomes 1A. The combo then
        ' returns to the gas number held in DMFC(TargetIndex).
        hextxt = StrDup(2 - Len(Hex(cmbGasNumber.SelectedIndex)), "0") & Hex(cmbGasNumber.SelectedIndex)
        module_DMFC.DMFC_Send(TargetIndex, "w", "2A", hextxt, True)
        cmbGasNumber.SelectedIndex = DMFC(TargetIndex).GasNumber
        lblRescaleMaxflow.Text = CalRescaleMaxFlow(TargetIndex)
    End Sub

    Private Sub btnR_GasFactor_Click(sender As System.Object, e As System.EventArgs) Handles btnR_GasFactor.Click
        ' Reads code 2B, the same code the factor write uses, then refreshes the factor and the
        ' rescaled flow.
        module_DMFC.DMFC_Send(TargetIndex, "R", "2B", "", True)
        txtGasFactor.Value = DMFC(TargetIndex).GasFactor
        lblRescaleMaxflow.Text = CalRescaleMaxFlow(TargetIndex)
    End Sub

    Private Sub btnW_GasFactor_Click(sender As System.Object, e As System.EventArgs) Handles btnW_GasFactor.Click
        Dim hextxt As String
        ' The factor uses the same SingleToHEXStr encoding as the maximum flow write.
        hextxt = module_DMFC.SingleToHEXStr(CSng(txtGasFactor.Value.AsDouble), False)
        module_DMFC.DMFC_Send(TargetIndex, "w", "2B", hextxt, True)
        txtGasFactor.Value = DMFC(TargetIndex).GasFactor
        lblRescaleMaxflow.Text = CalRescaleMaxFlow(TargetIndex)
    End Sub

    ''' <summary>
    ''' Each version button reads its own code, from 22 to 25, and formats the two-character value
    ''' the same way as UpdateInfo2.
    ''' </summary>
    Private Sub btnR_FWVer_Click(sender As System.Object, e As System.EventArgs) Handles btnR_FWVer.Click
        module_DMFC.DMFC_Send(TargetIndex, "R", "22", "", True)
        txtFWVer.Text = Mid(DMFC(TargetIndex).FW_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).FW_Ver, 2, 1)

    End Sub

    Private Sub btnR_EEPROMVer_Click(sender As System.Object, e As System.EventArgs) Handles btnR_EEPROMVer.Click
        module_DMFC.DMFC_Send(TargetIndex, "R", "23", "", True)
        txtEEPROMVer.Text = Mid(DMFC(TargetIndex).EEPROM_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).EEPROM_Ver, 2, 1)
    End Sub

    Private Sub btnR_BoardVer_Click(sender As System.Object, e As System.EventArgs) Handles btnR_BoardVer.Click
        module_DMFC.DMFC_Send(TargetIndex, "R", "24", "", True)
        txtBoardVer.Text = Mid(DMFC(TargetIndex).Board_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).Board_Ver, 2, 1)
    End Sub

    Private Sub btnR_AssembleVer_Click(sender As System.Object, e As System.EventArgs) Handles btnR_AssembleVer.Click
        module_DMFC.DMFC_Send(TargetIndex, "R", "25", "", True)
        txtAssembleVer.Text = Mid(DMFC(TargetIndex).Assemble_Ver, 1, 1) & "." & Mid(DMFC(TargetIndex).Assemble_Ver, 2, 1)
    End Sub

    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        txtAlarm.Clear()
    End Sub

    ''' <summary>
    ''' Stores the save-log state and interval, writes COMS.cfg, then closes the dialog.
    ''' </summary>
    Private Sub cmdExit_Click(sender As System.Object, e As System.EventArgs) Handles cmdExit.Click
        Dim fnum As Integer

        'Write DMFC Config to Hard Disk
        DMFC_S_Para.SaveDataOn = chkSaveLog.Checked
        DMFC_S_Para.SaveDataInterval = txtSaveInterval.Value.AsInteger

        fnum = FreeFile()
        FileOpen(fnum, My.Application.Info.DirectoryPath & "\config\COMS.cfg", OpenMode.Binary, OpenAccess.Write)

        FilePut(fnum, DMFC_S_Para)
        FileClose(fnum)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves all link and search settings, resets every Profile entry, then runs
    ''' frmMain.SearchProfile(True) and frmMain.Set_MultiPanel. The device tab and the port, search
    ''' and exit buttons stay disabled until those calls return.
    ''' </summary>
    Private Sub btnMakeADDList_Click(sender As System.Object, e As System.EventArgs) Handles btnMakeADDList.Click

        Dim i As Integer
        ' Only the COM port is checked here, and the baud rate box is read without a check, so it
        ' also needs a selection.
        If cmbDMFCCOM.SelectedIndex < 0 Then
            MsgBox("Select COM Port!", MsgBoxStyle.Information)
            Exit Sub
        End If

        TabPage2.Enabled = False
        btnChangePort.Enabled = False
        btnMakeADDList.Enabled = False
        cmdExit.Enabled = False
        DMFC_S_Para.COM = cmbDMFCCOM.SelectedItem.ToString
        DMFC_S_Para.BaudRate = CInt(cmbDMFCBaudrate.SelectedItem.ToString)
        DMFC_S_Para.SearchRange = cmbADDRange.SelectedIndex
        DMFC_S_Para.JustOne = chkBroadcast.Checked


        Dim fnum As Integer
        fnum = FreeFile()
        FileOpen(fnum, My.Application.Info.DirectoryPath & "\config\COMS.cfg", OpenMode.Binary, OpenAccess.Write)
        FilePut(fnum, DMFC_S_Para)
        FileClose(fnum)


        ' Resetting every entry before the search means no entry from an earlier search remains
        ' Ready unless it is set again.
        For i = 0 To UBound(Profile)
            Profile(i).Add = 0
            Profile(i).TagName = ""
            Profile(i).Ready = False
        Next i

        frmMain.SearchProfile(True)
        frmMain.Set_MultiPanel()


        TabPage2.Enabled = True
        btnChangePort.Enabled = True
        btnMakeADDList.Enabled = True
        cmdExit.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets only the shared StopFlag and re-enables the search button. btnMakeADDList re-enables
    ''' the other controls when its calls return.
    ''' </summary>
    Private Sub cmdStop_Click(sender As System.Object, e As System.EventArgs) Handles cmdStop.Click
        btnMakeADDList.Enabled = True
        StopFlag = True
    End Sub

    Private Sub cmbTargetAddress_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTargetAddress.SelectedIndexChanged
        ' Keeps TargetIndex in step with the chosen target, so the single-field buttons address
        ' that device.
        TargetIndex = CInt(cmbTargetAddress.SelectedItem)
    End Sub


    Private Sub txtSaveInterval_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSaveInterval.KeyUp
        ' Pressing Enter saves the interval and the save-log state to COMS.cfg without waiting for
        ' cmdExit.
        If e.KeyCode = Keys.Enter Then
            Dim fnum As Integer

            DMFC_S_Para.SaveDataOn = chkSaveLog.Checked
            DMFC_S_Para.SaveDataInterval = txtSaveInterval.Value.AsInteger

            fnum = FreeFile()
            FileOpen(fnum, My.Application.Info.DirectoryPath & "\config\COMS.cfg", OpenMode.Binary, OpenAccess.Write)
            FilePut(fnum, DMFC_S_Para)
            FileClose(fnum)
        End If
    End Sub

    Private Sub chkSaveLog_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSaveLog.CheckedChanged
        Dim fnum As Integer

        ' Any change to the box is saved at once, so the log setting persists even if the dialog
        ' is closed some other way than cmdExit.
        DMFC_S_Para.SaveDataOn = chkSaveLog.Checked
        DMFC_S_Para.SaveDataInterval = txtSaveInterval.Value.AsInteger

        fnum = FreeFile()
        FileOpen(fnum, My.Application.Info.DirectoryPath & "\config\COMS.cfg", OpenMode.Binary, OpenAccess.Write)
        FilePut(fnum, DMFC_S_Para)
        FileClose(fnum)
    End Sub

    Private Sub btnW_Tagname_Click(sender As System.Object, e As System.EventArgs) Handles btnW_Tagname.Click
        Dim tagtxt As String
        ' Pads the tag to 16 characters with spaces before sending it with code 21, so Line1 gets
        ' 11 spaces.
        tagtxt = txtTagname.Text & StrDup(16 - Len(txtTagname.Text), " ")
        module_DMFC.DMFC_Send(TargetIndex, "w", "21", tagtxt, True)
        txtTagname.Text = DMFC(TargetIndex).TagName
    End Sub

    Private Sub btnBaudrate_Click(sender As System.Object, e As System.EventArgs) Handles btnBaudrate.Click
        Dim hextxt As String

        ' Sends the baud list position as two hex digits with code 29, so 115200 at position 4
        ' becomes 04.
        hextxt = StrDup(2 - Len(Hex(cmbBaudrate.SelectedIndex)), "0") & Hex(cmbBaudrate.SelectedIndex)
        module_DMFC.DMFC_Send(TargetIndex, "W", "29", hextxt, True)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Repeats the one-item check from btnChangePort whenever a tab is chosen, so the address
        ' and baud controls follow the current item count of frmMain.cmbAddress.
        If frmMain.cmbAddress.Items.Count = 1 Then
            cmbNewAddress.Enabled = True
            cmbBaudrate.Enabled = True
            btnNewAddress.Enabled = True
            btnBaudrate.Enabled = True
        Else
            cmbNewAddress.Enabled = False
            cmbBaudrate.Enabled = False
            btnNewAddress.Enabled = False
            btnBaudrate.Enabled = False
        End If
    End Sub

    Private Sub txtSaveInterval_ValueChanged(sender As System.Object, e As Iocomp.Classes.ValueDoubleEventArgs) Handles txtSaveInterval.ValueChanged

    End Sub

    Private Sub txtXRange_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtXRange.KeyUp
        ' Pressing Enter saves both span and margin to UserPara.cfg, rounding each with CInt (10.6
        ' becomes 11), then calls frmMain.ADD_Change.
        If e.KeyCode = Keys.Enter Then
            Dim fnum As Integer

            DMFC_User_Para.XSpan = CInt(txtXRange.Value)
            DMFC_User_Para.YMargine = CInt(txtYMargine.Value)

            fnum = FreeFile()
            FileOpen(fnum, My.Application.Info.DirectoryPath & "\config\UserPara.cfg", OpenMode.Binary, OpenAccess.Write)
            FilePut(fnum, DMFC_User_Para)
            FileClose(fnum)

            frmMain.ADD_Change()

        End If

    End Sub


    Private Sub txtXRange_ValueChanged(sender As System.Object, e As Iocomp.Classes.ValueDoubleEventArgs) Handles txtXRange.ValueChanged

    End Sub

    Private Sub txtYMargine_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtYMargine.KeyUp
        ' Performs the same save as txtXRange_KeyUp, so Enter in either box stores both values.
        If e.KeyCode = Keys.Enter Then
            Dim fnum As Integer

            DMFC_User_Para.XSpan = CInt(txtXRange.Value)
            DMFC_User_Para.YMargine = CInt(txtYMargine.Value)

            fnum = FreeFile()
            FileOpen(fnum, My.Application.Info.DirectoryPath & "\config\UserPara.cfg", OpenMode.Binary, OpenAccess.Write)
            FilePut(fnum, DMFC_User_Para)
            FileClose(fnum)

            frmMain.ADD_Change()

        End If

    End Sub

    Private Sub txtYMargine_ValueChanged(sender As System.Object, e As Iocomp.Classes.ValueDoubleEventArgs) Handles txtYMargine.ValueChanged

    End Sub
End Class
