''' <summary>
''' Settings form for receive logging and text filtering. On load it fills both delimiter
''' drop-downs, then copies the shared logging and receive values into the controls. Some check
''' boxes and the add buttons write to those shared values at once, so they take effect in memory
''' even if the form is left through Back. SaveChanges replaces non-numeric log numbers with
''' defaults, copies every control back, persists each value through SaveSettings and closes the
''' form.
''' </summary>
Public Class frmReceiving

    Private Sub frmReceiving_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeForm()
    End Sub

    Private Sub InitializeForm()
        LoadFilter()
        LoadSettings()

    End Sub

    Private Sub LoadSettings()
        'load logging stuff
        txtFileName.Text = LoggingPath & "/" & LoggingFileName
        chkRawData.Checked = LoggingRawData
        chkTimeStamp.Checked = LoggingTimestamp

        chkFilterNonPrintable.Checked = ReceiveFilterNonPrintable
        txtSuffix.Text = ReceiveFilterAddTextSuffix
        txtPrefix.Text = ReceiveFilterAddTextPrefix
        chkReceiveRemoveBrackets.Checked = ReceiveRemoveBrackets

        chkConvert.Checked = ReceiveConvertNonPrintable

        txtFileName.Text = LoggingPath
        nudLogInterval.Text = LoggingInterval
        nudLogCycle.Text = LoggingCycle

    End Sub

    Private Sub LoadFilter()
        'Clear filter and populate defaults
        With cboFilter.Items
            .Clear()
            .Add("[Enter]")
            .Add("[ESC]")
            .Add("[LineFeed]")
            .Add("[Tab]")
        End With
        cboFilter.Text = "[Enter]"

        'also the prefix filter
        With cboFilterPrefix.Items
            .Clear()
            .Add("[Enter]")
            .Add("[ESC]")
            .Add("[LineFeed]")
            .Add("[Tab]")
        End With
        cboFilterPrefix.Text = "[Enter]"

    End Sub

    Private Sub btnClearSuffix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSuffix.Click
        txtSuffix.Text = ""
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' A selection that matches no case, or no selection, appends nothing, but the shared
        ' suffix is still reassigned from the box below.
        Select Case cboFilter.SelectedItem

            Case "[Enter]"
                txtSuffix.Text &= EncodeHexString(Chr(13), False)
            Case "[LineFeed]"
                txtSuffix.Text &= EncodeHexString(Chr(10), False)
            Case "[Tab]"
                txtSuffix.Text &= EncodeHexString(Chr(9), False)
            Case "[ESC]"
                ' ESC is written directly in its bracketed hex form instead of going through
                ' EncodeHexString.
                txtSuffix.Text &= "[1B]"
        End Select

        ' The suffix in use changes here at once; the Clear button only empties the box, which
        ' Save then stores.
        ReceiveFilterAddTextSuffix = txtSuffix.Text
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        Dim newFile As String

        saveDlg.Filter = "Text files (*.txt)|*.txt"

        ' Proposes a timestamped default name such as Log-year-month-day-hour-minute-second. The
        ' month has no leading zero because the format uses a single M.
        newFile = "Log-" & Format(Now, "yyyy-M-dd-HH-mm-ss")
        saveDlg.FileName = newFile

        ' On Cancel, LoggingPath and the text box keep their previous values.
        If saveDlg.ShowDialog = DialogResult.Cancel Then
        Else

            LoggingPath = saveDlg.FileName
            txtFileName.Text = LoggingPath
        End If
    End Sub

    Private Sub chkRawData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRawData.Click
        ' Takes effect in memory at once; it is only written to storage when Save runs.
        LoggingRawData = chkRawData.Checked

    End Sub

    Private Sub chkFilterNonPrintable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterNonPrintable.Click
        ReceiveFilterNonPrintable = chkFilterNonPrintable.Checked

    End Sub

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        ' Closes without calling SaveSettings, so nothing is persisted here. Values already
        ' changed by the immediate handlers stay changed for the rest of the session.
        Me.Close()
    End Sub

    Private Sub SaveChanges()

        ' A non-numeric interval falls back to 1000 before being copied. For example, "abc" is
        ' saved as 1000.
        If Not IsNumeric(nudLogInterval.Text) Then
            nudLogInterval.Text = "1000"
        End If

        'AARGH NUMERIC UPDOWN
        If Not IsNumeric(nudLogCycle.Text) Then
            nudLogCycle.Text = "0"
        End If

        ' The text is converted implicitly to the shared setting's type. This works only because
        ' the two checks above ensure it is numeric.
        LoggingInterval = nudLogInterval.Text
        LoggingCycle = nudLogCycle.Text
        LoggingTimestamp = chkTimeStamp.Checked
        LoggingRawData = chkRawData.Checked

        ReceiveFilterNonPrintable = chkFilterNonPrintable.Checked
        ReceiveRemoveBrackets = chkReceiveRemoveBrackets.Checked
        ReceiveFilterAddTextPrefix = txtPrefix.Text
        ReceiveFilterAddTextSuffix = txtSuffix.Text
        ReceiveConvertNonPrintable = chkConvert.Checked

        ' Whatever the box holds wins over a path picked earlier with Browse.
        LoggingPath = txtFileName.Text

        'save to settings
        SaveSettings("LoggingInterval", LoggingInterval)
        SaveSettings("LoggingCycle", LoggingCycle)

        ' Booleans are stored as their ToString text, "True" or "False".
        SaveSettings("LoggingTimestamp", LoggingTimestamp.ToString)
        SaveSettings("LoggingRawData", LoggingRawData.ToString)
        SaveSettings("LoggingPath", LoggingPath)

        SaveSettings("ReceiveFilterNonPrintable", ReceiveFilterNonPrintable.ToString)

        SaveSettings("ReceiveRemoveBrackets", ReceiveRemoveBrackets.ToString)
        SaveSettings("ReceiveFilterAddTextPrefix", ReceiveFilterAddTextPrefix)
        SaveSettings("ReceiveFilterAddTextSuffix", ReceiveFilterAddTextSuffix)
        SaveSettings("ReceiveConvertNonPrintable", ReceiveConvertNonPrintable.ToString)

        ' Closing only after all SaveSettings calls means the form disappears only once every
        ' value has been written.
        Me.Close()

    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        SaveChanges()

    End Sub

    Private Sub chkTimeStamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimeStamp.Click
        LoggingTimestamp = chkTimeStamp.Checked

    End Sub

    Private Sub chkReceiveRemoveBrackets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Like the other immediate handlers, this changes the shared value without persisting it.
        ReceiveRemoveBrackets = chkReceiveRemoveBrackets.Checked
    End Sub

    Private Sub btnAddPrefix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPrefix.Click
        Select Case cboFilterPrefix.SelectedItem

            Case "[Enter]"
                txtPrefix.Text &= EncodeHexString(Chr(13), False)
            Case "[LineFeed]"
                txtPrefix.Text &= EncodeHexString(Chr(10), False)
            Case "[Tab]"
                txtPrefix.Text &= EncodeHexString(Chr(9), False)
            Case "[ESC]"
                txtPrefix.Text &= "[1B]"
        End Select

        ' Updates the prefix in use immediately, in the same way btnAdd does for the suffix.
        ReceiveFilterAddTextPrefix = txtPrefix.Text
    End Sub

    Private Sub nudLogInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLogInterval.ValueChanged

    End Sub

    Private Sub btnClearPrefix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPrefix.Click
        ' Only the box is emptied. The shared prefix keeps its old value until Save copies the
        ' empty text.
        txtPrefix.Text = ""

    End Sub
End Class
