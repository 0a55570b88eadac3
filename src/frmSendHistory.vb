' Shows a list of command lines read from a history file, one per line, and lets the user pick
' one, delete one or delete all. Load builds the file path before reading. Picking an entry stores
' it in cmd and closes the form. Each deletion, once the user confirms it, rewrites the file from
' the remaining list and then reloads the list from the file.
Partial Public Class frmSendHistory
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays Nothing unless Select is used with an item chosen; Cancel and the clear options leave
    ''' it unchanged.
    ''' </summary>
    Public cmd As String
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Menu Options"
    Private Sub mnuSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        If lstHistory.Items.Count = 0 Then Exit Sub
        If lstHistory.SelectedItem Is Nothing Then Exit Sub
        cmd = CStr(lstHistory.SelectedItem)
        Me.Close()
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        Me.Close()
    End Sub

    Private Sub mnuClearSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearSelected.Click
        If lstHistory.Items.Count = 0 Then Exit Sub
        If lstHistory.SelectedItem Is Nothing Then Exit Sub
        If MsgBox("Clear selected command?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            lstHistory.Items.RemoveAt(lstHistory.SelectedIndex)
            SaveChanges()
        End If

    End Sub

    Private Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAll.Click
        If MsgBox("Clear all commands?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            lstHistory.Items.Clear()
            SaveChanges()
        End If


    End Sub
#End Region

    Private Sub frmSendHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Path must be set here first, because both LoadHistory and SaveChanges read it.
        Path = AppLocation() + HistoryPath
        LoadHistory()
    End Sub
    Dim Path As String

    Private Sub LoadHistory()
        Dim sr As IO.StreamReader
        Dim Str As String
        Dim enc As System.Text.Encoding = System.Text.Encoding.ASCII
        Try

            ' A missing file leaves the list unchanged. After Clear All the file is deleted and
            ' the loop in SaveChanges runs zero times, so the list stays empty.
            If Not IO.File.Exists(Path) Then Exit Sub
            sr = New IO.StreamReader(Path, enc)

            ' Clearing before reading stops a reload from adding each entry a second time.
            lstHistory.Items.Clear()
            Str = sr.ReadLine()

            Do While Not Str Is Nothing
                lstHistory.Items.Add(Str)
                Str = sr.ReadLine()

            Loop
            sr.Close()

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.ToString())
        End Try
    End Sub
    Private Sub SaveChanges()
        If IO.File.Exists(Path) Then
            IO.File.Delete(Path)
        End If
        Dim count As Integer
        ' Items are passed to WriteCommandHistory in list order, from index 0 to Count - 1.
        For count = 0 To lstHistory.Items.Count - 1
            WriteCommandHistory(CType(lstHistory.Items.Item(count), String))
        Next
        LoadHistory()
    End Sub
End Class
