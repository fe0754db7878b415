<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The jobs, run through the program as a user runs them, against the device stand-ins.</summary>
<Collection("Program")>
Public Class ProgramTests
    Private ReadOnly App As ProgramFixture

    ''' <summary>
    ''' xUnit passes in the fixture of the "Program" collection; the program and the socat lines are
    ''' made once, not for each test.
    ''' </summary>
    Public Sub New(ByVal App As ProgramFixture)
        Me.App = App
    End Sub

    <Fact>
    Public Sub StartFindsTheDevicesOnTheSavedPortAndSettingOpensWithTheGasList()
        ' The fixture serves addresses 1 and 3 on the saved port /dev/ttyUSB9, and cmbAddress
        ' lists them as two-digit hex.
        Assert.Equal({"01", "03"}, App.FoundAtStart)
        App.InSetting(Sub(f)
                          Assert.Equal(3, App.OnUi(Function() f.TabControl1.TabPages.Count))
                          Dim Gases = App.OnUi(Function() f.cmbGasNumber.Items.Cast(Of String)().ToArray())
                          ' Item 0 of the gas list is skipped and only the next ten names are
                          ' checked, so index 1 is N2 and index 6 is He, the index the write test
                          ' picks.
                          Assert.Equal({"N2", "Air", "O2", "H2", "Ar", "He", "CO2", "CO", "CH4", "NH3"}, Gases.Skip(1).Take(10))
                      End Sub)
    End Sub

    <Fact>
    Public Sub ResearchListsExactlyTheDevicesAtOneAndThree()
        App.InSetting(Sub(f)
                          App.Research("/dev/ttyUSB9")
                          Assert.Equal({"ADD=01 : DMFC-01", "ADD=03 : DMFC-03"}, App.OnUi(Function() f.lstAddressList.Items.Cast(Of String)().ToArray()))
                          Assert.Equal({"01", "03"}, App.OnUi(Function() App.Main.cmbAddress.Items.Cast(Of String)().ToArray()))
                      End Sub)
    End Sub

    <Fact>
    Public Sub BroadcastFindsTheOneDeviceAndPortChangeThenAllowsTheAddressWrite()
        App.InSetting(Sub(f)
                          ' Broadcast is used because the device on /dev/ttyUSB8 is not asked for
                          ' by address; Assert.Single only counts what answered.
                          App.Research("/dev/ttyUSB8", Broadcast:=True)
                          Assert.Single(App.OnUi(Function() f.lstAddressList.Items.Cast(Of String)().ToArray()))
                          ' With the one device of /dev/ttyUSB8 found, the port change makes
                          ' btnNewAddress usable; after a search with two devices on /dev/ttyUSB9
                          ' it is disabled again.
                          App.OnUi(Sub() f.btnChangePort.PerformClick())
                          Assert.True(App.OnUi(Function() f.btnNewAddress.Enabled))
                          App.Research("/dev/ttyUSB9")
                          App.OnUi(Sub() f.btnChangePort.PerformClick())
                          Assert.False(App.OnUi(Function() f.btnNewAddress.Enabled))
                          ' No port chosen, as on a first start when the saved port is not in the list.
                          App.OnUi(Sub()
                                       f.cmbDMFCCOM.SelectedIndex = -1
                                       f.btnChangePort.PerformClick()
                                   End Sub)
                          ' With no port chosen in cmbDMFCCOM, btnChangePort leaves
                          ' DMFC_S_Para.COM at the last port chosen.
                          Assert.Equal("/dev/ttyUSB9", Global.DMFC.Module1.DMFC_S_Para.COM)
                      End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheScanBetweenAddresses()
        App.InSetting(Sub(f)
                          ' StartResearch only queues the click, so this thread goes on while the
                          ' scan runs; the Stop click below runs on the program's thread when the
                          ' scan lets messages through.
                          App.StartResearch("/dev/ttyUSB9")
                          Thread.Sleep(1500)
                          App.OnUi(Sub() f.cmdStop.PerformClick())
                          App.WaitFor(Function() f.cmdExit.Enabled, 3)
                          ' The scan is expected to have moved past its start but stopped well
                          ' before its end, with the bar between 3 and 20.
                          Assert.InRange(App.OnUi(Function() f.pgbarDMFC.Value), 3, 20)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ReadAllParametersFillsEveryField()
        App.InSetting(Sub(f)
                          App.Research("/dev/ttyUSB9")
                          App.OnUi(Sub()
                                       f.TabControl1.SelectedTab = f.TabPage2
                                       f.cmbTargetAddress.SelectedItem = "03"
                                       f.btnReadPara2.PerformClick()
                                   End Sub)
                          Assert.Equal({"DMFC-03", "SN000003", "1.2", "1.0", "1.1", "1.0", "38400", "03", "MFC", "0~5V", "01:SCCM", "1000", "N2", "Nitrogen", "1.000", "1000.0"},
                                       App.OnUi(Function() New String() {f.txtTagname.Text, f.txtSN.Text, f.txtFWVer.Text, f.txtEEPROMVer.Text, f.txtBoardVer.Text, f.txtAssembleVer.Text,
                                                                          f.cmbBaudrate.Text, f.cmbNewAddress.Text, f.cmbMFCorMFM.Text, f.cmbSignalType.Text, f.cmbUnit.Text,
                                                                          f.txtMaxFlow.Text, f.cmbGasNumber.Text, f.txtGasName.Text, f.txtGasFactor.Text, f.lblRescaleMaxflow.Text}))
                      End Sub)
    End Sub

    <Fact>
    Public Sub WritesChangeTheDeviceAndShowTheValueReadBack()
        App.InSetting(Sub(f)
                          App.Research("/dev/ttyUSB8", Broadcast:=True)
                          App.OnUi(Sub()
                                       f.btnChangePort.PerformClick()
                                       f.TabControl1.SelectedTab = f.TabPage2
                                       ' The target is whatever address the broadcast search put
                                       ' in cmbAddress.
                                       f.cmbTargetAddress.SelectedItem = App.Main.cmbAddress.Items(0)
                                       f.txtTagname.Text = "LINE-B"
                                       f.btnW_Tagname.PerformClick()
                                       f.cmbGasNumber.SelectedIndex = 0
                                       f.txtGasFactor.Value = 0.5
                                       f.btnW_GasFactor.PerformClick()
                                       f.cmbGasNumber.SelectedIndex = 6
                                       f.btnW_GasNumber.PerformClick()
                                       f.cmbBaudrate.SelectedIndex = 3
                                       f.btnBaudrate.PerformClick()
                                   End Sub)
                          Assert.Equal({"LINE-B", "He"}, App.OnUi(Function() New String() {f.txtTagname.Text, f.cmbGasNumber.Text}))
                          App.OnUi(Sub()
                                       ' Clearing the tag box and the baud rate list first makes
                                       ' the next assert prove that these values came back from
                                       ' the device, not from what was typed.
                                       f.txtTagname.Text = ""
                                       f.cmbBaudrate.SelectedIndex = -1
                                       f.btnReadPara2.PerformClick()
                                       f.btnR_GasFactor.PerformClick()
                                   End Sub)
                          ' 0.500 is the written 0.5 with three decimals, as 1.000 was in the
                          ' read-all test.
                          Assert.Equal({"LINE-B", "He", "57600", "0.500"}, App.OnUi(Function() New String() {f.txtTagname.Text, f.cmbGasNumber.Text, f.cmbBaudrate.Text, f.txtGasFactor.Text}))
                          App.OnUi(Sub()
                                       f.cmbNewAddress.SelectedItem = "09"
                                       f.btnNewAddress.PerformClick()
                                   End Sub)
                          Assert.Equal("09", App.OnUi(Function() f.cmbNewAddress.Text))
                          App.Research("/dev/ttyUSB8", Broadcast:=True)
                          Assert.Equal({"ADD=09 : LINE-B"}, App.OnUi(Function() f.lstAddressList.Items.Cast(Of String)().ToArray()))
                      End Sub)
    End Sub

    <Fact>
    Public Sub AReplyWithABadChecksumShowsCheckSumError()
        Using Port As New IO.Ports.SerialPort(ProgramFixture.TestEnd, 38400)
            Port.ReadTimeout = 5000
            Port.Open()
            App.InSetting(Sub(f)
                              ' Cleared first, so that an alarm from an earlier test cannot
                              ' satisfy the Contains below.
                              App.OnUi(Sub() f.txtAlarm.Clear())
                              App.StartResearch("/dev/ttyUSB7", Broadcast:=True)
                              Dim Request As String = Port.ReadTo(Chr(3))
                              ' The checksum of 01R21BAD00 is 17, not 00. It goes back at once, within the 200 ms wait.
                              Port.Write(Chr(2) & "01R21BAD0000" & Chr(3))
                              ' The broadcast request starts with address FF, the DevID D, mode R
                              ' and command 21, the tag-name read.
                              Assert.StartsWith(Chr(2) & "FFDR21", Request)
                              App.WaitFor(Function() f.cmdExit.Enabled)
                              Assert.Contains("Check Sum Error!", App.OnUi(Function() f.txtAlarm.Text))
                              ' tmrReceive_Tick puts the message from DMFC_Solve both in
                              ' lblStatusDMFC and, after the time, in txtAlarm.
                              Assert.Equal("Check Sum Error!", App.OnUi(Function() App.Main.lblStatusDMFC.Text))
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnAddressThatDoesNotAnswerTimesOutAndTheNextReadGoesThrough()
        App.InSetting(Sub(f)
                          App.Research("/dev/ttyUSB9")
                          Dim Took As Long = App.OnUi(Function()
                                                          f.TabControl1.SelectedTab = f.TabPage2
                                                          ' Only 1 and 3 are served on /dev/ttyUSB9, so both
                                                          ' reads to 05 wait out the reply timeout; they run
                                                          ' on the program's thread, with 5 seconds allowed.
                                                          f.cmbTargetAddress.SelectedItem = "05"
                                                          Dim Watch = Diagnostics.Stopwatch.StartNew()
                                                          f.btnR_Tagname.PerformClick()
                                                          f.btnR_SN.PerformClick()
                                                          Return Watch.ElapsedMilliseconds
                                                      End Function, 5)
                          ' At least 200 ms shows a wait took place; under 2000 shows the reads
                          ' gave up instead of hanging.
                          Assert.InRange(Took, 200, 2000)
                          App.OnUi(Sub()
                                       f.cmbTargetAddress.SelectedItem = "03"
                                       f.btnR_Tagname.PerformClick()
                                   End Sub, 5)
                          ' This read gets through because the timeout in tmrReceive_Tick cleared
                          ' RFlag and RBuf, so nothing of the failed reads is left.
                          Assert.Equal("DMFC-03", App.OnUi(Function() f.txtTagname.Text))
                      End Sub)
    End Sub

    <Fact>
    Public Sub SaveLogWritesTheReadyDevicesEveryInterval()
        ' Files already in LogData are noted, so that the one new file can be found below.
        Dim Before = IO.Directory.GetFiles(ProgramFixture.Folder & "LogData")
        App.InSetting(Sub(f)
                          App.Research("/dev/ttyUSB9")
                          App.OnUi(Sub()
                                       f.txtSaveInterval.Value = 1
                                       f.chkSaveLog.Checked = True
                                   End Sub)
                      End Sub)
        ' About 4.5 seconds at a 1-second interval: a header on the first poll with Save Log on,
        ' then a row each time a second has passed, 3 to 7 lines with slack for the timers.
        Thread.Sleep(4500)
        App.InSetting(Sub(f) App.OnUi(Sub() f.chkSaveLog.Checked = False))
        Dim Rows = IO.File.ReadAllLines(IO.Directory.GetFiles(ProgramFixture.Folder & "LogData").Except(Before).Single())
        Assert.Equal("Date,Time,DMFC-01:PV,DMFC-01:SV,DMFC-01:INT Time,DMFC-01:INT Flow,DMFC-03:PV,DMFC-03:SV,DMFC-03:INT Time,DMFC-03:INT Flow", Rows(0))
        Assert.InRange(Rows.Length, 3, 7)
        For Each Row In Rows.Skip(1)
            Dim Cells = Row.Split(","c)
            Assert.Equal({"100.0", "300.0"}, {Cells(3), Cells(7)})
            Assert.InRange(CDbl(Cells(2)), 90, 110)
            Assert.Matches("^00 00:\d\d:\d\d$", Cells(4))
        Next
    End Sub

    <Fact>
    Public Sub ALogRowKeepsFourColumnsForADeviceWhoseMaxFlowWasNotRead()
        Dim Before = IO.Directory.GetFiles(ProgramFixture.Folder & "LogData")
        Using Port As New IO.Ports.SerialPort(ProgramFixture.TestEnd, 38400)
            Port.ReadTimeout = 5000
            Port.Open()
            App.InSetting(Sub(f)
                              App.StartResearch("/dev/ttyUSB7", Broadcast:=True)
                              ' The program's broadcast tag-name read is taken off the line before
                              ' the test answers it as address 2.
                              Port.ReadTo(Chr(3))
                              ' Address 2 answers the tag-name read (checksum 54) and nothing after it.
                              Port.Write(Chr(2) & "02R21SLOW0054" & Chr(3))
                              App.WaitFor(Function() f.cmdExit.Enabled)
                              App.OnUi(Sub()
                                           f.txtSaveInterval.Value = 1
                                           f.chkSaveLog.Checked = True
                                       End Sub)
                          End Sub)
            Thread.Sleep(3500)
            App.InSetting(Sub(f) App.OnUi(Sub() f.chkSaveLog.Checked = False))
        End Using
        Dim Rows = IO.File.ReadAllLines(IO.Directory.GetFiles(ProgramFixture.Folder & "LogData").Except(Before).Single())
        ' The tag name SLOW from the one reply heads the device's four columns.
        Assert.Equal("Date,Time,SLOW:PV,SLOW:SV,SLOW:INT Time,SLOW:INT Flow", Rows(0))
        Assert.InRange(Rows.Length, 2, 6)
        ' Each row still has 6 cells, Date, Time and the four columns of address 2, though nothing
        ' more was read from it.
        Assert.All(Rows.Skip(1), Sub(Row) Assert.Equal(6, Row.Split(","c).Length))
    End Sub

    <Fact>
    Public Sub ThePlotShowsTheFlowOfTheDeviceChosenInTheAddressList()
        Dim Plot = App.Main.plotDMFC
        App.InSetting(Sub(f) App.Research("/dev/ttyUSB9"))
        Thread.Sleep(2500)
        Assert.Equal("ADD:01", App.OnUi(Function() Plot.Channels(0).Name))
        ' Two to five points after 2.5 seconds, one per poll while address 1 is ready; its flow
        ' stands near its setpoint of 100.
        Assert.InRange(App.OnUi(Function() Plot.Channels(0).Points.Count), 2, 5)
        Assert.InRange(App.OnUi(Function() Plot.Channels(0).Points.Last().Y), 90.0F, 110.0F)
        ' Choosing 03 runs ADD_Change, which clears the points, so the test waits for the next
        ' poll to add one.
        App.OnUi(Sub() App.Main.cmbAddress.SelectedIndex = 1)
        App.WaitFor(Function() Plot.Channels(0).Points.Count > 0, 5)
        Assert.Equal("ADD:03", App.OnUi(Function() Plot.Channels(0).Name))
        Assert.InRange(App.OnUi(Function() Plot.Channels(0).Points.Last().Y), 270.0F, 330.0F)
        Assert.Equal(1000.0 * Global.DMFC.Module1.DMFC_User_Para.YMargine / 100, App.OnUi(Function() Plot.YAxis.Span))
    End Sub

    <Fact>
    Public Sub TheThirdTabsRangesReachThePlotOnEnter()
        Dim Plot = App.Main.plotDMFC
        App.InSetting(Sub(f)
                          App.Research("/dev/ttyUSB9")
                          Dim Enter = Sub(Box As Control, Text As String)
                                          Box.Text = Text
                                          ' Press raises KeyDown then KeyUp, so the box takes the
                                          ' text on Enter as it does when typed.
                                          ProgramFixture.Press(Box, Keys.Enter)
                                      End Sub
                          App.OnUi(Sub()
                                       f.TabControl1.SelectedTab = f.TabPage3
                                       Enter(f.txtXRange, "3")
                                       Enter(f.txtYMargine, "150")
                                   End Sub)
                          ' X span 3 minutes, and Y span 1000 × 150 / 100 = 1500 for the chosen
                          ' address, whose MaxFlow is 1000.
                          Assert.Equal({3.0, 1500.0}, App.OnUi(Function() {Plot.XAxis.Span, Plot.YAxis.Span}))
                          App.OnUi(Sub()
                                       ' Sets the ranges back to 1 and 120, so that later tests in
                                       ' the shared program see those values.
                                       Enter(f.txtXRange, "1")
                                       Enter(f.txtYMargine, "120")
                                   End Sub)
                      End Sub)
    End Sub

    <Fact>
    Public Sub TheSavedIntervalSurvivesANewOpeningOfSetting()
        App.InSetting(Sub(f) App.OnUi(Sub()
                                          f.TabControl1.SelectedTab = f.TabPage1
                                          f.txtSaveInterval.Text = "7"
                                          ProgramFixture.Press(f.txtSaveInterval, Keys.Enter)
                                          f.chkSaveLog.Checked = True
                                      End Sub))
        ' A new dialog, as after a new start of the program.
        App.OnUi(Sub() Global.DMFC.My.MyProject.Forms.frmSetting = Nothing)
        App.InSetting(Sub(f)
                          ' Setting the default frmSetting to Nothing made My.Forms build a new
                          ' dialog, so this 7 comes from the program's state, not from the old
                          ' box.
                          Assert.Equal(7, App.OnUi(Function() f.txtSaveInterval.Value.AsInteger))
                          Assert.Equal(7, Global.DMFC.Module1.DMFC_S_Para.SaveDataInterval)
                          App.OnUi(Sub() f.chkSaveLog.Checked = False)
                      End Sub)
    End Sub
End Class
