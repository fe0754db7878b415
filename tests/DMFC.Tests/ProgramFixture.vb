Imports System.Diagnostics

''' <summary>
''' Starts the program once for all tests, through its own start (My.MyApplication), on its own thread. Before
''' that it makes three serial lines with socat: /dev/ttyUSB9 with device stand-ins at 1 and 3 (the saved port),
''' /dev/ttyUSB8 with one at 7, and /dev/ttyUSB7 whose other end, TestEnd, the tests answer themselves.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public Const TestEnd As String = "/tmp/dmfc-ttyUSB7"
    Public ReadOnly Main As Global.DMFC.frmMain
    ''' <summary>What cmbAddress held once the start had searched the saved port.</summary>
    Public ReadOnly FoundAtStart As String()
    Private ReadOnly Lines As New List(Of Process)
    ''' <summary>The folder where the program keeps config and LogData.</summary>
    Public Shared ReadOnly Folder As String = Global.DMFC.My.MyProject.Application.Info.DirectoryPath & "/"

    Public Sub New()
        Line("/dev/ttyUSB9", "1 3")
        Line("/dev/ttyUSB8", "7")
        Line("/dev/ttyUSB7", "")
        Dim Saved As New Global.DMFC.Module1.SerialPara(0)
        Saved.COM = "/dev/ttyUSB9"
        Saved.BaudRate = 38400
        Dim fnum As Integer = FreeFile()
        FileOpen(fnum, Folder & "config/COMS.cfg", OpenMode.Binary, OpenAccess.Write)
        FilePut(fnum, Saved)
        FileClose(fnum)
        IO.File.Delete(Folder & "config/UserPara.cfg")

        Dim Ui As New Thread(Sub() Call New Global.DMFC.My.MyApplication().Run(New String() {}))
        Ui.SetApartmentState(ApartmentState.STA)
        Ui.IsBackground = True
        Ui.Start()
        Do While Application.OpenForms("frmMain") Is Nothing
            Thread.Sleep(100)
        Loop
        Main = CType(Application.OpenForms("frmMain"), Global.DMFC.frmMain)
        ' The start searches in Shown; the poll runs once that search has ended with a device found.
        WaitFor(Function() Main.cmbAddress.SelectedIndex >= 0)
        FoundAtStart = OnUi(Function() Main.cmbAddress.Items.Cast(Of String)().ToArray())
    End Sub

    Private Sub Line(ByVal Port As String, ByVal Addresses As String)
        Dim DeviceEnd As String = "/tmp/dmfc-" & IO.Path.GetFileName(Port)
        IO.File.Delete(DeviceEnd)
        Lines.Add(Process.Start("socat", "pty,link=" & Port & ",raw,echo=0 pty,link=" & DeviceEnd & ",raw,echo=0"))
        Do Until IO.File.Exists(DeviceEnd)
            Thread.Sleep(50)
        Loop
        If Addresses = "" Then Return
        Dim Device As New ProcessStartInfo("mono", Folder & "DMFCDevice.exe " & DeviceEnd & " " & Addresses)
        Device.UseShellExecute = False
        Device.RedirectStandardOutput = True
        Lines.Add(Process.Start(Device))
        Lines.Last().StandardOutput.ReadLine()
    End Sub

    ''' <summary>Runs Work on the program's thread, where its default form instances live.</summary>
    Public Function OnUi(Of T)(ByVal Work As Func(Of T), Optional ByVal Seconds As Integer = 60) As T
        Dim Pending As IAsyncResult = Main.BeginInvoke(Work)
        If Not Pending.AsyncWaitHandle.WaitOne(Seconds * 1000) Then Throw New TimeoutException("The program did not answer.")
        Return CType(Main.EndInvoke(Pending), T)
    End Function

    Public Sub OnUi(ByVal Work As Action, Optional ByVal Seconds As Integer = 60)
        OnUi(Function()
                 Work()
                 Return True
             End Function, Seconds)
    End Sub

    Public Sub WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 60)
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do Until OnUi(Condition)
            If Now > Deadline Then Throw New TimeoutException("Waited in vain.")
            Thread.Sleep(100)
        Loop
    End Sub

    Public Function Setting() As Global.DMFC.frmSetting
        Return Global.DMFC.My.MyProject.Forms.frmSetting
    End Function

    ''' <summary>Clicks Setting as a user does, runs Work in the open dialog, then clicks Exit.</summary>
    Public Sub InSetting(ByVal Work As Action(Of Global.DMFC.frmSetting))
        Dim Shown As IAsyncResult = Main.BeginInvoke(New Action(Sub() Main.btnSetting.PerformClick()))
        WaitFor(Function() Setting().Visible)
        Work(OnUi(Function() Setting()))
        OnUi(Sub() Setting().cmdExit.PerformClick())
        Main.EndInvoke(Shown)
    End Sub

    ''' <summary>Chooses Port on the first tab and clicks DMFC Re-search, with or without Broadcast.</summary>
    Public Function StartResearch(ByVal Port As String, Optional ByVal Broadcast As Boolean = False) As IAsyncResult
        Return Main.BeginInvoke(New Action(Sub()
                                               With Setting()
                                                   .TabControl1.SelectedTab = .TabPage1
                                                   .cmbDMFCCOM.SelectedItem = Port
                                                   .chkBroadcast.Checked = Broadcast
                                                   .btnMakeADDList.PerformClick()
                                               End With
                                           End Sub))
    End Function

    Public Sub Research(ByVal Port As String, Optional ByVal Broadcast As Boolean = False)
        Main.EndInvoke(StartResearch(Port, Broadcast))
    End Sub

    ''' <summary>Presses and lets go of a key in Box, as typing does.</summary>
    Public Shared Sub Press(ByVal Box As Control, ByVal Key As Keys)
        For Each Name In {"OnKeyDown", "OnKeyUp"}
            GetType(Control).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {New KeyEventArgs(Key)})
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub() Main.Close())
        For Each P In Lines
            P.Kill()
        Next
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
