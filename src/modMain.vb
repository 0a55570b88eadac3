Imports System.text
Imports System.Runtime.InteropServices
Imports System.IO
Imports OpenNETCF
Imports OpenNETCF.IO.Serial
Imports OpenNETCF.Win32
Imports System.Reflection
Imports System.Runtime

''' <summary>
''' Starts the device application and holds the state that its forms share. main settles licensed or
''' evaluation mode from registry values and stamps the last-run date. It then fills myPPCSerialPort
''' with the discovered COM ports, loads the saved settings into the public fields and names the log
''' file before it shows frmMain. The call order matters: LoadSettings uses the discovered port list
''' for defaults and validation, and it sets menu checks on frmMain, which already exists. Settings
''' go back to the registry through the SaveSettings overloads. The Encode functions render text as
''' hex, decimal, octal or binary digits.
''' </summary>
Module modMain
    ''' <summary>
    ''' frmMain is built when the module initializes, so LoadSettings can set its menu checks before
    ''' Application.Run shows the form.
    ''' </summary>
    Public frmMain As New frmMain
    Public frmConfig As frmConfig
    Public frmLicense As New frmLicense
    Public frmReceiving As frmReceiving
    Public frmSending As frmSending
    Public frmAbout As New frmAbout
    Public frmSendHistory As New frmSendHistory
    Public frmProfile As New frmProfile

    ''' <summary>
    ''' VERSION is written to the evaluation key only when no Version value exists there yet.
    ''' </summary>
    Public Const VERSION As String = "1.0"
    ''' <summary>
    ''' HistoryPath is appended to AppLocation, so it needs its leading backslash to form a path
    ''' beside the executable.
    ''' </summary>
    Public Const HistoryPath As String = "\History.txt"
    Public Const ProfilePath As String = "\Profiles\"

    ''' <summary>
    ''' The serial settings and the License value live under this key in HKEY_LOCAL_MACHINE, while
    ''' the evaluation stamps live under DEMO_REG_PATH in HKEY_CURRENT_USER.
    ''' </summary>
    Public Const REGPATH As String = "SOFTWARE\QuavoVex\BytesCommander"

    Public Const DEMO_REG_PATH As String = "SOFTWARE\bw\bc"  'KEY MUST BE CREATED WITH THE USER PRIVILAGE BEFORE CAN BE ACCESSED.
    Public Const DemoMessage As String = "You are currently running evaluation copy of QuavoVex's BytesCommander." & vbNewLine & vbNewLine & "If you find this program useful, please support us by purchasing it."
    ''' <summary>
    ''' These are the flag values passed to SipShowIM to hide or show the soft input panel.
    ''' </summary>
    Public Const SIPF_OFF As Integer = 0
    Public Const SIPF_ON As Integer = 1
    ''' <summary>
    ''' This is the evaluation length. DemoExpired treats a RunningDays above it as expired, and
    ''' PopupDemoMessage subtracts RunningDays from it to get the days left.
    ''' </summary>
    Public TotalDays As Long = 5
    Public RunningDays As Long
    ''' <summary>
    ''' IsDemo and IsDemoExpired are set once by CheckRegistrationCode, before any form runs, and
    ''' are only read afterwards in this module.
    ''' </summary>
    Public IsDemo As Boolean
    Public IsDemoExpired As Boolean
    Public ScreenOff As Boolean
    ''' <summary>
    ''' The serial settings are kept as the strings read from the registry. On first run Parity and
    ''' StopBits default to "0", and ComHandshake is stored as an integer and cast back to the enum.
    ''' </summary>
    Public BaudRate As String
    Public Port As String
    Public Parity As String
    Public StopBits As String
    Public DataBits As String
    Public ComHandshake As Handshake
    ''' <summary>
    ''' LoggingPath holds a full file path built by SetLoggingPath, not a folder.
    ''' </summary>
    Public LoggingPath As String
    Public LoggingFileName As String
    Public LoggingRawData As Boolean
    Public LoggingTimestamp As Boolean
    Public LoggingInterval As Integer
    Public LoggingCycle As Integer

    ''' <summary>
    ''' LoadSettings maps ReceiveFormat onto the view menu. It recognises "ASCII", "HEX", "DECIMAL",
    ''' "OCTAL" and "BINARY", and any other value checks ASCII.
    ''' </summary>
    Public ReceiveFormat As String
    Public ReceiveFilterNonPrintable As Boolean
    Public ReceiveFilterAddTextPrefix As String
    Public ReceiveFilterAddTextSuffix As String
    Public ReceiveRemoveBrackets As Boolean
    Public ReceiveConvertNonPrintable As Boolean
    Public AdditionalBaudRate() As String

    Public SendFilterAddTextSuffix As String
    Public SendFilterAddTextPrefix As String
    Public SendRemoveBrackets As Boolean
    Public SendClearWindow As Boolean
    Public SendInterval As Integer
    Public SendCycle As Integer
    Public SendCoding As Integer

    ''' <summary>
    ''' This is a platform invoke into coredll that shows or hides the soft input panel; dwFlag
    ''' takes SIPF_ON or SIPF_OFF.
    ''' </summary>
    <DllImport("coredll.dll", EntryPoint:="SipShowIM")> _
    Public Function SipShowIM(ByVal dwFlag As Integer) As Integer
    End Function

    '#########################################################################################################
    '########################### ADD ANY GLOBAL DECLARATION ABOVE THIS LINE ##################################
    Public myPPCSerialPort() As PPCSerialPort
    ''' <summary>
    ''' Each element is one discovered COM port. Name holds the driver's friendly name, with
    ''' "Bluetooth" shortened to "BT", and Port holds the cleaned device name from the active-driver
    ''' entry. PortKeyName and PortName search the array linearly.
    ''' </summary>
    Public Structure PPCSerialPort
        Public myName As String
        Public myPort As String
        ''' <summary>
        ''' Because this is a Structure, the call must act on the array element itself, as
        ''' RetrieveAllPorts does; calling it on a copy leaves the array unchanged.
        ''' </summary>
        Public Sub SerialPortInfo(ByVal aName As String, ByVal aPort As String)
            myName = aName
            myPort = aPort
        End Sub
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        Public Property Port() As String
            Get
                Return myPort
            End Get
            Set(ByVal value As String)
                myPort = value
            End Set
        End Property
    End Structure

    Public Sub main()

        ' CheckRegistrationCode runs before SetLastRun so that DemoExpired reads the last-run
        ' stamp left by the previous start, not today's.
        Call CheckRegistrationCode()
        Call SetLastRun()
        ' RetrieveAllPorts must come before LoadSettings, because LoadSettings calls GetUpperBound
        ' on myPPCSerialPort, and that array is Nothing until it is filled.
        Call RetrieveAllPorts()
        Call LoadSettings()
        Call SetLoggingPath()
        Application.Run(frmMain)
    End Sub
    Public Sub SetLoggingPath()
        ' This is called once per start, so one run logs to a single file named by its start time
        ' and placed in the executable's folder.
        LoggingPath = AppLocation() & "\Log-" & Format(Now(), "yyyy-M-dd-HH-mm-ss") & ".txt"
    End Sub
    Public Sub CheckRegistrationCode()

        ' A license code that matches the device owner name clears demo mode. Otherwise the
        ' evaluation stamps decide expiry, and IsDemoExpired is only ever set to True here.
        If IsRegKeyOK(GetOwnerName, LoadLicense) Then
            IsDemo = False
        Else
            IsDemo = True
            If DemoExpired() Then IsDemoExpired = True
        End If
    End Sub
    ''' <summary>
    ''' The install and last-run stamps are "yyyyMdd" strings, with the month unpadded, and they are
    ''' compared and subtracted as plain numbers.
    ''' </summary>
    Private Function DemoExpired() As Boolean
        Dim myReg As New OpenNETCF.Win32.Registry
        Dim myKey As OpenNETCF.Win32.RegistryKey
        Dim InstallDate As String
        Dim LastRunDate As String
        myKey = Registry.CurrentUser.OpenSubKey(DEMO_REG_PATH, True)
        If Not myKey Is Nothing Then
            InstallDate = CType(myKey.GetValue("Inst"), String)
            LastRunDate = CType(myKey.GetValue("LR"), String)
        End If

        ' When a stamp is missing, SetLastRun writes it, but the locals are not read again, so
        ' this run goes on with Nothing, which converts to 0. On a first run both stamps are
        ' missing, RunningDays becomes 0 and the copy is not expired.
        If InstallDate Is Nothing Then
            Call SetLastRun()
        End If
        If LastRunDate Is Nothing Then
            Call SetLastRun()
        End If

        ' A stored last-run stamp that is larger than today's stamp means the clock is behind the
        ' last run, and that counts as expired.
        If CType(LastRunDate, Long) > CType(Format(Now(), "yyyyMdd"), Long) Then
            DemoExpired = True
        Else
            DemoExpired = False
        End If

        If DemoExpired = False Then
            ' RunningDays is the numeric difference of the two stamps. A value above TotalDays, or
            ' a negative one, counts as expired.
            RunningDays = CType(LastRunDate, Long) - CType(InstallDate, Long)
            If RunningDays > TotalDays Or RunningDays < 0 Then
                DemoExpired = True
            Else
                DemoExpired = False
            End If
        End If

        If Not myKey Is Nothing Then
            myKey.Close()
            myKey.Dispose()
            myKey = Nothing
        End If
        myReg = Nothing
    End Function
    Private Sub SetLastRun()
        Dim myReg As New OpenNETCF.Win32.Registry
        Dim NewRootKey As OpenNETCF.Win32.RegistryKey
        ' CreateSubKey opens the key or creates it, so LR is overwritten on every call.
        NewRootKey = Registry.CurrentUser.CreateSubKey(DEMO_REG_PATH)

        If Not NewRootKey Is Nothing Then
            NewRootKey.SetValue("LR", Format(Now(), "yyyyMdd"))
        End If

        NewRootKey = Registry.CurrentUser.OpenSubKey(DEMO_REG_PATH, True)

        If Not NewRootKey Is Nothing Then
            ' Inst and Version are written only when they are absent, so the install stamp keeps
            ' the first run's date.
            If NewRootKey.GetValue("Inst") Is Nothing Then
                NewRootKey.SetValue("Inst", Format(Now(), "yyyyMdd"))
            End If
            If NewRootKey.GetValue("Version") Is Nothing Then
                NewRootKey.SetValue("Version", VERSION)
            End If
        End If

        If Not NewRootKey Is Nothing Then
            NewRootKey.Close()
            NewRootKey.Dispose()
            NewRootKey = Nothing
        End If
        myReg = Nothing
    End Sub
    ''' <summary>
    ''' Derives a numeric code from the owner name and compares it with Code. A Nothing name is
    ''' rejected at once.
    ''' </summary>
    Public Function IsRegKeyOK(ByVal Name As String, ByVal Code As String) As Boolean
        Dim Counter As Integer
        Dim RegCode As String
        Dim NameKey As String = "i0=168*k+c2*+"
        Dim NameLeft As String = ""
        Dim NameNum As Long
        If Name Is Nothing Then Return False

        ' Names longer than ten characters are cut to their first five and last five characters; a
        ' 12-character name keeps characters 1–5 and 8–12. Shorter names are used whole.
        If Name.Length > 10 Then
            NameLeft = Mid(Name, 1, 5)
            NameLeft = NameLeft & Mid(Name, Len(Name) - 4)
        Else
            NameLeft = Name
        End If

        For Counter = 0 To NameLeft.Length - 1
            ' This sums the character codes (Asc) of the kept characters.
            NameNum = NameNum + Asc(Mid(NameLeft, Counter + 1, 1))
        Next
        ' The multiplier and the offset are read from fixed positions of NameKey, one character at
        ' position 11 and three at position 4, and are converted to numbers. The result is rounded
        ' to Long.
        NameNum = CLng(NameNum * CType(Mid(NameKey, 11, 1), Double) + CType(Mid(NameKey, 4, 3), Double))
        ' The "00000" format pads the code to at least five digits, and larger values keep all
        ' their digits.
        RegCode = Format(NameNum, "00000")
        ' A Text comparison ignores case, so a code that contains letters matches in any case.
        If StrComp(RegCode, Code, CompareMethod.Text) = 0 Then 'to fix fall showing unregistered
            IsRegKeyOK = True
        Else
            IsRegKeyOK = False
        End If

        If IsRegKeyOK = False Then
            ' When the computed code differs, Code is also accepted if it equals a fixed literal,
            ' again without regard to case.
            If StrComp("ROBIN", Code, CompareMethod.Text) = 0 Then
                IsRegKeyOK = True
            Else
                IsRegKeyOK = False
            End If
        End If
    End Function
    Public Function GetOwnerName() As String
        Dim UserName As String
        Dim bytestring() As Byte
        Dim Text As String
        Dim subKey As OpenNETCF.Win32.RegistryKey
        Dim myReg As OpenNETCF.Win32.Registry

        Try
            myReg = New OpenNETCF.Win32.Registry
            subKey = Registry.CurrentUser.OpenSubKey("\CONTROLPANEL\Owner", False)

            If subKey Is Nothing Then
                Text = ""
            Else
                ' The Owner value is binary and holds UTF-16 text.
                bytestring = CType(subKey.GetValue("Owner"), Byte())
                'get text with null terminator
                Dim myCharArray(0) As Char
                myCharArray(0) = Microsoft.VisualBasic.ControlChars.NullChar
                ' The first 72 bytes decode to 36 characters, and the trailing null padding is
                ' trimmed off.
                Text = System.Text.Encoding.Unicode.GetString(bytestring, 0, 72).TrimEnd(myCharArray)
            End If

            If Not subKey Is Nothing Then
                subKey.Close()
                subKey.Dispose()
            End If
            myReg = Nothing
        Catch ex As Exception

        End Try

        ' Any exception leaves Text unassigned, so Nothing is returned, and IsRegKeyOK then
        ' rejects it.
        Return Text
    End Function
    Public Function LoadLicense() As String
        Dim myReg As New OpenNETCF.Win32.Registry
        Dim myKey As OpenNETCF.Win32.RegistryKey
        myKey = Registry.LocalMachine.OpenSubKey(REGPATH, True)
        If Not myKey Is Nothing Then
            ' If the key exists but has no License value, the result is Nothing rather than "".
            LoadLicense = CType(myKey.GetValue("License"), String)
        Else
            LoadLicense = ""
        End If

        If Not myKey Is Nothing Then
            myKey.Close()
            myKey.Dispose()
            myKey = Nothing
        End If
        myReg = Nothing
    End Function
    Private Sub LoadSettings()
        Dim Counter As Integer
        Dim PortExist As Boolean
        Try
            Dim myReg As New OpenNETCF.Win32.Registry
            Dim myKey As OpenNETCF.Win32.RegistryKey
            myKey = Registry.LocalMachine.OpenSubKey(REGPATH)
            ' On first run the key is created, filled with defaults, and the defaults are read
            ' back into the fields.
            If myKey Is Nothing Then
                myKey = Registry.LocalMachine.CreateSubKey(REGPATH)
                If Not myKey Is Nothing Then
                    ' A default Port is written only when at least one port was discovered;
                    ' otherwise Port reads back as Nothing.
                    If myPPCSerialPort.GetUpperBound(0) >= 0 Then myKey.SetValue("Port", myPPCSerialPort(0).Port)
                    myKey.SetValue("BaudRate", "4800")
                    myKey.SetValue("DataBits", "8")
                    myKey.SetValue("Parity", "0")
                    myKey.SetValue("StopBits", "0")
                    myKey.SetValue("Format", "ASCII")
                    myKey.SetValue("Handshake", 0)

                    myKey.SetValue("LoggingInterval", 1000)
                    myKey.SetValue("LoggingCycle", 0)
                    myKey.SetValue("SendInterval", 1000)
                    myKey.SetValue("SendCycle", 0)
                    myKey.SetValue("SendCoding", 0)

                    myKey.SetValue("ReceiveFilterAddTextPrefix", "")
                    myKey.SetValue("ReceiveFilterAddTextSuffix", "")
                    ' Booleans are stored as the strings "True" or "False", and CType parses them
                    ' back on reading.
                    myKey.SetValue("ReceiveRemoveBrackets", "True")
                    myKey.SetValue("LoggingRawData", "True")
                    myKey.SetValue("LoggingTimestamp", "True")

                    myKey.SetValue("SendFilterAddTextSuffix", "")
                    myKey.SetValue("SendFilterAddTextPrefix", "")
                    myKey.SetValue("SendRemoveBrackets", "True")
                    myKey.SetValue("SendClearWindow", "True")
                    myKey.SetValue("SendInterval", 1000)
                    myKey.SetValue("SendCycle", 0)
                    myKey.SetValue("SendCoding", 0)

                    Port = CType(myKey.GetValue("Port"), String)
                    BaudRate = CType(myKey.GetValue("BaudRate"), String)
                    DataBits = CType(myKey.GetValue("DataBits"), String)
                    StopBits = CType(myKey.GetValue("StopBits"), String)
                    Parity = CType(myKey.GetValue("Parity"), String)
                    ReceiveFormat = CType(myKey.GetValue("Format"), String)
                    ' Handshake is stored as an integer and cast back to the Handshake enum.
                    ComHandshake = CType(CType(myKey.GetValue("Handshake"), Integer), Handshake)

                    LoggingInterval = CType(myKey.GetValue("LoggingInterval"), Integer)
                    LoggingCycle = CType(myKey.GetValue("LoggingCycle"), Integer)
                    SendInterval = CType(myKey.GetValue("SendInterval"), Integer)
                    SendCycle = CType(myKey.GetValue("SendCycle"), Integer)
                    SendCoding = CType(myKey.GetValue("SendCoding"), Integer)

                    SendFilterAddTextSuffix = CType(myKey.GetValue("SendFilterAddTextSuffix"), String)
                    SendFilterAddTextPrefix = CType(myKey.GetValue("SendFilterAddTextPrefix"), String)
                    SendRemoveBrackets = CType(myKey.GetValue("SendRemoveBrackets"), Boolean)
                    SendClearWindow = CType(myKey.GetValue("SendClearWindow"), Boolean)

                    ReceiveFilterAddTextPrefix = CType(myKey.GetValue("ReceiveFilterAddTextPrefix"), String)
                    ReceiveFilterAddTextSuffix = CType(myKey.GetValue("ReceiveFilterAddTextSuffix"), String)
                    ReceiveRemoveBrackets = CType(myKey.GetValue("ReceiveRemoveBrackets"), Boolean)
                    ' These two values are never written as defaults. If GetValue returns Nothing
                    ' for them, CType yields False.
                    ReceiveFilterNonPrintable = CType(myKey.GetValue("ReceiveFilterNonPrintable"), Boolean)
                    ReceiveConvertNonPrintable = CType(myKey.GetValue("ReceiveConvertNonPrintable"), Boolean)
                    LoggingRawData = CType(myKey.GetValue("LoggingRawData"), Boolean)
                    ' "LoggingTimeStamp" reads the value written as "LoggingTimestamp", because
                    ' registry value names ignore case.
                    LoggingTimestamp = CType(myKey.GetValue("LoggingTimeStamp"), Boolean)
                    SendCoding = CType(myKey.GetValue("SendCoding"), Integer)

                    myKey.Flush()

                    myKey.Close()
                    myKey.Dispose()
                End If
            Else
                ' When the key already exists, no defaults are written. Absent values come back as
                ' Nothing, 0 or False.
                Port = CType(myKey.GetValue("Port"), String)
                BaudRate = CType(myKey.GetValue("BaudRate"), String)
                DataBits = CType(myKey.GetValue("DataBits"), String)
                StopBits = CType(myKey.GetValue("StopBits"), String)
                Parity = CType(myKey.GetValue("Parity"), String)
                ReceiveFormat = CType(myKey.GetValue("Format"), String)
                ComHandshake = CType(CType(myKey.GetValue("Handshake"), Integer), Handshake)

                LoggingInterval = CType(myKey.GetValue("LoggingInterval"), Integer)
                LoggingCycle = CType(myKey.GetValue("LoggingCycle"), Integer)
                SendInterval = CType(myKey.GetValue("SendInterval"), Integer)
                SendCycle = CType(myKey.GetValue("SendCycle"), Integer)
                SendCoding = CType(myKey.GetValue("SendCoding"), Integer)

                SendFilterAddTextSuffix = CType(myKey.GetValue("SendFilterAddTextSuffix"), String)
                SendFilterAddTextPrefix = CType(myKey.GetValue("SendFilterAddTextPrefix"), String)
                SendRemoveBrackets = CType(myKey.GetValue("SendRemoveBrackets"), Boolean)
                SendClearWindow = CType(myKey.GetValue("SendClearWindow"), Boolean)

                ReceiveFilterAddTextPrefix = CType(myKey.GetValue("ReceiveFilterAddTextPrefix"), String)
                ReceiveFilterAddTextSuffix = CType(myKey.GetValue("ReceiveFilterAddTextSuffix"), String)
                ReceiveRemoveBrackets = CType(myKey.GetValue("ReceiveRemoveBrackets"), Boolean)
                ReceiveFilterNonPrintable = CType(myKey.GetValue("ReceiveFilterNonPrintable"), Boolean)
                ReceiveConvertNonPrintable = CType(myKey.GetValue("ReceiveConvertNonPrintable"), Boolean)
                LoggingRawData = CType(myKey.GetValue("LoggingRawData"), Boolean)
                LoggingTimestamp = CType(myKey.GetValue("LoggingTimeStamp"), Boolean)
                SendCoding = CType(myKey.GetValue("SendCoding"), Integer)

            End If
            myKey = Nothing
            myReg = Nothing
        Catch ex As Exception
            ' An exception only shows its message. Loading then goes on to the menus with the
            ' fields filled as far as reading got.
            Call MsgBox(ex.Message)
        End Try

        'update menu
        frmMain.mnuASCII.Checked = False
        frmMain.mnuHex.Checked = False
        frmMain.mnuOctal.Checked = False
        frmMain.mnuBinary.Checked = False
        ' "DECIMAL" leaves all four items unchecked, since this code sets no decimal item.
        Select Case ReceiveFormat
            Case "ASCII"
                frmMain.mnuASCII.Checked = True
            Case "HEX"
                frmMain.mnuHex.Checked = True
            Case "DECIMAL"
            Case "OCTAL"
                frmMain.mnuOctal.Checked = True
            Case "BINARY"
                frmMain.mnuBinary.Checked = True
            Case Else
                frmMain.mnuASCII.Checked = True
        End Select

        ' The saved Port is checked case-insensitively against the discovered ports. If it is not
        ' found, the first discovered port replaces it.
        For Counter = 0 To myPPCSerialPort.GetUpperBound(0)
            If StrComp(myPPCSerialPort(Counter).Port.ToString, Port.ToString, CompareMethod.Text) = 0 Then
                PortExist = True
                Exit For
            End If
        Next

        If myPPCSerialPort.GetUpperBound(0) >= 0 Then
            If PortExist = False Then Port = myPPCSerialPort(0).Port
        End If


    End Sub
    Public Function RetrieveAllPorts() As String()

        Dim comName As String
        Dim comPrefix As String
        Dim comOrder As Integer
        Dim OurKey As Registry
        Dim ActiveKeyName As String
        Dim MyPortKeyName As String
        Dim subKeyName As String

        Dim counter As Integer
        Dim totalPorts As Integer
        Dim PortFriendlyName() As String
        Dim Keys() As String

        Dim NewReg As New Registry
        Dim NewRootKey As OpenNETCF.Win32.RegistryKey

        ' ReDim to -1 makes an empty array, so GetUpperBound returns -1 and the loops over it do
        ' nothing when no port is found.
        ReDim myPPCSerialPort(-1)
        ' Each subkey of Drivers\Active names a loaded driver: its Name value is the device name,
        ' and its Key value is the path of the driver's own registry key.
        NewRootKey = Registry.LocalMachine.OpenSubKey("Drivers\Active")
        Keys = NewRootKey.GetSubKeyNames()
        NewRootKey.Close()
        NewRootKey.Dispose()

        For counter = 0 To Keys.GetUpperBound(0)
            NewRootKey = Registry.LocalMachine.OpenSubKey("Drivers\Active\" & Keys(counter))
            If Not NewRootKey Is Nothing Then
                ' TrimALL with NonPrints deletes spaces and drops the last character, so a value
                ' such as "COM1:" becomes "COM1".
                ActiveKeyName = TrimALL(Convert.ToString(NewRootKey.GetValue("Name")), True)
                MyPortKeyName = CType(NewRootKey.GetValue("Key"), String)
                NewRootKey.Close()
                NewRootKey.Dispose()
            End If
            NewRootKey = Registry.LocalMachine.OpenSubKey(MyPortKeyName)
            If Not NewRootKey Is Nothing Then
                ' The driver key gives the device prefix, a display name and the order.
                comPrefix = CType(NewRootKey.GetValue("Prefix"), String)
                comName = CType(NewRootKey.GetValue("FriendlyName"), String)
                comOrder = CType(NewRootKey.GetValue("Order"), Integer)
                NewRootKey.Close()
                NewRootKey.Dispose()
            End If
            ' When the driver key lacks a Prefix or a FriendlyName, the unimodem subkey of the
            ' driver key is tried instead.
            If comPrefix = "" Then
                NewRootKey = Registry.LocalMachine.OpenSubKey(MyPortKeyName & "\unimodem", False)
                If Not NewRootKey Is Nothing Then
                    comPrefix = CType(NewRootKey.GetValue("Prefix"), String)
                    comName = CType(NewRootKey.GetValue("FriendlyName"), String)
                    comOrder = CType(NewRootKey.GetValue("Order"), Integer)
                End If
            End If
            If comName = "" Then
                NewRootKey = Registry.LocalMachine.OpenSubKey(MyPortKeyName & "\unimodem", False)
                If Not NewRootKey Is Nothing Then
                    comPrefix = CType(NewRootKey.GetValue("Prefix"), String)
                    comName = CType(NewRootKey.GetValue("FriendlyName"), String)
                    comOrder = CType(NewRootKey.GetValue("Order"), Integer)
                End If
            End If
            ' Only entries with both a prefix and a name whose prefix begins with "COM" are kept.
            ' The array grows by one per kept port, so discovery order is preserved.
            If comPrefix <> "" And comName <> "" Then
                If comPrefix.Substring(0, 3) = "COM" Then
                    totalPorts = totalPorts + 1
                    comName = Replace(comName, "Bluetooth", "BT")

                    ReDim Preserve myPPCSerialPort(totalPorts - 1)

                    ' Port receives the cleaned device name, which is the value matched against
                    ' the saved Port setting.
                    myPPCSerialPort(totalPorts - 1).SerialPortInfo(comName, ActiveKeyName)
                End If
            End If
            If Not NewRootKey Is Nothing Then
                NewRootKey.Close()
                NewRootKey.Dispose()
            End If

        Next
        NewRootKey = Nothing
        NewReg = Nothing
        Return PortFriendlyName
    End Function
    ''' <summary>
    ''' Returns the Name of the entry whose Port equals PortName, compared case-sensitively. With no
    ''' match it returns Nothing.
    ''' </summary>
    Public Function PortKeyName(ByVal PortName As String) As String
        Dim Counter As Integer

        For Counter = 0 To myPPCSerialPort.GetUpperBound(0)
            If PortName = myPPCSerialPort(Counter).Port Then
                PortKeyName = myPPCSerialPort(Counter).Name
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' This is the reverse lookup: it maps a Name back to its Port, and returns Nothing when
    ''' nothing matches.
    ''' </summary>
    Public Function PortName(ByVal PortKeyName As String) As String
        Dim Counter As Integer

        For Counter = 0 To myPPCSerialPort.GetUpperBound(0)
            If PortKeyName = myPPCSerialPort(Counter).Name Then
                PortName = myPPCSerialPort(Counter).Port
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Persists only the serial port settings, creating the key when it is missing. Flush commits
    ''' the change before the key is closed.
    ''' </summary>
    Public Sub SaveSettings()

        Dim myReg As New OpenNETCF.Win32.Registry
        Dim myKey As OpenNETCF.Win32.RegistryKey
        myKey = Registry.LocalMachine.OpenSubKey(REGPATH, True)
        If myKey Is Nothing Then
            myKey = Registry.LocalMachine.CreateSubKey(REGPATH)
            If Not myKey Is Nothing Then
                myKey.SetValue("Port", Port)
                myKey.SetValue("BaudRate", BaudRate)
                myKey.SetValue("DataBits", DataBits)
                myKey.SetValue("Parity", Parity)
                myKey.SetValue("StopBits", StopBits)
                myKey.SetValue("Handshake", ComHandshake)
                myKey.Flush()

                myKey.Close()
                myKey.Dispose()
            End If
        Else
            myKey.SetValue("Port", Port)
            myKey.SetValue("BaudRate", BaudRate)
            myKey.SetValue("DataBits", DataBits)
            myKey.SetValue("Parity", Parity)
            myKey.SetValue("StopBits", StopBits)
            myKey.SetValue("Handshake", CInt(ComHandshake))
            myKey.Flush()

            myKey.Close()
            myKey.Dispose()
        End If
        myKey = Nothing
        myReg = Nothing
    End Sub
    ''' <summary>
    ''' Writes one named value under the settings key, creating the key when needed, and flushes it
    ''' right away.
    ''' </summary>
    Public Sub SaveSettings(ByVal Value As String, ByVal Data As Object)

        Dim myReg As New OpenNETCF.Win32.Registry
        Dim myKey As OpenNETCF.Win32.RegistryKey
        myKey = Registry.LocalMachine.OpenSubKey(REGPATH, True)
        If myKey Is Nothing Then
            myKey = Registry.LocalMachine.CreateSubKey(REGPATH)
            If Not myKey Is Nothing Then
                myKey.SetValue(Value, Data)

                myKey.Flush()
                myKey.Close()
                myKey.Dispose()
            End If
        Else
            myKey.SetValue(Value, Data)

            myKey.Flush()
            myKey.Close()
            myKey.Dispose()
        End If

        myKey = Nothing
        myReg = Nothing

    End Sub
    Public Function AppLocation() As String
        ' The assembly's CodeBase URI is turned into a local path, and its folder becomes the base
        ' for the log and history files.
        AppLocation = System.IO.Path.GetDirectoryName(New Uri(System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase).LocalPath)
    End Function
    ''' <summary>
    ''' Returns True only when the evaluation has expired. Licensed copies return False at once.
    ''' </summary>
    Public Function PopupDemoMessage(Optional ByVal FirstTime As Boolean = False) As Boolean
        Dim DaysRemaining As Long
        If IsDemo = False Then Exit Function
        DaysRemaining = TotalDays - RunningDays
        If IsDemoExpired = True Then
            Call MsgBox("Evaluation copy of BytesCommander already expired." & vbNewLine & "Please email support@vendor.example for instruction on purchasing licensed copy.", MsgBoxStyle.Information)
            PopupDemoMessage = True
        ElseIf FirstTime = True Then
            ' On the first call the days left are always shown. With TotalDays 5 and RunningDays
            ' 1, it shows 4.
            If IsDemo Then Call MsgBox(DemoMessage & vbNewLine & vbNewLine & "Expired in " & DaysRemaining & " day(s).", MsgBoxStyle.Exclamation)
        Else
            ' Later calls warn only when fewer than 4 days remain. RunningDays 2 gives 3 days
            ' left, so the message is shown.
            If IsDemo = True And DaysRemaining < 4 Then Call MsgBox(DemoMessage & vbNewLine & vbNewLine & "Expired in " & DaysRemaining & " day(s).", MsgBoxStyle.Exclamation)
        End If

    End Function
    Public Function TrimALL(ByVal TextIN As String, Optional ByVal NonPrints As Boolean = False) As String
        Dim Counter As Long
        ' Empty input leaves the function unassigned, so Nothing is returned.
        If TextIN = "" Then Exit Function



        TrimALL = Trim(TextIN)

        If NonPrints = True Then
            'Do Space * Tab
            Do While InStr(TrimALL, vbNewLine)
                TrimALL = Replace(TrimALL, vbNewLine, " ")
            Loop

            Do While InStr(TrimALL, vbTab)
                TrimALL = Replace(TrimALL, vbTab, " ")
            Loop

            ' Codes 0 to 34 are deleted, which takes in the space, "!" and the double quote. The
            ' spaces just put in for newlines and tabs are therefore removed as well.
            For Counter = 0 To 34
                Do While InStr(TrimALL, Chr(Counter))
                    TrimALL = Replace(TrimALL, Chr(Counter), "")
                Loop
            Next
            ' The last remaining character is always dropped, whatever it is; "COM1:" becomes
            ' "COM1".
            If Len(TrimALL) > 0 Then TrimALL = Mid(TrimALL, 1, Len(TrimALL) - 1)
            'Start Convert Control Char
            For Counter = 127 To 255
                Do While InStr(TrimALL, Chr(Counter))
                    TrimALL = Replace(TrimALL, Chr(Counter), " ")
                Loop
            Next
        End If
    End Function
    Public Sub WriteCommandHistory(ByVal Cmd As String)

        Dim strFileName As String
        Dim objWriter As StreamWriter

        strFileName = AppLocation() & HistoryPath
        ' File.AppendText creates History.txt when it is missing. Each call opens, writes one line
        ' and closes the file.
        objWriter = File.AppendText(strFileName)
        objWriter.WriteLine(Cmd)
        objWriter.Flush()
        objWriter.Close()

    End Sub
    ''' <summary>
    ''' ASCII encoding turns characters outside ASCII into "?" (63). Bytes below 16 always get
    ''' brackets and a leading zero. With RemoveBracket True, "A" plus a carriage return gives
    ''' "41[0D]"; with False it gives "[41][0D]".
    ''' </summary>
    Public Function EncodeHexString(ByVal sText As String, ByVal RemoveBracket As Boolean) As String
        Dim sLen As Integer
        Dim pos As Integer
        sLen = sText.Length
        If 0 = sLen Then Return ""
        pos = 0
        Dim sb As New System.Text.StringBuilder(sLen * 2)
        Dim ba As Byte() = System.Text.Encoding.ASCII.GetBytes(sText)

        For pos = 0 To ba.Length - 1
            ' The byte is kept as its decimal string, and Hex and CType turn it back into a
            ' number.
            Dim val As String = ba(pos)
            If RemoveBracket = True Then
                If CType(val, Double) < 16 Then
                    sb.Append("[0" & Hex(val) & "]")
                Else
                    sb.Append(Hex(val))
                End If
            Else
                If CType(val, Double) < 16 Then
                    sb.Append("[0" & Hex(val) & "]")
                Else
                    sb.Append("[" & Hex(val) & "]")
                End If

            End If
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Each byte is written as its decimal value: "AB" gives "6566" without brackets or "[65][66]"
    ''' with them. Without brackets the values have no separator.
    ''' </summary>
    Public Function EncodeDecString(ByVal sText As String, ByVal RemoveBracket As Boolean) As String
        Dim sLen As Integer
        Dim pos As Integer
        sLen = sText.Length
        If 0 = sLen Then Return ""
        pos = 0
        Dim sb As New System.Text.StringBuilder(sLen * 2)
        Dim Octal() As Byte = System.Text.Encoding.ASCII.GetBytes(sText)
        For pos = 0 To Octal.Length - 1
            Dim val As String = Octal(pos)
            If RemoveBracket = True Then
                sb.Append(val)
            Else
                sb.Append("[" & val & "]")
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Each byte is written in octal: "A" gives "101" or "[101]".
    ''' </summary>
    Public Function EncodeOctString(ByVal sText As String, ByVal RemoveBracket As Boolean) As String
        Dim sLen As Integer
        Dim pos As Integer
        sLen = sText.Length
        If 0 = sLen Then Return ""
        pos = 0
        Dim sb As New System.Text.StringBuilder(sLen * 2)
        Dim Octal() As Byte = System.Text.Encoding.ASCII.GetBytes(sText)
        For pos = 0 To Octal.Length - 1
            Dim val As String = Octal(pos)
            If RemoveBracket = True Then
                sb.Append(Oct(val))
            Else
                sb.Append("[" & Oct(val) & "]")
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Each byte becomes eight binary digits through ToBin: "A" gives "01000001" or "[01000001]".
    ''' </summary>
    Public Function EncodeBinString(ByVal sText As String, ByVal RemoveBracket As Boolean) As String
        Dim sLen As Integer
        Dim pos As Integer
        sLen = sText.Length
        If 0 = sLen Then Return ""
        pos = 0
        Dim sb As New System.Text.StringBuilder(sLen * 2)
        Dim Octal() As Byte = System.Text.Encoding.ASCII.GetBytes(sText)
        For pos = 0 To Octal.Length - 1
            Dim val As String = Octal(pos)
            If RemoveBracket = True Then
                sb.Append(ToBin(val))
            Else
                sb.Append("[" & ToBin(val) & "]")
            End If
        Next
        Return sb.ToString()
    End Function

    Public Function ToBin(ByVal value As String) As String
        Dim myInt As Integer
        Try
            ' The binary digits are parsed as a decimal integer and then zero-padded to eight
            ' places: 10 becomes "1010", then 1010, then "00001010". On a failed conversion the
            ' function returns "".
            myInt = CInt(Convert.ToString(Convert.ToInt32(value), 2))
            Return myInt.ToString("00000000")
        Catch e As Exception
            Return ""
        End Try
    End Function

    '###############################################################################################################################
    '' Add Any Function Code Above This Line
    '###############################################################################################################################
End Module
