' Edits the sending options: the interval, the repeat cycle, the text coding, the prefix and
' suffix added to sent text, and whether the send window is cleared. On load it fills the combo
' boxes first, then copies the shared setting values into the controls. The add buttons append a
' control-character code to the prefix or suffix and copy that text into the shared value straight
' away. SaveChanges checks the numeric fields, copies every control back into the shared values,
' stores each one through SaveSettings and closes the form, while Back just closes it.
Partial Public Class frmSending

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frmSending_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'show the coding that are available
        LoadFilter()

        ' load the settings that are available at present
        LoadSettings()


    End Sub


    Private Sub LoadSettings()
        nudSendInterval.Text = SendInterval
        nudSendCycle.Text = SendCycle
        ' Shows the coding that LoadFilter already picked from SendCoding, not a value read here.
        cboSendingCoding.Text = cboSendingCoding.SelectedItem
        txtSuffix.Text = SendFilterAddTextSuffix
        txtPrefix.Text = SendFilterAddTextPrefix
        chkSendRemoveBrackets.Checked = SendRemoveBrackets
        chkClearSend.Checked = SendClearWindow
    End Sub

    Private Sub LoadFilter()
        'load the filters
        With cboFilterSuffix.Items
            .Clear()
            .Add("[Enter]")
            .Add("[ESC]")
            .Add("[LineFeed]")
            .Add("[Tab]")
            cboFilterSuffix.SelectedIndex = 0
        End With

        With cboFilterPrefix.Items
            .Clear()
            .Add("[Enter]")
            .Add("[ESC]")
            .Add("[LineFeed]")
            .Add("[Tab]")
            cboFilterPrefix.SelectedIndex = 0
        End With

        With cboSendingCoding.Items
            .Clear()
            .Add("ASCII")
            .Add("Unicode")
            ' Only 0 (ASCII) and 1 (Unicode) map to list entries; any other stored value, such as
            ' 5, falls back to index 0 so the selection stays in range.
            If SendCoding = 0 Or SendCoding = 1 Then
                cboSendingCoding.SelectedIndex = SendCoding
            Else
                cboSendingCoding.SelectedIndex = 0
            End If
        End With
    End Sub


    Private Sub btnClearSuffix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSuffix.Click
        If MsgBox("Clear suffix?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            txtSuffix.Text = "" 'Clear suffix
        End If
    End Sub


    Private Sub btnAddSuffix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSuffix.Click
        Select Case cboFilterSuffix.SelectedItem
            Case "[Enter]"
                ' Enter, LineFeed and Tab go through EncodeHexString, so the text box holds their
                ' encoded form rather than the raw character.
                txtSuffix.Text = txtSuffix.Text & EncodeHexString(ControlChars.Cr, False)
            Case "[LineFeed]"
                txtSuffix.Text = txtSuffix.Text & EncodeHexString(ControlChars.Lf, False)
            Case "[Tab]"
                txtSuffix.Text = txtSuffix.Text & EncodeHexString(ControlChars.Tab, False)
            Case "[ESC]"
                ' ESC is written directly in the same bracketed hex form instead of being encoded.
                txtSuffix.Text = txtSuffix.Text & "[1B]" 'ESC manually added
        End Select
        ' Updates the shared suffix at once, so the new text is used even if the form is closed
        ' without saving.
        SendFilterAddTextSuffix = txtSuffix.Text
    End Sub

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        ' Closes without calling SaveSettings, but any prefix or suffix added with the add buttons
        ' is already in the shared values.
        Me.Close()
    End Sub

    Private Sub btnAddPrefix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPrefix.Click
        Select Case cboFilterPrefix.SelectedItem
            Case "[Enter]"
                txtPrefix.Text = txtPrefix.Text & EncodeHexString(ControlChars.Cr, False)

            Case "[LineFeed]"
                txtPrefix.Text = txtPrefix.Text & EncodeHexString(ControlChars.Lf, False)

            Case "[Tab]"
                txtPrefix.Text = txtPrefix.Text & EncodeHexString(ControlChars.Tab, False)

            Case "[ESC]"
                txtPrefix.Text = txtPrefix.Text & "[1B]" 'ESC

        End Select
        SendFilterAddTextPrefix = txtPrefix.Text
    End Sub

    Private Sub SaveChanges()
        ' A non-numeric interval is replaced with 1000 before conversion, so "abc" is stored as
        ' 1000; a non-numeric cycle becomes 0.
        If Not IsNumeric(nudSendInterval.Text) Then nudSendInterval.Text = "1000"
        If Not IsNumeric(nudSendCycle.Text) Then nudSendCycle.Text = "0"

        SendInterval = CInt(nudSendInterval.Text)
        SendCycle = CInt(nudSendCycle.Text)
        SendFilterAddTextSuffix = txtSuffix.Text
        SendFilterAddTextPrefix = txtPrefix.Text
        SendClearWindow = chkClearSend.Checked
        ' Stores the list position, which LoadFilter reads back as 0 for ASCII or 1 for Unicode.
        SendCoding = cboSendingCoding.SelectedIndex

        Call SaveSettings("SendInterval", SendInterval)
        Call SaveSettings("SendFilterAddTextPrefix", SendFilterAddTextPrefix)
        Call SaveSettings("SendFilterAddTextsuffix", SendFilterAddTextSuffix)
        Call SaveSettings("SendCycle", SendCycle)
        ' The flag is stored as its text form, "True" or "False".
        Call SaveSettings("SendClearWindow", SendClearWindow.ToString)
        Call SaveSettings("SendCoding", SendCoding)

        Me.Close()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        SaveChanges()
    End Sub

    Private Sub btnClearPrefix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPrefix.Click
        If MsgBox("Clear prefix?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            txtPrefix.Text = "" 'Clear prefix
        End If
    End Sub

    Private Sub cboSendingCoding_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSendingCoding.SelectedIndexChanged

    End Sub
End Class
