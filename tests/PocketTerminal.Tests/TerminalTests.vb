Imports System.Text
Imports OpenNETCF.IO.Serial

''' <summary>
''' Each test starts the program afresh, shows its main window and holds the device end of the
''' port the program chose.
''' </summary>
Public Class TerminalTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh main window for each test. Dispose releases it.
    ''' </summary>
    Private ReadOnly Main As frmMain
    ''' <summary>
    ''' The other end of the program's port. Bytes written to it reach the program, and bytes the
    ''' program sends arrive in its Input.
    ''' </summary>
    Private ReadOnly Device As Port

    Public Sub New()
        ' FirstStart must run before frmMain is built, so the settings and the chosen port exist
        ' when the form loads.
        Run(AddressOf FirstStart)
        Main = New frmMain
        Run(AddressOf Main.Show)
        ' Named after the port the program chose, with "-device" added, so modMain.Port must
        ' already be set.
        Device = New Port(modMain.Port & "-device")
        Device.Open()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The program's port is closed through its own Close button, which ends its reader, before
        ' the form is disposed and the device end is closed.
        If Main.SerialPort IsNot Nothing AndAlso Main.SerialPort.IsOpen Then Raise(Main.picClosePort, "Click")
        Run(AddressOf Main.Dispose)
        Device.Close()
    End Sub

    Private Sub OpenPort()
        Assert.Empty(Run(Sub() Raise(Main.picOpenPort, "Click")))
        Assert.True(Main.SerialPort.IsOpen)
    End Sub

    ''' <summary>
    ''' Waits until at least count bytes have arrived, then returns every byte buffered, not just
    ''' count, because Input empties the whole buffer.
    ''' </summary>
    Private Function Sent(ByVal count As Integer) As Byte()
        WaitFor(Function() Device.InBufferCount >= count)
        Return Device.Input
    End Function

    Private Sub Send(ByVal command As String)
        Main.txtSend.Text = command
        Main.btnSend.PerformClick()
    End Sub

    Private Function Shown(ByVal data As String) As String
        ' Cleared first so that the wait ends only on text produced by this data, not on what an
        ' earlier call left.
        Main.txtDataIn.Text = ""
        Device.Output = Encoding.ASCII.GetBytes(data)
        WaitFor(Function() Main.txtDataIn.Text <> "")
        Return Main.txtDataIn.Text
    End Function

    <Fact>
    Public Sub SendsACommandAndShowsTheReply()
        OpenPort()
        ' "[0D]" is a bracketed hex code, so "AT" goes out as three bytes: A, T, carriage return.
        SendFilterAddTextSuffix = "[0D]"
        Send("AT")
        Assert.Equal("AT" & vbCr, Encoding.ASCII.GetString(Sent(3)))
        Assert.Equal("OK" & vbCrLf, Shown("OK" & vbCrLf))
    End Sub

    <Fact>
    Public Sub SendSettingsAddCodesToTheSuffixAndChooseTheCoding()
        OpenPort()
        Run(AddressOf Main.mnuSending.PerformClick,
            Sub(form As frmSending)
                form.cboFilterSuffix.SelectedItem = "[Enter]"
                form.btnAddSuffix.PerformClick()
                form.cboFilterSuffix.SelectedItem = "[LineFeed]"
                form.btnAddSuffix.PerformClick()
                form.mnuSave.PerformClick()
            End Sub)
        Send("AT")
        Assert.Equal("AT" & vbCrLf, Encoding.ASCII.GetString(Sent(4)))

        Run(AddressOf Main.mnuSending.PerformClick,
            Sub(form As frmSending)
                ' With Unicode coding each character takes two bytes, so "AT" plus CR LF is 4
                ' characters and 8 bytes.
                form.cboSendingCoding.SelectedItem = "Unicode"
                form.mnuSave.PerformClick()
            End Sub)
        Send("AT")
        Assert.Equal(Encoding.Unicode.GetBytes("AT" & vbCrLf), Sent(8))

        ' After a restart the screen shows the saved coding by its name.
        modMain.frmSending.Dispose()
        modMain.frmSending = Nothing
        Run(AddressOf Main.mnuSending.PerformClick,
            Sub(form As frmSending)
                Assert.Equal("Unicode", form.cboSendingCoding.Text)
                form.mnuBack.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub ShowsReceivedDataAsTheReceiveSettingsSay()
        OpenPort()
        ' Chooses a display format from the menu, sets the receive settings directly, then feeds
        ' data from the device and compares the text shown.
        Dim check = Sub(format As MenuItem, prefix As String, suffix As String, brackets As Boolean, filter As Boolean, convert As Boolean, data As String, expected As String)
                        format.PerformClick()
                        ReceiveFilterAddTextPrefix = prefix
                        ReceiveFilterAddTextSuffix = suffix
                        ReceiveRemoveBrackets = brackets
                        ReceiveFilterNonPrintable = filter
                        ReceiveConvertNonPrintable = convert
                        Assert.Equal(expected, Shown(data))
                    End Sub
        check(Main.mnuASCII, "", "", True, False, False, "A", "A")
        ' "[3E]" becomes ">" and "[0D][0A]" becomes CR LF, so "hi" is shown as ">hi" followed by
        ' CR LF.
        check(Main.mnuASCII, "[3E]", "[0D][0A]", True, False, False, "hi", ">hi" & vbCrLf)
        ' "[zz]" is not hex, so it is shown as written in front of the data.
        check(Main.mnuASCII, "[zz]", "", True, False, False, "A", "[zz]A")
        ' In hex, "A" and CR become "41[0D]" when brackets are removed and "[41]" for "A" when
        ' they are kept. Binary shows "A" as 01000001, and octal as "[101]".
        check(Main.mnuHex, "", "", True, False, False, "A" & vbCr, "41[0D]")
        check(Main.mnuHex, "", "", False, False, False, "A", "[41]")
        check(Main.mnuBinary, "", "", True, False, False, "A", "01000001")
        check(Main.mnuOctal, "", "", False, False, False, "A", "[101]")
        ' Filtering removes the space and the CR LF, leaving "ab". Converting instead shows CR LF
        ' as "[0D][0A]".
        check(Main.mnuASCII, "", "", True, True, False, "a b" & vbCrLf, "ab")
        check(Main.mnuASCII, "", "", True, False, True, "OK" & vbCrLf, "OK[0D][0A]")
    End Sub

    <Fact>
    Public Sub SavedReceiveSettingsSurviveARestart()
        Run(AddressOf Main.mnuReceiving.PerformClick,
            Sub(form As frmReceiving)
                form.cboFilter.SelectedItem = "[Enter]"
                form.btnAdd.PerformClick()
                form.chkFilterNonPrintable.Checked = True
                form.chkConvert.Checked = True
                form.mnuSave.PerformClick()
            End Sub)
        ' The in-memory values are cleared so the assertions can only pass if Start reads back
        ' what the form saved.
        ReceiveFilterAddTextSuffix = ""
        ReceiveFilterNonPrintable = False
        ReceiveConvertNonPrintable = False
        Assert.Empty(Run(AddressOf Start))
        Assert.Equal("[0D]", ReceiveFilterAddTextSuffix)
        Assert.True(ReceiveFilterNonPrintable)
        Assert.True(ReceiveConvertNonPrintable)

        Run(AddressOf Main.mnuReceiving.PerformClick,
            Sub(form As frmReceiving)
                ' Clearing the suffix must be saved too: after the next Start the suffix is empty
                ' rather than the old "[0D]".
                form.btnClearSuffix.PerformClick()
                form.mnuSave.PerformClick()
            End Sub)
        Assert.Empty(Run(AddressOf Start))
        Assert.Equal("", ReceiveFilterAddTextSuffix)
    End Sub

    <Fact>
    Public Sub LogsReceivedDataToTheFileTheSettingsName()
        OpenPort()
        Dim log As String = IO.Path.Combine(IO.Path.GetTempPath(), "PocketTerminal-test.log")
        ' Runs once without and once with a timestamp. The log file is deleted each time so the
        ' single-line check sees only this run.
        For Each timestamp As Boolean In {False, True}
            IO.File.Delete(log)
            Run(AddressOf Main.mnuReceiving.PerformClick,
                Sub(form As frmReceiving)
                    form.txtFileName.Text = log
                    form.chkTimeStamp.Checked = timestamp
                    ' Interval 500 and cycle 1, with logging left on for the wait that follows,
                    ' must produce exactly one log line.
                    form.nudLogInterval.Text = "500"
                    form.nudLogCycle.Text = "1"
                    form.txtPrefix.Text = "[3E]"
                    form.chkReceiveRemoveBrackets.Checked = True
                    form.mnuSave.PerformClick()
                End Sub)
            Assert.Equal(">hi", Shown("hi"))
            Raise(Main.chkLog, "Click")
            ' The condition is never true, so the wait runs to its limit, giving the logger time
            ' to write.
            WaitFor(Function() False, 1)
            Raise(Main.chkLog, "Click")

            Dim line As String = Assert.Single(IO.File.ReadAllLines(log))
            If timestamp Then
                ' With a timestamp the line starts with a digit and ends in a tab and ">hi".
                ' Without one it is "3E>hi": the prefix's hex code written before the shown text.
                Assert.Matches("^\d.*\t>hi$", line)
            Else
                Assert.Equal("3E>hi", line)
            End If
            ' After logging stops, received data must still be shown with the prefix as before.
            Assert.Equal(">hi", Shown("hi"))
        Next
    End Sub

    <Fact>
    Public Sub AutoSendStopsAfterItsCycles()
        OpenPort()
        ' Interval 100 and cycle 2 must send exactly two P's within the wait that follows, so
        ' sending stops after its cycles.
        SendInterval = 100
        SendCycle = 2
        Main.txtSend.Text = "P"
        Raise(Main.chkAutoSend, "Click")
        WaitFor(Function() False, 1)
        Assert.Equal("PP", Encoding.ASCII.GetString(Device.Input))
    End Sub

    <Fact>
    Public Sub CommandHistoryGivesBackASentCommand()
        OpenPort()
        Send("ATI")
        Main.txtSend.Text = ""
        Run(AddressOf Main.mnuCommandHistory.PerformClick,
            Sub(form As frmSendHistory)
                ' Selects the last entry in the history, which the assertion requires to be the
                ' command just sent.
                form.lstHistory.SelectedIndex = form.lstHistory.Items.Count - 1
                form.mnuSelect.PerformClick()
            End Sub)
        Assert.Equal("ATI", Main.txtSend.Text)

        ' An opening that ends without Select leaves the send box as it was.
        Main.txtSend.Text = "HELLO"
        Run(AddressOf Main.mnuCommandHistory.PerformClick, Sub(form As frmSendHistory) form.mnuCancel.PerformClick())
        Assert.Equal("HELLO", Main.txtSend.Text)
    End Sub

    <Fact>
    Public Sub PortSettingsListThePortsAndSaveTheChoice()
        Run(AddressOf Main.mnuComPort.PerformClick,
            Sub(form As frmConfig)
                Assert.Equal({"Serial Cable on COM1:", "BT Serial Port"}, form.cboComPort.Items.Cast(Of String))
                ' Index 1 is "BT Serial Port" on COM2, and parity index 2 is even (0-4 =
                ' none/odd/even/mark/space), giving "8-E-1" in the label.
                form.cboComPort.SelectedIndex = 1
                form.cboBaudRate.Text = "9600"
                form.cboParity.SelectedIndex = 2
                form.mnuSave.PerformClick()
            End Sub)
        Assert.Equal(myPPCSerialPort(1).Port, modMain.Port)
        Assert.Equal("COM2/9600,8-E-1", Main.lblComDetails.Text)
    End Sub

    <Fact>
    Public Sub APortThatCannotBeOpenedIsReported()
        ' No device file exists for COM9, so opening throws. The click must report "Error opening
        ' port" and leave the open button shown and sending off.
        modMain.Port = "COM9"
        Assert.Equal({"Error opening port"}, Run(Sub() Raise(Main.picOpenPort, "Click")))
        Assert.True(Main.picOpenPort.Visible)
        Assert.False(Main.btnSend.Enabled)
    End Sub

    <Fact>
    Public Sub FontButtonsResizeTheIncomingDataDownToOnePoint()
        Dim size As Single = Main.txtDataIn.Font.Size
        Main.btnFontIncrease.PerformClick()
        Assert.Equal(CInt(size) + 1, Main.txtDataIn.Font.Size)
        ' The loop presses the decrease button size + 2 times, more than needed, so the size must
        ' stop at one point instead of going below it.
        For i As Integer = 0 To size + 1
            Main.btnFontDecrease.PerformClick()
        Next
        Assert.Equal(1, Main.txtDataIn.Font.Size)
    End Sub

    <Fact>
    Public Sub ScreenOffAndATapTurnsItOn()
        Main.mnuScreenOff.PerformClick()
        Assert.True(ScreenOff)
        Raise(Main.txtDataIn, "Click")
        Assert.False(ScreenOff)
        ' Focus changes on the send box after the screen is turned back on must not throw.
        Raise(Main.txtSend, "GotFocus")
        Raise(Main.txtSend, "LostFocus")
    End Sub

    <Fact>
    Public Sub RegistrationRefusesAWrongOrEmptyCode()
        ' The owner label must show "Pocket PC Owner". Both a wrong and an empty code are refused,
        ' each with one message, and the form stays open.
        Dim texts As List(Of String) = Run(AddressOf Main.mnuRegistration.PerformClick,
            Sub(form As frmLicense)
                Assert.Equal("Pocket PC Owner", form.lblOwner.Text)
                For Each code As String In {"wrong", ""}
                    form.txtCode.Text = code
                    form.mnuRegister.PerformClick()
                    Assert.True(form.Visible)
                Next
                form.mnuCancel.PerformClick()
            End Sub)
        Assert.Equal({"The registration code is not valid.", "The registration code is not valid."}, texts)
        Assert.True(IsDemo)
        ' A refused code writes nothing under License in the program's registry key.
        Assert.Null(Microsoft.Win32.Registry.LocalMachine.OpenSubKey(REGPATH).GetValue("License"))
    End Sub

    <Fact>
    Public Sub ProfilesAreSavedLoadedAndRemovedByName()
        BaudRate = "9600"
        Parity = "2"
        SendFilterAddTextSuffix = "[0D]"
        SendInterval = 2000
        LoggingInterval = 3000
        ' Saved under "Lab". The values are then changed in memory so that loading "Lab" must
        ' restore the saved ones.
        Run(AddressOf Main.mnuSaveProfile.PerformClick,
            Sub(form As frmProfile)
                form.txtProfileName.Text = "Lab"
                form.btnSaveLoad.PerformClick()
                Assert.Contains("Lab", form.lstProfile.Items.Cast(Of String))
                form.mnuBack.PerformClick()
            End Sub)
        BaudRate = "4800"
        Parity = "0"
        SendFilterAddTextSuffix = ""
        SendInterval = 1000
        LoggingInterval = 1000

        Run(AddressOf Main.mnuLoadProfile.PerformClick,
            Sub(form As frmProfile)
                form.lstProfile.SelectedItem = "Lab"
                form.btnSaveLoad.PerformClick()
                form.mnuBack.PerformClick()
            End Sub)
        Assert.Equal("9600", BaudRate)
        Assert.Equal("2", Parity)
        Assert.Equal("[0D]", SendFilterAddTextSuffix)
        Assert.Equal(2000, SendInterval)
        ' Loading updates both the settings and the main window's labels: parity "2" is shown as
        ' E, and the intervals appear in the log and AutoSend texts.
        Assert.Equal("COM1/9600,8-E-1", Main.lblComDetails.Text)
        Assert.StartsWith("Log Data : Int.=3000,", Main.chkLog.Text)
        Assert.StartsWith("AutoSend : Int.=2000,", Main.chkAutoSend.Text)

        Run(AddressOf Main.mnuLoadProfile.PerformClick,
            Sub(form As frmProfile)
                form.lstProfile.SelectedItem = "Lab"
                form.mnuRemove.PerformClick()
                Assert.DoesNotContain("Lab", form.lstProfile.Items.Cast(Of String))
                form.mnuBack.PerformClick()
            End Sub)
        ' Removing the profile deletes its file under AppLocation() as well as its entry in the
        ' list.
        Assert.False(IO.File.Exists(AppLocation() & "/Profiles/Lab"))
    End Sub
End Class
