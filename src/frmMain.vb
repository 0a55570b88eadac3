' Drives a serial-port terminal window. Opening the port applies the shared settings and starts an
' elapsed-time timer. Incoming bytes are read in the DataReceived handler, rendered as ASCII, hex,
' binary, octal or decimal text with the configured prefix and suffix, and handed to the UI thread
' through Invoke in a shared string field. Outgoing text is wrapped in its prefix and suffix,
' bracketed hex escapes such as "[0D]" become characters, and the bytes go to the port on demand
' or from an auto-send timer, while a logging timer appends the latest received string to a file.
' After the screen is powered off from the menu, most clicks only turn it back on, and each
' settings dialog is a shared form held in modMain, after which the summary labels are rebuilt.
Imports System.Text
Imports OpenNETCF.IO.Serial
Imports PocketTerminal.modMain
Imports PocketTerminal.frmMain

Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Declared WithEvents so SerialPort_DataReceived is bound to it. StartReading creates a new
    ''' instance on each open, and StopReading closes and disposes it.
    ''' </summary>
    Public WithEvents SerialPort As OpenNETCF.IO.Serial.Port

    Dim FirstTime As Boolean = True
    ''' <summary>
    ''' True only while chkLog is checked and the log file is open. It gates both the log timer and
    ''' its restart in StartReading.
    ''' </summary>
    Dim isRecord As Boolean
    ''' <summary>
    ''' ReceiveCount counts lines written to the log and is compared with LoggingCycle. SendCount
    ''' counts completed sends and is compared with SendCycle. The reset menu clears both, and
    ''' unchecking logging also clears ReceiveCount.
    ''' </summary>
    Dim ReceiveCount, SendCount As Integer
    ''' <summary>
    ''' Counts passes of the read loop in SerialPort_DataReceived, so it counts reads rather than
    ''' bytes. It is shown in lblDetails and reset on each port open.
    ''' </summary>
    Dim TotalInput As Long
    ''' <summary>
    ''' Counts tmrCheck ticks, one per minute at the 60000 ms interval set in frmMain_Load.
    ''' </summary>
    Dim Lapse As Long
    Dim nSec, nHour, nMin As Integer
    ''' <summary>
    ''' Holds the latest formatted received chunk. SerialPort_DataReceived writes it, SetString
    ''' appends it on the UI thread, and tmrReceive logs whatever value it holds when the timer
    ''' ticks.
    ''' </summary>
    Dim tmpDataInString As String
    ''' <summary>
    ''' Open only between checking and unchecking chkLog, or until the form closes.
    ''' </summary>
    Dim iFileReceive As System.IO.StreamWriter

    ''' <summary>
    ''' Opens a fresh port from the shared settings and switches the UI into the open state. Parity
    ''' and StopBits arrive as the numeric codes that LoadCOMMSettings turns into letters and
    ''' numbers.
    ''' </summary>
    Private Sub StartReading()
        SerialPort = New OpenNETCF.IO.Serial.Port(Port)
        SerialPort.Settings.BaudRate = CLng(BaudRate)
        SerialPort.Settings.StopBits = CLng(StopBits)
        SerialPort.Settings.Parity = CLng(Parity)
        SerialPort.RTSEnable = True
        SerialPort.DTREnable = True

        Try
            ' A False return from Open is turned into an exception, so the Catch restores the
            ' open/close port icons that picOpenPort_Click swapped before calling here.
            If Not SerialPort.Open() Then Throw New System.IO.IOException("Port busy")
            tmrElapsed.Enabled = True
            ' The elapsed clock and the read counter restart on every open, but the send and log
            ' counts carry over.
            TotalInput = 0
            nSec = 0 : nHour = 0 : nMin = 0
            picOpen.Visible = True
            picClose.Visible = False
            ' Restarts logging if it was left checked, unless the cycle limit is already met.
            ' LoggingCycle 0 means no limit. For example, with LoggingCycle 5 and ReceiveCount 5,
            ' the timer stays off.
            If isRecord And ((ReceiveCount < LoggingCycle) Or (LoggingCycle = 0)) Then
                tmrReceive.Interval = LoggingInterval
                tmrReceive.Enabled = True
            End If
            btnSend.Enabled = True
            ' Port settings cannot be reopened while the port is open.
            mnuComPort.Enabled = False
        Catch ex As Exception
            picOpenPort.Visible = True
            picClosePort.Visible = False
            MsgBox("Error opening port", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Turns off all three timers before closing, so no send or log tick runs against the closed
    ''' port. StartReading must then build a new port object.
    ''' </summary>
    Private Sub StopReading()
        tmrElapsed.Enabled = False
        tmrReceive.Enabled = False
        tmrSend.Enabled = False
        SerialPort.Close()
        SerialPort.Dispose()
        mnuComPort.Enabled = True
        btnSend.Enabled = False
        picOpen.Visible = False
        picClose.Visible = True
    End Sub

    ''' <summary>
    ''' tmrElapsed ticks every 1000 ms, so nSec counts seconds. The carries follow: 60 seconds make 1
    ''' minute, and 60 minutes make 1 hour.
    ''' </summary>
    Private Sub tmrElapsed_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrElapsed.Tick
        nSec += 1
        If nSec = 60 Then
            nSec = 0
            nMin += 1
        End If
        ' Checked after the minute carry of the same tick, so 0:59:59 rolls in one tick to nSec 0,
        ' nMin 0, nHour 1.
        If nMin = 60 Then
            nMin = 0
            nHour += 1
        End If
        ' ShowDetails redraws the elapsed-time label and trims the receive box on each tick.
        Me.Invoke(New EventHandler(AddressOf ShowDetails))
    End Sub
    ''' <summary>
    ''' Writes one line per call and increments ReceiveCount, which is what LoggingCycle limits.
    ''' With LoggingTimestamp on, the line is the current time, a tab, then Message without the
    ''' prefix. Otherwise it is the prefix followed by Message.
    ''' </summary>
    Private Sub LogReceivingData(ByVal Message As String)
        Dim Prefix As String = ReceiveFilterAddTextPrefix
        If ReceiveRemoveBrackets Then
            ' The brackets are stripped from a copy, for the logged line only.
            Prefix = Replace(Prefix, "[", "")
            Prefix = Replace(Prefix, "]", "")
        End If
        Dim strMsg As String = Message
        If Prefix <> "" Then
            strMsg = Prefix & Message
        End If
        If LoggingTimestamp Then
            ' Now is converted with the current culture's default date and time format.
            strMsg = Now & vbTab & Message
        End If
        ReceiveCount += 1
        ' Only chkLog_Click opens iFileReceive, and tmrReceive calls here only while isRecord is
        ' set. The writer buffers until it is flushed or closed.
        iFileReceive.WriteLine(strMsg)

    End Sub
    ''' <summary>
    ''' Formats each byte as uppercase hex, padded to the digit count named by Format. For example,
    ''' byte 10 gives "0A" for "2" and "0000000A" for "8". Any other Format value appends nothing,
    ''' so the result is "".
    ''' </summary>
    Private Function ByteArrayToString(ByVal arrInput() As Byte, ByVal Format As String) As String
        Dim sb As New System.Text.StringBuilder(arrInput.Length)
        For i As Integer = 0 To arrInput.Length - 1
            Select Case Format
                Case "2" : sb.Append(arrInput(i).ToString("X2"))
                Case "10" : sb.Append(arrInput(i).ToString("X10"))
                Case "8" : sb.Append(arrInput(i).ToString("X8"))
                Case "16" : sb.Append(arrInput(i).ToString("X16"))
            End Select
        Next
        Return sb.ToString()
    End Function

    Dim FSize As Integer
    ''' <summary>
    ''' Sets the port icons to their closed state, starts the one-minute check timer, and fills the
    ''' settings labels.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopupDemoMessage(True)
        If IsDemo Then
        End If
        btnSend.Enabled = False
        tmrCheck.Interval = 60000  '1 minute
        tmrCheck.Enabled = True

        picOpenPort.Visible = True
        picClosePort.Visible = False
        picOpen.Visible = False
        picClose.Visible = True
        ' Stores the font size as a whole number, and both font buttons step from it.
        FSize = CInt(txtDataIn.Font.Size)
        LoadCOMMSettings()
    End Sub

    ''' <summary>
    ''' Builds the port summary as port/baud,databits-parity-stop. For example, BaudRate 9600,
    ''' DataBits 8, Parity 2 and StopBits 0 give "/9600,8-E-1" after the port name. A code outside
    ''' the cases leaves its letter empty, because Nothing concatenates as "".
    ''' </summary>
    Private Sub LoadCOMMSettings()
        Dim sParity As String
        Dim sStop As String
        Select Case Parity
            Case 0 : sParity = "N"
            Case 1 : sParity = "O"
            Case 2 : sParity = "E"
            Case 3 : sParity = "M"
            Case 4 : sParity = "S"
        End Select

        Select Case StopBits
            Case 0 : sStop = "1"
            Case 1 : sStop = "1.5"
            Case 2 : sStop = "2"
        End Select
        lblComDetails.Text = Port & "/" & BaudRate & "," & DataBits & "-" & sParity & "-" & sStop

        ' The checkbox captions show the current timer intervals and cycle limits.
        chkLog.Text = "Log Data : Int.=" & LoggingInterval & ",Cyc=" & LoggingCycle
        chkAutoSend.Text = "AutoSend : Int.=" & SendInterval & ",Cyc=" & SendCycle

    End Sub
    ''' <summary>
    ''' Asks for confirmation and clears the receive box only on Yes.
    ''' </summary>
    Private Sub ClearReceivedWindow()
        Dim iReturn As MsgBoxResult
        iReturn = MsgBox("Clear received data window?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If iReturn = MsgBoxResult.Yes Then
            txtDataIn.Text = ""
        End If
    End Sub
    Private Sub ClearSentWindow()
        Dim iReturn As MsgBoxResult
        iReturn = MsgBox("Clear command sent window?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If iReturn = MsgBoxResult.Yes Then
            txtSend.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Creates the shared config form on first use and reuses it afterwards.
    ''' </summary>
    Private Sub ShowPortSettings()
        If modMain.frmConfig Is Nothing Then modMain.frmConfig = New frmConfig
        modMain.frmConfig.ShowDialog()
    End Sub

    Private Sub MnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        modMain.frmAbout.ShowDialog()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Close()
    End Sub

    Private Sub mnuRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegistration.Click
        modMain.frmLicense.ShowDialog()
    End Sub


    ''' <summary>
    ''' Only has an effect in the evaluation build. Otherwise the first tick turns the timer off.
    ''' After 720 one-minute ticks (12 hours) it stops the timer, warns the user, and closes the
    ''' form.
    ''' </summary>
    Private Sub tmrCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheck.Tick
        If Not IsDemo Then tmrCheck.Enabled = False
        Lapse += 1
        If Lapse > 720 Then   '12 hours
            tmrCheck.Enabled = False
            MsgBox("Evaluation copy only allows program to run 12 hours continuously." & vbCrLf & "Click OK to close program.", MsgBoxStyle.Critical)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause. The mnuASCII item is wired to mnuASCII_Click_1, which runs the same
    ''' steps.
    ''' </summary>
    Private Sub mnuASCII_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReceiveFormat = "ASCII"
        SaveSettings("Format", ReceiveFormat)
        mnuHex.Checked = False
        mnuASCII.Checked = True
        mnuOctal.Checked = False
        mnuBinary.Checked = False
    End Sub
    ''' <summary>
    ''' ReceiveFormat is read again for every received chunk, so the change applies to the next
    ''' data. SaveSettings stores it under the "Format" key.
    ''' </summary>
    Private Sub mnuHex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHex.Click
        ReceiveFormat = "HEX"
        SaveSettings("Format", ReceiveFormat)
        mnuHex.Checked = True
        mnuASCII.Checked = False
        mnuOctal.Checked = False
        mnuBinary.Checked = False
    End Sub
    Private Sub mnuDecimal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveSettings("Format", "DECIMAL")
        mnuHex.Checked = False
        mnuASCII.Checked = False
        mnuOctal.Checked = False
        mnuBinary.Checked = False
    End Sub
    Private Sub mnuBinary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBinary.Click
        ReceiveFormat = "BINARY"
        SaveSettings("Format", ReceiveFormat)
        mnuHex.Checked = False
        mnuASCII.Checked = False
        mnuOctal.Checked = False
        mnuBinary.Checked = True
    End Sub
    Private Sub mnuOctal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOctal.Click
        ReceiveFormat = "OCTAL"
        SaveSettings("Format", ReceiveFormat)
        mnuHex.Checked = False
        mnuASCII.Checked = False
        mnuOctal.Checked = True
        mnuBinary.Checked = False
    End Sub
    Private Sub mnuConfigPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If modMain.frmConfig Is Nothing Then modMain.frmConfig = New frmConfig
        modMain.frmConfig.ShowDialog()
        LoadCOMMSettings()
    End Sub
    Private Sub mnuReceiving_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReceiving.Click
        ' Each of these dialogs is created once in modMain and reused. The labels are rebuilt
        ' afterwards because the dialog may have changed the shared settings.
        If modMain.frmReceiving Is Nothing Then modMain.frmReceiving = New frmReceiving
        modMain.frmReceiving.ShowDialog()
        LoadCOMMSettings()
    End Sub
    Private Sub mnuSending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSending.Click
        If modMain.frmSending Is Nothing Then modMain.frmSending = New frmSending
        modMain.frmSending.ShowDialog()
        LoadCOMMSettings()
    End Sub


    ''' <summary>
    ''' SendCycle 0 sends on every tick. Otherwise sending stops once SendCount reaches SendCycle,
    ''' while the timer keeps ticking. For example, SendCycle 3 sends on the ticks where SendCount
    ''' is 0, 1 and 2.
    ''' </summary>
    Private Sub tmrSend_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSend.Tick
        If SendCycle = 0 Then
            SendData()
        Else
            If SendCount < SendCycle Then SendData()
        End If
    End Sub
    Private Sub tmrReceive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReceive.Tick
        ' Checked again on every tick because the timer keeps running after the cycle limit is
        ' reached.
        If isRecord And ((ReceiveCount < LoggingCycle) Or (LoggingCycle = 0)) Then
            LogReceivingData(tmpDataInString)
        End If
    End Sub

    Private Sub chkAutoSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoSend.Click
        ' While the screen is off, a click only wakes it.
        If ScreenOff Then
            VideoOn()
            Exit Sub
        End If
        ' picClose is visible while the port is closed, so auto-send is not started then.
        ' StartReading never starts tmrSend, so auto-send begins only from a click here while the
        ' port is open.
        If picClose.Visible Then Exit Sub
        If chkAutoSend.Checked Then
            tmrSend.Interval = SendInterval
            tmrSend.Enabled = True
        Else
            tmrSend.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Reads the text as pairs of hex digits and makes one character per pair, so "410D" becomes
    ''' "A" followed by a carriage return. A pair that is not hex, or an odd length (Substring runs
    ''' past the end), makes the whole result "".
    ''' </summary>
    Private Function DecodeHexString(ByVal sText As String) As String
        Dim intLen As Integer = sText.Length
        Dim i As Integer

        If intLen = 0 Then
            Return ""
        End If

        Dim sb As New System.Text.StringBuilder(intLen \ 2)
        Try
            For i = 0 To sText.Length - 1 Step 2
                sb.Append(System.Convert.ToChar(System.Byte.Parse(sText.Substring(i, 2), System.Globalization.NumberStyles.HexNumber)))
            Next
        Catch ex As Exception
            Return ""
        End Try
        Return sb.ToString

    End Function
    ''' <summary>
    ''' Repeats passes over the message. Each pass finds the first bracket that starts a decodable
    ''' "[hh]" or "[h]" escape, replaces every copy of that escape, and starts over. Passes stop
    ''' once one makes no change. For example, "AT[0D][A]" becomes "AT" followed by CR and LF.
    ''' Decoded text is scanned again, so "[5B]41]" turns into "[41]" and then "A".
    ''' </summary>
    Private Function CheckHex(ByVal FullMsg As String) As String
        Dim myFlag As Boolean = False
        Dim decString As String
        Dim i As Integer

        CheckHex = FullMsg
        Dim myLoop As Boolean

        If FullMsg.Length = 0 Then Exit Function
        While Not myLoop
            myFlag = False
            For i = 0 To FullMsg.Length - 1
                If FullMsg.Chars(i) = "[" Then
                    ' The two-digit form is tried first. If it does not match or decode, the
                    ' one-digit form is tried, with a leading "0" added. Mid is 1-based, so
                    ' Mid(FullMsg, i + 2, n) starts just after the bracket at 0-based index i.
                    If i + 3 <= FullMsg.Length - 1 Then
                        If FullMsg.Chars(i + 3) = "]" Then
                            decString = DecodeHexString(Mid(FullMsg, i + 2, 2))
                            If decString <> "" Then
                                ' Replace swaps every occurrence of the escape at once, so a
                                ' repeated escape costs only one pass.
                                FullMsg = Replace(FullMsg, "[" & Mid(FullMsg, i + 2, 2) & "]", decString)
                                myFlag = True
                                Exit For
                            End If
                        End If
                    End If
                    If i + 2 <= FullMsg.Length - 1 Then
                        If FullMsg.Chars(i + 2) = "]" Then
                            decString = DecodeHexString("0" & Mid(FullMsg, i + 2, 1))
                            If decString <> "" Then
                                FullMsg = Replace(FullMsg, "[" & Mid(FullMsg, i + 2, 1) & "]", decString)
                                myFlag = True
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next i
            If Not myFlag Then
                myLoop = True
            End If
        End While

        CheckHex = FullMsg
    End Function
    ''' <summary>
    ''' Sends the send box text between the configured prefix and suffix, after escape decoding. An
    ''' empty combination sends nothing. If the port object exists but is closed, one reopen is
    ''' tried, and the data goes out only if that succeeds.
    ''' </summary>
    Private Sub SendData()
        Dim strData As String
        strData = SendFilterAddTextPrefix & txtSend.Text & SendFilterAddTextSuffix
        If strData = "" Then Exit Sub

        strData = CheckHex(strData)

        If SerialPort Is Nothing Then
            MsgBox("Port not open.", MsgBoxStyle.Critical)
        Else
            If Not SerialPort.IsOpen Then
                If SerialPort.Open() Then
                    SerialPort.Output = String2Byte(strData, SendCoding)
                    ' Waits for the output buffer to drain while pumping UI messages, so SendCount
                    ' is incremented only after the bytes have left the buffer.
                    While SerialPort.OutBufferCount > 0
                        Application.DoEvents()
                    End While
                    SendCount += 1
                    ' SendClearWindow empties the receive box, not the send box.
                    If SendClearWindow Then
                        txtDataIn.Text = ""
                    End If
                End If
            Else
                SerialPort.Output = String2Byte(strData, SendCoding)
                While SerialPort.OutBufferCount > 0
                    Application.DoEvents()
                End While
                SendCount += 1
                If SendClearWindow Then
                    txtDataIn.Text = ""
                End If
            End If
            ' Runs for every send attempt on an existing port object, and records the text after
            ' escape decoding.
            WriteCommandHistory(strData)

        End If
    End Sub

    ''' <summary>
    ''' Follows the same path for a caller-supplied string, without the prefix and suffix, the empty
    ''' check or the history entry.
    ''' </summary>
    Private Sub SendData(ByVal Data As String)
        Dim strData As String
        strData = Data
        strData = CheckHex(strData)
        If SerialPort Is Nothing Then
            MsgBox("Port not open.", MsgBoxStyle.Critical)
        Else

            If Not SerialPort.IsOpen Then
                If SerialPort.Open() Then
                    SerialPort.Output = String2Byte(strData, SendCoding)
                    While SerialPort.OutBufferCount > 0
                        Application.DoEvents()
                    End While
                    SendCount += 1
                    If SendClearWindow Then
                        txtDataIn.Text = ""
                    End If
                End If
            Else
                SerialPort.Output = String2Byte(strData, SendCoding)
                While SerialPort.OutBufferCount > 0
                    Application.DoEvents()
                End While
                SendCount += 1
                If SendClearWindow Then
                    txtDataIn.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' CodingType 0 encodes as ASCII, where characters outside ASCII become "?". Any other value
    ''' encodes as little-endian UTF-16, two bytes per character, so "A" becomes 41 00.
    ''' </summary>
    Public Shared Function String2Byte(ByVal stringToConvert As String, Optional ByVal CodingType As Integer = 0) As Byte()

        'Create byte array
        Dim dataAsBytes() As Byte

        'encode array
        If CodingType = 0 Then
            dataAsBytes = System.Text.Encoding.ASCII.GetBytes(stringToConvert)
        Else
            dataAsBytes = System.Text.Encoding.Unicode.GetBytes(stringToConvert)
        End If

        'return encoded string
        Return dataAsBytes

    End Function


    ''' <summary>
    ''' Guards against reentry. While one read loop runs, later DataReceived events return at once,
    ''' and the running loop drains any data that arrives meanwhile.
    ''' </summary>
    Dim isBusy As Boolean
    Private Sub SerialPort_DataReceived() Handles SerialPort.DataReceived
        Dim MyBuffer(SerialPort.InBufferCount - 1) As Byte
        If isBusy Then Exit Sub
        isBusy = True
        Try

            ' Each pass takes one Input read and counts it in TotalInput, and the loop ends when
            ' the input buffer reports empty.
            While SerialPort.InBufferCount > 0

                TotalInput += 1

                Dim MyData() As Byte = SerialPort.Input

                Try
                    'ASCII, HEX, Octal, Decimal, binary
                    Select Case ReceiveFormat
                        Case "ASCII"
                            ' The prefix and suffix pass through CheckHex, so escapes in the
                            ' settings become real characters. The bytes are decoded as ASCII
                            ' first, so bytes above 127 reach every format, including the Encode
                            ' functions, as "?".
                            tmpDataInString = CheckHex(ReceiveFilterAddTextPrefix) & System.Text.Encoding.ASCII.GetString(MyData, 0, MyData.Length) & CheckHex(ReceiveFilterAddTextSuffix)
                        Case "HEX"
                            tmpDataInString = CheckHex(ReceiveFilterAddTextPrefix) & EncodeHexString(System.Text.Encoding.ASCII.GetString(MyData, 0, MyData.Length), ReceiveRemoveBrackets) & CheckHex(ReceiveFilterAddTextSuffix)
                        Case "BINARY"
                            tmpDataInString = CheckHex(ReceiveFilterAddTextPrefix) & EncodeBinString(System.Text.Encoding.ASCII.GetString(MyData, 0, MyData.Length), ReceiveRemoveBrackets) & CheckHex(ReceiveFilterAddTextSuffix)
                        Case "OCTAL"
                            tmpDataInString = CheckHex(ReceiveFilterAddTextPrefix) & EncodeOctString(System.Text.Encoding.ASCII.GetString(MyData, 0, MyData.Length), ReceiveRemoveBrackets) & CheckHex(ReceiveFilterAddTextSuffix)
                        Case "DECIMAL"
                            tmpDataInString = CheckHex(ReceiveFilterAddTextPrefix) & EncodeDecString(System.Text.Encoding.ASCII.GetString(MyData, 0, MyData.Length), ReceiveRemoveBrackets) & CheckHex(ReceiveFilterAddTextSuffix)
                    End Select

                    ' Conversion runs before filtering. With both enabled, control characters
                    ' survive as bracketed hex text, and the filter then removes only the other
                    ' characters in its ranges, such as spaces.
                    If ReceiveConvertNonPrintable Then
                        tmpDataInString = ConvertNonPrintable(tmpDataInString)
                    End If
                    If ReceiveFilterNonPrintable Then
                        tmpDataInString = FilterNonPrintable(tmpDataInString)
                    End If
                    ' Invoke waits until SetString has appended this chunk on the UI thread, so
                    ' the next pass can overwrite tmpDataInString.
                    Me.Invoke(New EventHandler(AddressOf SetString))
                    Application.DoEvents()
                Catch ex As Exception
                End Try
            End While
            ' isBusy is cleared on both the normal and the error exit. Errors inside a single
            ' chunk are swallowed by the inner Catch, and only failures outside it reach the
            ' message box.
            isBusy = False
        Catch ex As Exception
            MsgBox(ex.Message)
            isBusy = False
        End Try
    End Sub
    ''' <summary>
    ''' Each non-printable character becomes its bracketed hex code, so CR becomes "[0D]".
    ''' </summary>
    Private Function ConvertNonPrintable(ByVal strMsg As String) As String
        Dim sb As New System.Text.StringBuilder(strMsg.Length)
        For Each c As Char In strMsg
            ' Char.IsControl is true for codes 0–31 and 127–159.
            If Char.IsControl(c) Then
                sb.Append(EncodeHexString(c, False))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Removes character codes 0–32, space included, and 128–255. Code 127 and codes above 255 are
    ''' kept. Chr maps 128–255 through the current ANSI code page.
    ''' </summary>
    Private Function FilterNonPrintable(ByVal strMsg As String) As String
        Dim i As Integer
        i = 0
        Do
            ' Replace removes every copy at once, so this inner loop runs at most once for each
            ' code that is present.
            Do While InStr(strMsg, Chr(i)) > 0
                strMsg = Replace(strMsg, Chr(i), "")
            Loop
            i = i + 1
        Loop While i <= 32

        i = 128
        Do
            Do While InStr(strMsg, Chr(i)) > 0
                strMsg = Replace(strMsg, Chr(i), "")
            Loop
            i = i + 1
        Loop While i <= 255
        Return strMsg
    End Function

    ''' <summary>
    ''' Format "0#" pads each field to two digits, so 1 h 5 min 9 s shows "01:05:09". Because this
    ''' runs on every elapsed tick, the receive box is emptied once it holds more than 15000
    ''' characters.
    ''' </summary>
    Public Sub ShowDetails(ByVal Sender As Object, ByVal e As EventArgs)
        lblDetails.Text = "Elapsed Time:" & Format(nHour, "0#") & ":" & Format(nMin, "0#") & ":" & Format(nSec, "0#") & "(#" & TotalInput & ")"
        If txtDataIn.TextLength > 15000 Then
            txtDataIn.Text = ""
        End If
    End Sub
    Public Sub SetString(ByVal Sender As Object, ByVal e As EventArgs)
        With txtDataIn
            ' Appends the chunk and moves the caret to the end so the newest data stays in view.
            .Text += tmpDataInString
            .SelectionStart = txtDataIn.TextLength
            .SelectionLength = 0
            .ScrollToCaret()
        End With
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If ScreenOff Then
            VideoOn()
            Exit Sub
        End If
        SendData()
    End Sub

    Private Sub mnuComPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComPort.Click
        If modMain.frmConfig Is Nothing Then modMain.frmConfig = New frmConfig
        modMain.frmConfig.ShowDialog()
        LoadCOMMSettings()
    End Sub

    ''' <summary>
    ''' Checking opens LoggingPath for appending, creating it if needed, and starts tmrReceive.
    ''' Unchecking resets ReceiveCount so the next session gets the full LoggingCycle, then closes
    ''' the file.
    ''' </summary>
    Private Sub chkLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLog.Click
        If ScreenOff Then
            VideoOn()
            Exit Sub
        End If
        If chkLog.Checked Then
            tmrReceive.Interval = LoggingInterval
            tmrReceive.Enabled = True
            isRecord = True
            iFileReceive = System.IO.File.AppendText(LoggingPath)
        Else
            ReceiveCount = 0
            tmrReceive.Enabled = False
            isRecord = False
            iFileReceive.Close()
            iFileReceive = Nothing
        End If
    End Sub

    Private Sub mnuDataReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDataReceived.Click
        'Clear Receive Window
        ClearReceivedWindow()
    End Sub

    Private Sub mnuCommandSent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCommandSent.Click
        ClearSentWindow()
    End Sub

    Private Sub ShowSendWindow(ByVal isTrue As Boolean)
        If isTrue Then
            PanelSend.Visible = True
        Else
            PanelSend.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The icons are swapped before StartReading, whose Catch swaps them back if the open fails.
    ''' </summary>
    Private Sub picOpenPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOpenPort.Click
        If ScreenOff Then
            VideoOn()
            Exit Sub
        End If
        picOpenPort.Visible = False
        picClosePort.Visible = True
        StartReading()
    End Sub

    Private Sub picClosePort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picClosePort.Click
        If ScreenOff Then
            VideoOn()
            Exit Sub
        End If
        picOpenPort.Visible = True
        picClosePort.Visible = False
        StopReading()


    End Sub

    Private Sub mnuCommandHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCommandHistory.Click
        If modMain.frmSendHistory Is Nothing Then modMain.frmSendHistory = New frmSendHistory()
        ' Cleared first so a dialog that sets no command leaves the send box alone. Nothing <> ""
        ' is False in Visual Basic string comparison.
        modMain.frmSendHistory.cmd = Nothing
        modMain.frmSendHistory.ShowDialog()
        If modMain.frmSendHistory.cmd <> "" Then txtSend.Text = modMain.frmSendHistory.cmd
    End Sub

    ''' <summary>
    ''' Leaves TotalInput and the evaluation minute count unchanged.
    ''' </summary>
    Private Sub mnuResetCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetCounter.Click
        Dim iReturn As MsgBoxResult
        iReturn = MsgBox("Reset elapsed time and data received counter?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If iReturn = MsgBoxResult.Yes Then
            nSec = 0 : nHour = 0 : nMin = 0
            ReceiveCount = 0 : SendCount = 0
        End If
    End Sub

    Private Sub mnuASCII_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuASCII.Click
        ReceiveFormat = "ASCII"
        SaveSettings("Format", ReceiveFormat)
        mnuHex.Checked = False
        mnuASCII.Checked = True
        mnuOctal.Checked = False
        mnuBinary.Checked = False
    End Sub

    Private Sub mnuLoadProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadProfile.Click
        If modMain.frmProfile Is Nothing Then modMain.frmProfile = New frmProfile()
        ' ShowLoad and ShowSave set the mode of the shared profile form before it is shown. Only
        ' loading rebuilds the labels.
        modMain.frmProfile.ShowLoad()
        modMain.frmProfile.ShowDialog()
        LoadCOMMSettings()
    End Sub

    Private Sub mnuSaveProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveProfile.Click
        If modMain.frmProfile Is Nothing Then modMain.frmProfile = New frmProfile()
        modMain.frmProfile.ShowSave()
        modMain.frmProfile.ShowDialog()
    End Sub

    ''' <summary>
    ''' On Yes, flushes and closes the log file and stops the port if it is open. On No, cancels the
    ''' close, which also covers closes started by the evaluation timer.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim iReturn As MsgBoxResult
        iReturn = MsgBox("Quit BytesCommander?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If iReturn = MsgBoxResult.Yes Then
            If iFileReceive IsNot Nothing Then
                iFileReceive.Flush()
                iFileReceive.Close()
            End If
            ' AndAlso keeps IsOpen from being read when no port was ever created.
            If SerialPort IsNot Nothing AndAlso SerialPort.IsOpen Then StopReading()
            PopupDemoMessage(True)
        Else
            e.Cancel = True
        End If
    End Sub


    Private Sub mnuChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' The soft input panel is shown only while the send box has focus.
    ''' </summary>
    Private Sub txtSend_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSend.GotFocus
        SipShowIM(SIPF_ON)
    End Sub

    Private Sub txtSend_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSend.LostFocus
        SipShowIM(SIPF_OFF)
    End Sub

    Private Sub btnFontIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontIncrease.Click
        If ScreenOff Then
            VideoOn()
            Exit Sub
        End If
        With txtDataIn
            Dim prevFont As Font
            prevFont = .Font
            ' There is no upper limit here, while the decrease button stops at 1. Both buttons
            ' rebuild the font in regular style.
            FSize += 1
            .Font = New Font(prevFont.Name, FSize, FontStyle.Regular)
        End With
    End Sub

    Private Sub btnFontDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontDecrease.Click
        If ScreenOff Then
            VideoOn()
            Exit Sub
        End If
        With txtDataIn
            Dim prevFont As Font
            prevFont = .Font
            If FSize > 1 Then FSize -= 1
            .Font = New Font(prevFont.Name, FSize, FontStyle.Regular)
        End With
    End Sub

    Private Sub mnuScreenOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScreenOff.Click
        ' Sets ScreenOff, so the next click on most controls only turns the screen back on through
        ' VideoOn.
        PocketTerminal.QuavoVex.Video.PowerOff()
        ScreenOff = True
    End Sub
    Private Sub VideoOn()
        ' Does nothing if the screen is already on, so the handlers below can call it on every
        ' click.
        If Not ScreenOff Then Exit Sub
        ScreenOff = False
        PocketTerminal.QuavoVex.Video.PowerOn()
    End Sub

#Region "Screen On"
    ''' <summary>
    ''' Every handler in this region only wakes the screen, so clicking any panel or label turns the
    ''' display back on.
    ''' </summary>
    Private Sub txtDataIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataIn.Click
        VideoOn()
    End Sub

    Private Sub txtSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSend.Click
        VideoOn()
    End Sub

    Private Sub picClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picClose.Click
        VideoOn()
    End Sub

    Private Sub picOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOpen.Click
        VideoOn()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        VideoOn()
    End Sub

    Private Sub lblComDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblComDetails.Click
        VideoOn()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        VideoOn()
    End Sub

    Private Sub lblDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDetails.Click
        VideoOn()
    End Sub

    Private Sub PanelCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelCounter.Click
        VideoOn()
    End Sub

    Private Sub PanelMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelMain.Click
        VideoOn()
    End Sub

    Private Sub PanelCounter2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelCounter2.Click
        VideoOn()
    End Sub

    Private Sub PanelMain2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelMain2.Click
        VideoOn()
    End Sub

    Private Sub PanelSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelSend.Click
        VideoOn()
    End Sub
#End Region

    ''' <summary>
    ''' Toggles between two fixed pixel layouts. With the send panel shown, the main panel is 152
    ''' high and the receive box 101. Hidden, they are 210 and 155. The font buttons and log
    ''' checkbox move to match.
    ''' </summary>
    Private Sub mnuSendWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendWindow.Click
        mnuSendWindow.Checked = Not mnuSendWindow.Checked
        mnuFullScreen.Checked = False
        Dim SendWindowTop, SendWindowLeft As Integer
        Dim SendWindowWidth, SendWindowHieght As Integer
        Dim ExtendWindowWidth, ExtendWindowHieght As Integer
        If mnuSendWindow.Checked Then
            Dim myPoint As System.Drawing.Point
            Dim mySize As System.Drawing.Size
            Dim extendsize As System.Drawing.Size
            myPoint.X = -4
            myPoint.Y = 0
            extendsize.Height = 207
            extendsize.Width = 245
            mySize.Height = 152
            mySize.Width = 245
            PanelSend.Visible = True
            PanelMain.Location = myPoint
            PanelMain.Size = mySize
            PanelMain2.Size = extendsize
            txtDataIn.Height = 101
            btnFontDecrease.Top = 128
            btnFontIncrease.Top = btnFontDecrease.Top
            chkLog.Top = btnFontDecrease.Top
        Else
            PanelSend.Visible = False
            Dim myPoint As System.Drawing.Point
            Dim mySize As System.Drawing.Size
            Dim extendsize As System.Drawing.Size
            myPoint.X = -4
            myPoint.Y = 0

            extendsize.Height = 207
            extendsize.Width = 245
            mySize.Height = 210
            mySize.Width = 250
            PanelMain.Location = myPoint
            PanelMain.Size = mySize
            PanelMain2.Size = extendsize
            txtDataIn.Height = 155
            btnFontDecrease.Top = 188
            btnFontIncrease.Top = btnFontDecrease.Top
            chkLog.Top = btnFontDecrease.Top
        End If
    End Sub

    ''' <summary>
    ''' Unchecks full screen and shows or hides the counter panel to match the menu check.
    ''' </summary>
    Private Sub mnuCounterWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCounterWindow.Click
        mnuCounterWindow.Checked = Not mnuCounterWindow.Checked
        mnuFullScreen.Checked = False
        If mnuCounterWindow.Checked Then
            PanelCounter.Visible = True
        Else
            PanelCounter.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Full screen hides both side panels and stretches the receive box to 220. Leaving it shows
    ''' both panels and checks both menu items.
    ''' </summary>
    Private Sub mnuFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFullScreen.Click
        mnuFullScreen.Checked = Not mnuFullScreen.Checked
        If mnuFullScreen.Checked Then
            PanelMain.Height = 245
            PanelMain2.Height = 245
            PanelCounter.Visible = False
            PanelSend.Visible = False
            txtDataIn.Height = 220
            mnuSendWindow.Checked = False
            mnuCounterWindow.Checked = False
        Else
            mnuSendWindow.Checked = True
            mnuCounterWindow.Checked = True
            PanelMain.Height = 198
            PanelMain2.Height = 198
            PanelCounter.Visible = True
            PanelSend.Visible = True
            txtDataIn.Height = 106
        End If
    End Sub
End Class
