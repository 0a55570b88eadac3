Partial Class frmSendHistory
#Region " Windows Form Designer generated code "

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lstHistory As System.Windows.Forms.ListBox

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        MyBase.Dispose(Disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearSelected As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAll As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSendHistory))
    Me.lstHistory = New System.Windows.Forms.ListBox()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.MainMenu1 = New System.Windows.Forms.MainMenu()
    Me.mnuCancel = New System.Windows.Forms.MenuItem()
    Me.mnuSelect = New System.Windows.Forms.MenuItem()
    Me.MenuItem3 = New System.Windows.Forms.MenuItem()
    Me.mnuClearSelected = New System.Windows.Forms.MenuItem()
    Me.mnuClearAll = New System.Windows.Forms.MenuItem()
    '
    'lstHistory
    '
    Me.lstHistory.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
    Me.lstHistory.Location = New System.Drawing.Point(4, 40)
    Me.lstHistory.Size = New System.Drawing.Size(232, 227)
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Size = New System.Drawing.Size(328, 36)
    '
    'MainMenu1
    '
    Me.MainMenu1.MenuItems.Add(Me.mnuCancel)
    Me.MainMenu1.MenuItems.Add(Me.mnuSelect)
    Me.MainMenu1.MenuItems.Add(Me.MenuItem3)
    '
    'mnuCancel
    '
    Me.mnuCancel.Text = "Cancel"
    '
    'mnuSelect
    '
    Me.mnuSelect.Text = "Select"
    '
    'MenuItem3
    '
    Me.MenuItem3.MenuItems.Add(Me.mnuClearSelected)
    Me.MenuItem3.MenuItems.Add(Me.mnuClearAll)
    Me.MenuItem3.Text = "Clear"
    '
    'mnuClearSelected
    '
    Me.mnuClearSelected.Text = "Clear Selected"
    '
    'mnuClearAll
    '
    Me.mnuClearAll.Text = "Clear All"
    '
    'frmSendHistory
    '
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.lstHistory)
    Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.Menu = Me.MainMenu1
    Me.MinimizeBox = False
    Me.Text = "History"
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

  End Sub

#End Region
End Class
