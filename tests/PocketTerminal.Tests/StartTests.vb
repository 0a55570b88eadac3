Imports Microsoft.Win32

''' <summary>
''' Start-up tests. Each one removes or changes registry state first, so it does not depend on the
''' tests run before it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartSavesDefaultsAndNextStartReadsThemBack()
        ' With False, DeleteSubKeyTree does not throw when the key is already gone. This leaves
        ' the first-start state.
        Registry.LocalMachine.DeleteSubKeyTree(REGPATH, False)
        ' The main window is closed, and the quit question answered, as soon as it is shown.
        AddHandler modMain.frmMain.Shown, Sub() modMain.frmMain.Close()
        ' Run returns the message texts shown while the call ran. The test expects three in order:
        ' the evaluation notice, the quit question, then the notice again.
        Dim texts As List(Of String) = Run(AddressOf modMain.main)
        Dim notice As String = DemoMessage & vbNewLine & vbNewLine & "Expired in 5 day(s)."
        Assert.Equal({notice, "Quit BytesCommander?", notice}, texts)

        Assert.True(IsDemo)
        Assert.False(IsDemoExpired)
        Assert.Equal({"Serial Cable on COM1:", "BT Serial Port"}, myPPCSerialPort.Select(Function(p) p.Name))
        Assert.Equal({"COM1", "COM2"}, myPPCSerialPort.Select(Function(p) p.Port))
        Dim saved As RegistryKey = Registry.LocalMachine.OpenSubKey(REGPATH)
        Assert.Equal(myPPCSerialPort(0).Port, saved.GetValue("Port"))
        Assert.Equal("4800", saved.GetValue("BaudRate"))
        Assert.Equal(myPPCSerialPort(0).Port, Port)
        Assert.Equal("4800", BaudRate)
        Assert.Equal("ASCII", ReceiveFormat)
        Assert.Equal(1000, SendInterval)
        Assert.True(ReceiveRemoveBrackets)
        Assert.Equal(IO.Path.GetDirectoryName(GetType(modMain).Assembly.Location), AppLocation())
        Assert.StartsWith(AppLocation() & "\Log-", LoggingPath)

        ' The value is changed only in the registry and cleared in memory, so 9600 can only come
        ' back if Start reads the registry, and it must do so without any message.
        SaveSettings("BaudRate", "9600")
        BaudRate = Nothing
        Assert.Empty(Run(AddressOf Start))
        Assert.Equal("9600", BaudRate)
    End Sub

    <Fact>
    Public Sub FirstStartWithOneSerialPortChoosesIt()
        Registry.LocalMachine.DeleteSubKeyTree(REGPATH, False)
        RetrieveAllPorts()
        ' Keeps only the first port found, so LoadSettings sees exactly one port and must pick it.
        ReDim Preserve myPPCSerialPort(0)
        ' LoadSettings is private, so it is reached through CallPrivate.
        Assert.Empty(Run(Sub() CallPrivate(GetType(modMain), "LoadSettings", Nothing)))
        Assert.Equal(myPPCSerialPort(0).Port, Port)
    End Sub

    <Fact>
    Public Sub FirstStartWithNoSerialPortStarts()
        Dim drivers As RegistryKey = Registry.LocalMachine.OpenSubKey("Drivers\BuiltIn")
        Try
            For Each driver As String In {"Serial", "BtSerial"}
                ' With the prefix set to DSK, neither driver is listed as a serial port. The
                ' Finally block puts COM back even when an assertion fails.
                drivers.OpenSubKey(driver, True).SetValue("Prefix", "DSK")
            Next
            Assert.Empty(Run(AddressOf FirstStart))
            Assert.Empty(myPPCSerialPort)
        Finally
            For Each driver As String In {"Serial", "BtSerial"}
                drivers.OpenSubKey(driver, True).SetValue("Prefix", "COM")
            Next
        End Try
    End Sub

    <Fact>
    Public Sub EvaluationCopyExpiresAfterItsDays()
        Try
            ' Writes an Inst value old enough that the evaluation period has run out before
            ' CheckRegistrationCode reads it.
            Registry.CurrentUser.CreateSubKey(DEMO_REG_PATH).SetValue("Inst", "20000101")
            CheckRegistrationCode()
            Assert.True(IsDemo)
            Assert.True(IsDemoExpired)
            ' PopupDemoMessage must return True and show a single message that begins with the
            ' expired text.
            Dim texts As List(Of String) = Run(Sub() Assert.True(PopupDemoMessage()))
            Assert.StartsWith("Evaluation copy of BytesCommander already expired.", Assert.Single(texts))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(DEMO_REG_PATH, False)
        End Try
    End Sub
End Class
