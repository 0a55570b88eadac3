Imports System.Reflection

''' <summary>
''' Drives the program as a user does: message boxes are answered, dialogs are used, and the UI
''' thread's messages are handled while a test waits.
''' </summary>
Public Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ''' <summary>
    ''' Calls show, answering Yes to each message box it raises and handing each other dialog
    ''' it shows to use, which must close it. Returns the texts of the message boxes.
    ''' </summary>
    Public Function Run(ByVal show As Action, Optional ByVal use As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New List(Of Form)
        Dim boxes As New List(Of Form)
        Dim failure As Exception = Nothing
        Dim failed As String = Nothing
        ' Two timers, as a timer does not tick again while its own handler runs: a dialog's use
        ' may raise message boxes.
        Dim answering As New Timer With {.Interval = 50}
        Dim driving As New Timer With {.Interval = 50}
        AddHandler answering.Tick,
            Sub()
                For Each form As Form In New ArrayList(Application.OpenForms)
                    If seen.Contains(form) OrElse Not form.Modal OrElse Not form.Visible OrElse form.GetType().Name <> "MessageBoxForm" Then Continue For
                    seen.Add(form)
                    boxes.Add(form)
                    texts.Add(form.GetType().GetField("msgbox_text", Hidden).GetValue(form))
                    form.DialogResult = DialogResult.Yes
                Next
            End Sub
        AddHandler driving.Tick,
            Sub()
                For Each form As Form In New ArrayList(Application.OpenForms)
                    If seen.Contains(form) OrElse Not form.Modal OrElse Not form.Visible OrElse form.GetType().Name = "MessageBoxForm" Then Continue For
                    seen.Add(form)
                    Try
                        use(form)
                    Catch ex As Exception
                        failure = ex
                        failed = form.Text
                        form.Close()
                    End Try
                Next
            End Sub
        answering.Start()
        driving.Start()
        Try
            show()
        Finally
            answering.Dispose()
            driving.Dispose()
            ' Mono keeps an answered message box among its owner's forms, and an owner finalized
            ' at exit with one of them fails.
            For Each box As Form In boxes
                box.Owner = Nothing
            Next
        End Try
        If failure IsNot Nothing Then Throw New Exception("Using the dialog """ & failed & """ failed", failure)
        Return texts
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's action does, for example Raise(picOpenPort, "Click").
    ''' </summary>
    Public Sub Raise(ByVal control As Control, ByVal name As String)
        control.GetType().GetMethod("On" & name, Hidden).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Handles the UI thread's messages until done is true or the time is up.
    ''' </summary>
    Public Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        Dim endTime As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < endTime
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    Public Function CallPrivate(ByVal type As Type, ByVal name As String, ByVal target As Object, ParamArray args() As Object) As Object
        Return type.GetMethod(name, Hidden).Invoke(target, args)
    End Function

    ''' <summary>
    ''' What main does before Application.Run.
    ''' </summary>
    Public Sub Start()
        CheckRegistrationCode()
        CallPrivate(GetType(modMain), "SetLastRun", Nothing)
        RetrieveAllPorts()
        CallPrivate(GetType(modMain), "LoadSettings", Nothing)
        SetLoggingPath()
    End Sub

    ''' <summary>
    ''' A start on a device where no settings are saved yet.
    ''' </summary>
    Public Sub FirstStart()
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(REGPATH, False)
        Start()
    End Sub
End Module
