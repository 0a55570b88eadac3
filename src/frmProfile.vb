' Saves the current serial-port, logging, send and receive settings as a named profile file, loads
' a chosen profile back, and lists and removes stored profiles. One button, btnSaveLoad, does both
' jobs: ShowSave or ShowLoad sets its caption, and its click handler picks SaveChanges or
' LoadProfile by that caption. The list is filled from the profile folder when the form loads, and
' RefreshProfiles reloads it after a save or a removal. Picking a list entry copies its name into
' txtProfileName, which SaveChanges uses as the file name. Settings values are copied from modMain
' into a Settings object on save, and from a Settings object into the unqualified fields on load.
Imports System.IO

Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the typed name, asks before replacing an existing file of that name, then copies
    ''' every modMain value into a new Settings object and writes it. Leaving early on an empty name
    ''' or a refused overwrite means nothing is written and the list is not refreshed.
    ''' </summary>
    Private Sub SaveChanges()
        Dim mySettings As New Settings

        If txtProfileName.TextLength = 0 Then
            MsgBox("Please enter a profile name.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim strFileName As String
        ' The name is appended to ProfilePath by plain concatenation, with no separator added.
        strFileName = AppLocation() & ProfilePath & txtProfileName.Text
        If File.Exists(strFileName) Then
            Dim intAns As Integer

            ' MsgBox returns the button pressed, so comparing it with vbYes separates Yes from No.
            intAns = MsgBox("Profile name already exists. Click Yes to replace or No to enter a new profile name.", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If intAns = vbYes Then
                ' The old file is removed before the new settings are written under the same name.
                File.Delete(strFileName)
            Else
                ' Selecting the whole name lets the user type over it at once to pick a different
                ' one.
                txtProfileName.SelectionStart = 0
                txtProfileName.SelectionLength = txtProfileName.TextLength
                Exit Sub
            End If
        End If

        ' ConfigPath gets only the profile name, not the full path built above; LoadProfile
        ' likewise sets it from a bare list entry.
        mySettings.ConfigPath = txtProfileName.Text
        With mySettings
            .BaudRate = modMain.BaudRate
            .ComHandshake = modMain.ComHandshake
            .DataBits = modMain.DataBits
            .Parity = modMain.Parity
            .StopBits = modMain.StopBits
            .Port = modMain.Port
            .LoggingCycle = modMain.LoggingCycle
            .LoggingInterval = modMain.LoggingInterval
            .LoggingRawData = modMain.LoggingRawData
            .LoggingTimestamp = modMain.LoggingTimestamp
            .SendCycle = modMain.SendCycle
            .SendCoding = modMain.SendCoding
            .SendFilterAddTextPrefix = modMain.SendFilterAddTextPrefix
            .SendFilterAddTextSuffix = modMain.SendFilterAddTextSuffix
            .SendInterval = modMain.SendInterval
            .SendRemoveBrackets = modMain.SendRemoveBrackets
            .SendClearWindow = modMain.SendClearWindow
            .ReceiveFilterAddTextPrefix = modMain.ReceiveFilterAddTextPrefix
            .ReceiveFilterAddTextSuffix = modMain.ReceiveFilterAddTextSuffix
            .ReceiveFilterNonPrintable = modMain.ReceiveFilterNonPrintable
            .ReceiveFormat = modMain.ReceiveFormat
            .ReceiveRemoveBrackets = modMain.ReceiveRemoveBrackets
            ' Update is called once, after all properties have been set.
            .Update()
        End With

        mySettings = Nothing
        ' Refreshing makes a newly created profile show up in the list.
        RefreshProfiles()

    End Sub

    ''' <summary>
    ''' Reads the selected profile and copies each stored value into the matching unqualified field.
    ''' A value that cannot be converted falls back to a fixed default instead of stopping the load.
    ''' </summary>
    Private Sub LoadProfile()
        Dim mySettings As New Settings


        ' In Visual Basic, Nothing compared with "" counts as equal, so having no selection also
        ' leads to the message below.
        If Not lstProfile.SelectedItem = "" Then
            mySettings.ConfigPath = lstProfile.SelectedItem
            ' settings() is called before any property is read.
            mySettings.settings()
            ' Each value has its own Try, so one bad entry takes its default while the others
            ' still load. Only InvalidCastException is caught; any other exception leaves this
            ' method.
            Try
                BaudRate = mySettings.BaudRate
            Catch ex As InvalidCastException
                BaudRate = 4800
            End Try
            Try
                ComHandshake = mySettings.ComHandshake
            Catch ex As InvalidCastException
                ComHandshake = 0
            End Try
            Try
                DataBits = mySettings.DataBits
            Catch ex As InvalidCastException
                DataBits = "8"
            End Try
            Try
                Parity = mySettings.Parity
            Catch ex As InvalidCastException
                Parity = "0"
            End Try
            Try
                StopBits = mySettings.StopBits
            Catch ex As InvalidCastException
                StopBits = "1"
            End Try
            Try
                Port = mySettings.Port
            Catch ex As InvalidCastException
                Port = "COM1:"
            End Try
            Try
                LoggingCycle = mySettings.LoggingCycle
            Catch ex As InvalidCastException
                LoggingCycle = "0"
            End Try
            Try
                LoggingInterval = mySettings.LoggingInterval
            Catch ex As InvalidCastException
                LoggingInterval = "1000"
            End Try
            Try
                LoggingRawData = mySettings.LoggingRawData
            Catch ex As InvalidCastException
                LoggingRawData = True
            End Try
            Try
                LoggingTimestamp = mySettings.LoggingTimestamp
            Catch ex As InvalidCastException
                LoggingTimestamp = True
            End Try
            Try
                SendCycle = mySettings.SendCycle
            Catch ex As InvalidCastException
                SendCycle = "0"
            End Try
            Try
                SendCoding = mySettings.SendCoding
            Catch ex As InvalidCastException
                SendCoding = 0
            End Try
            Try
                SendFilterAddTextPrefix = mySettings.SendFilterAddTextPrefix
            Catch ex As InvalidCastException
                SendFilterAddTextPrefix = ""
            End Try
            Try
                SendFilterAddTextSuffix = mySettings.SendFilterAddTextSuffix
            Catch ex As InvalidCastException
                SendFilterAddTextSuffix = ""
            End Try
            Try
                SendInterval = mySettings.SendInterval
            Catch ex As InvalidCastException
                SendInterval = 0
            End Try
            Try
                SendRemoveBrackets = -mySettings.SendRemoveBrackets
            Catch ex As InvalidCastException
                SendRemoveBrackets = True
            End Try
            Try
                SendClearWindow = -mySettings.SendClearWindow
            Catch ex As InvalidCastException
                SendClearWindow = False
            End Try
            Try
                ReceiveFilterAddTextPrefix = mySettings.ReceiveFilterAddTextPrefix
            Catch ex As InvalidCastException
                ReceiveFilterAddTextPrefix = ""
            End Try
            Try
                ReceiveFilterAddTextSuffix = mySettings.ReceiveFilterAddTextSuffix
            Catch ex As InvalidCastException
                ReceiveFilterAddTextSuffix = ""
            End Try
            Try
                ReceiveFilterNonPrintable = mySettings.ReceiveFilterNonPrintable
            Catch ex As InvalidCastException
                ReceiveFilterNonPrintable = False
            End Try
            Try
                ReceiveFormat = mySettings.ReceiveFormat
                ' The check ignores case, so "unicode" is kept as it is, while a value such as
                ' "Hex" is replaced with "ASCII".
                If ReceiveFormat.ToUpper <> "ASCII" And ReceiveFormat.ToUpper <> "UNICODE" Then
                    ReceiveFormat = "ASCII"
                End If
            Catch ex As InvalidCastException
                ReceiveFormat = "ASCII"
            End Try
            Try
                ReceiveRemoveBrackets = mySettings.ReceiveRemoveBrackets
            Catch ex As InvalidCastException
                ReceiveRemoveBrackets = False
            End Try
        Else
            MsgBox("Select a profile to load.", MsgBoxStyle.Information)
        End If

    End Sub
    Private Function isValidFileName(ByVal FileName As String) As Boolean
        Dim isValid As Boolean = True
        Dim intCount As Integer

        For intCount = 1 To FileName.ToString.Length
            isValid = False
            Exit For
        Next intCount
        Return isValid
    End Function
    ''' <summary>
    ''' Rebuilds the list from the files in the Profiles folder. It creates the folder first when
    ''' missing, so that GetFiles has a folder to read.
    ''' </summary>
    Private Function ShowAllProfile()
        Dim strPath As String = AppLocation() & "\Profiles"
        Dim arrProfile() As String
        Dim intPosition As Integer

        If Not Directory.Exists(strPath) Then
            Directory.CreateDirectory(strPath)
        End If
        arrProfile = Directory.GetFiles(strPath & "\")

        ' Clearing first stops repeated refreshes from adding the same names twice.
        lstProfile.Items.Clear()
        ' An empty folder gives an empty array, whose upper bound is -1, so the loop below runs
        ' zero times.
        If arrProfile Is Nothing Then
        Else
            For intPosition = 0 To arrProfile.GetUpperBound(0)
                ' GetFiles returns full paths, so only the file name is shown. For example,
                ' "...\Profiles\Lab" is listed as "Lab", which is the same name SaveChanges builds
                ' the path from.
                lstProfile.Items.Add(Path.GetFileName(arrProfile(intPosition)))
            Next
        End If

    End Function
    Private Function RemoveAllProfile()
        Dim strPath As String = AppLocation() & ProfilePath
        Dim arrProfile() As String
        Dim intPosition As Integer

        arrProfile = Directory.GetFiles(strPath, "*.BPCP")

        If arrProfile Is Nothing Then
        Else
            For intPosition = 1 To arrProfile.GetUpperBound(0)
                File.Delete(strPath & arrProfile(intPosition))
            Next
        End If
    End Function
    ''' <summary>
    ''' Deletes the named profile only if the file exists, so an unknown name does nothing.
    ''' </summary>
    Private Function RemoveProfile(ByVal FileName As String)
        Dim strPath As String = AppLocation() & ProfilePath & FileName
        If File.Exists(strPath) Then
            File.Delete(strPath)
        End If
    End Function
    Private Function AppLocation() As String
        Return modMain.AppLocation()
    End Function

    ''' <summary>
    ''' The list is filled as soon as the form loads, before the user can pick anything.
    ''' </summary>
    Private Sub frmProfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowAllProfile()
    End Sub


    ''' <summary>
    ''' Sets the caption that btnSaveLoad_Click tests, so the caller should pick the mode before the
    ''' user presses the button.
    ''' </summary>
    Public Sub ShowLoad()
        btnSaveLoad.Text = "Load"
    End Sub
    Public Sub ShowSave()
        btnSaveLoad.Text = "Save"
    End Sub

    ''' <summary>
    ''' Both guards leave the text box as it is when the list is empty or nothing is selected.
    ''' </summary>
    Private Sub lstProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProfile.SelectedIndexChanged
        If lstProfile.Items.Count = 0 Then
            Exit Sub
        ElseIf lstProfile.SelectedItem Is Nothing Then
            Exit Sub
        Else
            txtProfileName.Text = lstProfile.SelectedItem
        End If
    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        'remove 1 item from listbox.
        If lstProfile.Items.Count = 0 Then
            Exit Sub
        ElseIf lstProfile.SelectedItem Is Nothing Then
            Exit Sub
        Else
            If MsgBox("Remove selected profile?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                ' Deletion and refresh happen only if the file is still there; a profile removed
                ' elsewhere stays listed until a refresh.
                If File.Exists(AppLocation() & ProfilePath & lstProfile.SelectedItem) Then
                    File.Delete(AppLocation() & ProfilePath & lstProfile.SelectedItem)
                    RefreshProfiles()
                End If
            Else
                Exit Sub
            End If
        End If

    End Sub
    Private Sub RefreshProfiles()
        ShowAllProfile()
    End Sub

    ''' <summary>
    ''' Only the exact caption "Save" saves; any other caption loads.
    ''' </summary>
    Private Sub btnSaveLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLoad.Click
        If btnSaveLoad.Text = "Save" Then
            SaveChanges()
        Else
            LoadProfile()
        End If
    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        RefreshProfiles()
    End Sub

    ''' <summary>
    ''' Does the same copy as the SelectedIndexChanged handler, so clicking the entry that is
    ''' already selected still puts its name in the text box.
    ''' </summary>
    Private Sub lstProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProfile.Click
        If lstProfile.Items.Count = 0 Then
            Exit Sub
        ElseIf lstProfile.SelectedItem Is Nothing Then
            Exit Sub
        Else
            txtProfileName.Text = lstProfile.SelectedItem
        End If

    End Sub

    Private Sub txtProfileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfileName.TextChanged

    End Sub

    Private Sub txtProfileName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfileName.GotFocus
        ' SIPF_ON is used only while btnSaveLoad is visible; losing focus always passes SIPF_OFF.
        If btnSaveLoad.Visible = True Then
            SipShowIM(SIPF_ON)
        Else
            SipShowIM(SIPF_OFF)
        End If
    End Sub

    ''' <summary>
    ''' The input method is turned off whenever the name box loses focus, whatever state it was in.
    ''' </summary>
    Private Sub txtProfileName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfileName.LostFocus
        SipShowIM(SIPF_OFF)
    End Sub

End Class
