''' <summary>
''' Registers an evaluation copy: the code entered is checked against the owner's name.
''' </summary>
Public Class frmLicense

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblOwner.Text = GetOwnerName()
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A good code is stored where LoadLicense reads it; a wrong one stores nothing and leaves the
    ''' form open.
    ''' </summary>
    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        If IsRegKeyOK(GetOwnerName, txtCode.Text) Then
            SaveSettings("License", txtCode.Text)
            IsDemo = False
            Me.Close()
        Else
            MsgBox("The registration code is not valid.", MsgBoxStyle.Critical)
        End If
    End Sub
End Class
