''' <summary>
''' A dialog for editing serial-port settings. On load it fills the stop-bit, data-bit, parity,
''' baud-rate and port lists and the handshake options from the stored values. Save copies the
''' edited values back and calls SaveSettings. Cancel closes without writing anything. Picking a
''' port copies its PortName into txtPort, and SaveChanges reads Port from txtPort rather than from
''' the combo box. The first baud entry, "Custom", unlocks txtCustom for a rate that is not in the
''' list.
''' </summary>
Public Class frmConfig

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings()
    End Sub

    Private Sub LoadSettings()

        ' stop bits
        With cboStopBits.Items
            .Clear()
            .Add("1")
            .Add("1.5")
            .Add("2")
        End With
        ' StopBits is used as a list position, so the item order 1, 1.5, 2 must stay matched to 0,
        ' 1, 2; SaveChanges stores the index back.
        cboStopBits.SelectedIndex = StopBits

        ' data bits list
        With cboDataBits.Items
            .Clear()
            .Add("5")
            .Add("6")
            .Add("7")
            .Add("8")
        End With
        cboDataBits.Text = DataBits


        ' parity
        With cboParity.Items
            .Clear()
            .Add("None")
            .Add("Odd")
            .Add("Even")
            .Add("Mark")
            .Add("Space")
        End With
        ' Parity is also stored as an index, so None through Space map to 0 through 4.
        cboParity.SelectedIndex = Parity


        ' baud rates list
        With cboBaudRate.Items
            .Clear()
            .Add("Custom")
            .Add("75")
            .Add("110")
            .Add("150")
            .Add("300")
            .Add("600")
            .Add("1200")
            .Add("1800")
            .Add("2400")
            .Add("4800")
            .Add("7200")
            .Add("9600")
            .Add("14400")
            .Add("19200")
            .Add("38400")
            .Add("57600")
            .Add("115200")
        End With

        Dim bFoundBaud As Boolean

        Dim intX As Integer
        ' The loop starts at 1 to skip "Custom". For example, 9600 matches and is selected by its
        ' text; 250000 matches nothing, so Custom is selected and 250000 is shown in txtCustom.
        For intX = 1 To cboBaudRate.Items.Count - 1
            If cboBaudRate.Items(intX) = BaudRate Then
                bFoundBaud = True
            End If
        Next intX

        If bFoundBaud = True Then
            cboBaudRate.Text = BaudRate
        Else
            ' Selecting index 0 raises cboBaudRate_SelectedIndexChanged, which makes txtCustom
            ' editable.
            cboBaudRate.SelectedIndex = 0 ' custom
            txtCustom.Text = BaudRate
        End If


        ' com ports list
        cboComPort.Items.Clear()

        For intX = 0 To myPPCSerialPort.GetUpperBound(0)
            cboComPort.Items.Add(myPPCSerialPort(intX).Name)
        Next

        ' If this text matches an item, the selection change runs UpdatePort, which fills txtPort.
        cboComPort.Text = PortKeyName(Port)


        ' If ComHandshake matches none of these cases, no option is checked.
        Select Case ComHandshake
            Case OpenNETCF.IO.Serial.Handshake.CtsRts
                opRTS.Checked = True
            Case OpenNETCF.IO.Serial.Handshake.DsrDtr
                opDTR.Checked = True
            Case OpenNETCF.IO.Serial.Handshake.None
                opHNone.Checked = True
            Case OpenNETCF.IO.Serial.Handshake.XonXoff
                opXON.Checked = True
        End Select

    End Sub

    Private Sub SaveChanges()

        ' If either check fails, a message is shown and the sub returns, so nothing is saved and
        ' the form stays open.
        If cboBaudRate.SelectedIndex = 0 Then
            ' custom baudrate
            If Not IsNumeric(txtCustom.Text) Then
                MsgBox("Baudrate must be numeric.", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If txtCustom.TextLength = 0 Then
                MsgBox("Please enter custom baudrate.", MsgBoxStyle.Critical)
                Exit Sub
            Else
                BaudRate = txtCustom.Text
            End If
        Else
            ' standard baudrate
            BaudRate = cboBaudRate.Text
        End If


        StopBits = cboStopBits.SelectedIndex

        Parity = cboParity.SelectedIndex

        DataBits = cboDataBits.Text

        Port = txtPort.Text

        ' These checks run in order, so the last checked option wins. If none is checked,
        ' ComHandshake keeps its earlier value.
        If opXON.Checked Then
            ComHandshake = OpenNETCF.IO.Serial.Handshake.XonXoff
        End If

        If opHNone.Checked Then
            ComHandshake = OpenNETCF.IO.Serial.Handshake.None
        End If

        If opDTR.Checked Then
            ComHandshake = OpenNETCF.IO.Serial.Handshake.DsrDtr
        End If

        If opRTS.Checked Then
            ComHandshake = OpenNETCF.IO.Serial.Handshake.CtsRts
        End If


        ' Settings are persisted before the form closes.
        SaveSettings()
        Me.Close()

    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click

        Me.Close()

    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click

        SaveChanges()

    End Sub


    Private Sub UpdatePort()

        ' An empty selection leaves txtPort unchanged.
        If cboComPort.Text = "" Then Exit Sub

        txtPort.Text = PortName(cboComPort.Text)

    End Sub

    Private Sub cboComPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboComPort.SelectedIndexChanged
        UpdatePort()
    End Sub

    Private Sub cboBaudRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBaudRate.SelectedIndexChanged
        ' Only the Custom entry at index 0 allows typing a baud rate.
        If cboBaudRate.SelectedIndex = 0 Then
            txtCustom.ReadOnly = False
        Else
            txtCustom.ReadOnly = True
        End If
    End Sub
End Class
