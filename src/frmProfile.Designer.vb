Partial Public Class frmProfile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lstProfile As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProfileName As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveLoad As System.Windows.Forms.Button
    Friend WithEvents mnuRefresh As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProfile))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuBack = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.mnuRefresh = New System.Windows.Forms.MenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lstProfile = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSaveLoad = New System.Windows.Forms.Button
        Me.txtProfileName = New System.Windows.Forms.TextBox
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuBack)
        Me.MainMenu1.MenuItems.Add(Me.mnuRemove)
        Me.MainMenu1.MenuItems.Add(Me.mnuRefresh)
        '
        'mnuBack
        '
        Me.mnuBack.Text = "Cancel"
        '
        'mnuRemove
        '
        Me.mnuRemove.Text = "Remove"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Text = "Refresh"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(328, 36)
        '
        'lstProfile
        '
        Me.lstProfile.Location = New System.Drawing.Point(6, 113)
        Me.lstProfile.Size = New System.Drawing.Size(230, 142)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(6, 92)
        Me.Label1.Size = New System.Drawing.Size(174, 20)
        Me.Label1.Text = "Profiles Available :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(4, 44)
        Me.Label2.Size = New System.Drawing.Size(174, 14)
        Me.Label2.Text = "Profile Name :"
        '
        'btnSaveLoad
        '
        Me.btnSaveLoad.Location = New System.Drawing.Point(182, 61)
        Me.btnSaveLoad.Size = New System.Drawing.Size(48, 22)
        Me.btnSaveLoad.Text = "Load"
        '
        'txtProfileName
        '
        Me.txtProfileName.Location = New System.Drawing.Point(4, 61)
        Me.txtProfileName.Size = New System.Drawing.Size(174, 22)
        Me.txtProfileName.Text = ""
        '
        'frmProfile
        '
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSaveLoad)
        Me.Controls.Add(Me.txtProfileName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstProfile)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "BytesCommander"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

    End Sub

End Class
