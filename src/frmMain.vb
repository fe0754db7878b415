''' <summary>
''' Main window: finds the devices on the saved port, reads each ready device's flow at a steady pace,
''' plots the flow of the address chosen in cmbAddress and writes the log while Save Log is on.
''' </summary>
Public Class frmMain
    ''' <summary>Set while SearchProfile runs, so that no poll starts.</summary>
    Private Searching As Boolean
    ''' <summary>Set while a poll waits for its replies, so that the next tick does not start another.</summary>
    Private Polling As Boolean
    ''' <summary>False until the header of the current log file is written; each search clears it.</summary>
    Private LogStarted As Boolean
    Private LogTick As Integer
    ''' <summary>The plot's X axis counts minutes from this tick count.</summary>
    Private StartTick As Integer

    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        DMFC_S_Para = LoadConfig("COMS.cfg", New SerialPara(0))
        DMFC_User_Para = LoadConfig("UserPara.cfg", New UserPara(0))
        ' Indexes are bus addresses, 255 (FF) included.
        ReDim DMFC(255)
        ReDim Profile(255)
        My.Computer.FileSystem.CreateDirectory(My.Application.Info.DirectoryPath & "\LogData")
        StartTick = GetTickCount()
    End Sub

    Private Sub frmMain_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        SearchProfile(True)
        Set_MultiPanel()
    End Sub

    ''' <summary>
    ''' Reads the record that frmSetting writes with FilePut into FileName under config. A missing file leaves
    ''' Value as it was given.
    ''' </summary>
    Private Function LoadConfig(ByVal FileName As String, ByVal Value As ValueType) As ValueType
        Dim fnum As Integer
        Dim FilePath As String = My.Application.Info.DirectoryPath & "\config\" & FileName

        If My.Computer.FileSystem.FileExists(FilePath) Then
            fnum = FreeFile()
            FileOpen(fnum, FilePath, OpenMode.Binary, OpenAccess.Read)
            FileGet(fnum, Value)
            FileClose(fnum)
        End If
        Return Value
    End Function

    Private Sub btnSetting_Click(sender As System.Object, e As System.EventArgs) Handles btnSetting.Click
        frmSetting.ShowDialog()
    End Sub

    ''' <summary>Opens DMFC_S_Para.COM and searches it; the next log file starts with a new header.</summary>
    Public Sub SearchProfile(ByVal ProfileSearch As Boolean)
        Searching = True
        DMFC_INIT(DMFC_S_Para.COM)
        SearchDevice(ProfileSearch)
        LogStarted = False
        Searching = False
    End Sub

    ''' <summary>Points the main window at what the search found: the first address is chosen.</summary>
    Public Sub Set_MultiPanel()
        If cmbAddress.Items.Count > 0 Then cmbAddress.SelectedIndex = 0
    End Sub

    Private Sub cmbAddress_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAddress.SelectedIndexChanged
        ADD_Change()
    End Sub

    ''' <summary>
    ''' Plots the device chosen in cmbAddress from now on: the X axis spans XSpan minutes, and the Y axis runs
    ''' from 0 to the device's MaxFlow times YMargine percent.
    ''' </summary>
    Public Sub ADD_Change()
        If cmbAddress.SelectedIndex < 0 Then Exit Sub
        CurrIndex = CShort(cmbAddress.SelectedItem)
        plotDMFC.ClearAllData()
        plotDMFC.Channels(0).Name = "ADD:" & cmbAddress.SelectedItem.ToString
        plotDMFC.XAxis.Min = TicksSince(StartTick) / 60000
        plotDMFC.XAxis.Span = DMFC_User_Para.XSpan
        plotDMFC.YAxis.Min = 0
        plotDMFC.YAxis.Span = DMFC(CurrIndex).MaxFlow * DMFC_User_Para.YMargine / 100
    End Sub

    ''' <summary>
    ''' The receive path. Mono does not raise DataReceived, so this timer reads the port, also while DMFC_Send
    ''' waits in DoEvents. Each reply, STX to ETX, goes to DMFC_Solve and clears RFlag; RFlag is cleared too
    ''' when no reply came within TimeOutmSec200.
    ''' </summary>
    Private Sub tmrReceive_Tick(sender As System.Object, e As System.EventArgs) Handles tmrReceive.Tick
        Dim EndPos As Integer
        Dim Reply As String
        Dim Msg As String

        If SerialPort_DMFC.IsOpen AndAlso SerialPort_DMFC.BytesToRead > 0 Then
            DMFC_S_Para.RBuf = DMFC_S_Para.RBuf & SerialPort_DMFC.ReadExisting()
        End If
        EndPos = InStr(DMFC_S_Para.RBuf, Chr(3))
        Do While EndPos > 0
            Reply = Mid(DMFC_S_Para.RBuf, 1, EndPos)
            DMFC_S_Para.RBuf = Mid(DMFC_S_Para.RBuf, EndPos + 1)
            ' What stands before the reply's STX is noise.
            If InStr(Reply, Chr(2)) > 0 Then
                Msg = DMFC_Solve(Mid(Reply, InStrRev(Reply, Chr(2))))
                If Msg <> "" Then
                    lblStatusDMFC.Text = Msg
                    frmSetting.txtAlarm.AppendText(Format(Now, "HH:mm:ss") & " " & Msg & vbCrLf)
                End If
            End If
            DMFC_S_Para.RFlag = 0
            EndPos = InStr(DMFC_S_Para.RBuf, Chr(3))
        Loop

        If DMFC_S_Para.RFlag = 1 Then
            DMFC_S_Para.RTimeOut = DMFC_S_Para.RTimeOut + tmrReceive.Interval
            If DMFC_S_Para.RTimeOut >= TimeOutmSec200 Then
                DMFC_S_Para.RFlag = 0
                DMFC_S_Para.RBuf = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Monitoring: reads each ready device's flow, setpoint and integration, plots the flow of the chosen
    ''' device and, with Save Log on, writes a log row every SaveDataInterval seconds.
    ''' </summary>
    Private Sub tmrPoll_Tick(sender As System.Object, e As System.EventArgs) Handles tmrPoll.Tick
        Dim ID As Integer

        If Polling Or Searching Or Not DMFC_S_Para.SysReady Then Exit Sub
        Polling = True
        For ID = 1 To UBound(DMFC)
            If DMFC(ID).Ready Then
                DMFC_Send(ID, "R", ID_ReadUnitFlow, "", True)
                DMFC_Send(ID, "R", ID_UnitFlowSetpoint, "", True)
                DMFC_Send(ID, "R", ID_IntTimeFlow, "", True)
            End If
        Next
        If DMFC(CurrIndex).Ready Then
            plotDMFC.Channels(0).AddXY(TicksSince(StartTick) / 60000, DMFC(CurrIndex).Flowrate)
        End If

        If DMFC_S_Para.SaveDataOn Then
            If Not LogStarted Then
                WriteLogData(True)
                LogStarted = True
                LogTick = GetTickCount()
            ElseIf TicksSince(LogTick) >= DMFC_S_Para.SaveDataInterval * 1000 Then
                WriteLogData(False)
                LogTick = GetTickCount()
            End If
        End If
        Polling = False
    End Sub
End Class
