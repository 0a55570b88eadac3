Partial Class frmSending
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents nudSendCycle As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSendInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkSendRemoveBrackets As System.Windows.Forms.CheckBox
    Friend WithEvents btnAddSuffix As System.Windows.Forms.Button
    Friend WithEvents btnClearSuffix As System.Windows.Forms.Button
    Friend WithEvents cboFilterSuffix As System.Windows.Forms.ComboBox
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnAddPrefix As System.Windows.Forms.Button
    Friend WithEvents btnClearPrefix As System.Windows.Forms.Button
    Friend WithEvents cboFilterPrefix As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cboSendingCoding As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkClearSend As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSending))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuBack = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboSendingCoding = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnAddPrefix = New System.Windows.Forms.Button
        Me.btnClearPrefix = New System.Windows.Forms.Button
        Me.cboFilterPrefix = New System.Windows.Forms.ComboBox
        Me.txtPrefix = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkSendRemoveBrackets = New System.Windows.Forms.CheckBox
        Me.btnAddSuffix = New System.Windows.Forms.Button
        Me.btnClearSuffix = New System.Windows.Forms.Button
        Me.cboFilterSuffix = New System.Windows.Forms.ComboBox
        Me.txtSuffix = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkClearSend = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.nudSendCycle = New System.Windows.Forms.NumericUpDown
        Me.nudSendInterval = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.MainMenu1.MenuItems.Add(Me.mnuBack)
        Me.MainMenu1.MenuItems.Add(Me.mnuSave)
        Me.mnuBack.Text = "Cancel"
        Me.mnuSave.Text = "Save"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 264)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cboSendingCoding)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.btnAddPrefix)
        Me.TabPage1.Controls.Add(Me.btnClearPrefix)
        Me.TabPage1.Controls.Add(Me.cboFilterPrefix)
        Me.TabPage1.Controls.Add(Me.txtPrefix)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.chkSendRemoveBrackets)
        Me.TabPage1.Controls.Add(Me.btnAddSuffix)
        Me.TabPage1.Controls.Add(Me.btnClearSuffix)
        Me.TabPage1.Controls.Add(Me.cboFilterSuffix)
        Me.TabPage1.Controls.Add(Me.txtSuffix)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.chkClearSend)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(232, 238)
        Me.TabPage1.Text = "Filter"
        Me.Label4.Location = New System.Drawing.Point(48, 164)
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.Text = "EnCoding :"
        Me.cboSendingCoding.Location = New System.Drawing.Point(122, 162)
        Me.cboSendingCoding.Size = New System.Drawing.Size(104, 22)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(328, 36)
        Me.btnAddPrefix.Location = New System.Drawing.Point(128, 70)
        Me.btnAddPrefix.Size = New System.Drawing.Size(44, 20)
        Me.btnAddPrefix.Text = "Add"
        Me.btnClearPrefix.Location = New System.Drawing.Point(176, 70)
        Me.btnClearPrefix.Size = New System.Drawing.Size(48, 20)
        Me.btnClearPrefix.Text = "Clear"
        Me.cboFilterPrefix.Location = New System.Drawing.Point(49, 70)
        Me.cboFilterPrefix.Size = New System.Drawing.Size(77, 22)
        Me.txtPrefix.Location = New System.Drawing.Point(50, 42)
        Me.txtPrefix.Size = New System.Drawing.Size(174, 22)
        Me.txtPrefix.Text = ""
        Me.Label6.Location = New System.Drawing.Point(7, 42)
        Me.Label6.Size = New System.Drawing.Size(208, 16)
        Me.Label6.Text = "Prefix :"
        Me.chkSendRemoveBrackets.Location = New System.Drawing.Point(4, 148)
        Me.chkSendRemoveBrackets.Size = New System.Drawing.Size(152, 16)
        Me.chkSendRemoveBrackets.Text = "Remove brackets([])"
        Me.chkSendRemoveBrackets.Visible = False
        Me.btnAddSuffix.Location = New System.Drawing.Point(129, 126)
        Me.btnAddSuffix.Size = New System.Drawing.Size(43, 20)
        Me.btnAddSuffix.Text = "Add"
        Me.btnClearSuffix.Location = New System.Drawing.Point(178, 126)
        Me.btnClearSuffix.Size = New System.Drawing.Size(48, 20)
        Me.btnClearSuffix.Text = "Clear"
        Me.cboFilterSuffix.Location = New System.Drawing.Point(50, 126)
        Me.cboFilterSuffix.Size = New System.Drawing.Size(76, 22)
        Me.txtSuffix.Location = New System.Drawing.Point(50, 100)
        Me.txtSuffix.Size = New System.Drawing.Size(174, 22)
        Me.txtSuffix.Text = ""
        Me.Label1.Location = New System.Drawing.Point(8, 103)
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.Text = "Suffix:"
        Me.Label5.Location = New System.Drawing.Point(74, 198)
        Me.Label5.Size = New System.Drawing.Size(138, 28)
        Me.Label5.Text = "Clear screen on every command sent"
        Me.chkClearSend.Location = New System.Drawing.Point(50, 202)
        Me.chkClearSend.Size = New System.Drawing.Size(170, 16)
        Me.TabPage3.Controls.Add(Me.PictureBox2)
        Me.TabPage3.Controls.Add(Me.nudSendCycle)
        Me.TabPage3.Controls.Add(Me.nudSendInterval)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Size = New System.Drawing.Size(232, 238)
        Me.TabPage3.Text = "Auto Send"
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Size = New System.Drawing.Size(328, 36)
        Me.nudSendCycle.Location = New System.Drawing.Point(152, 152)
        Me.nudSendCycle.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudSendCycle.Size = New System.Drawing.Size(72, 20)
        Me.nudSendInterval.Location = New System.Drawing.Point(152, 88)
        Me.nudSendInterval.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudSendInterval.Minimum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudSendInterval.Size = New System.Drawing.Size(72, 20)
        Me.nudSendInterval.Value = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Label3.Location = New System.Drawing.Point(16, 149)
        Me.Label3.Size = New System.Drawing.Size(112, 59)
        Me.Label3.Text = "Number of times to auto send (0=infinite loop)"
        Me.Label2.Location = New System.Drawing.Point(16, 88)
        Me.Label2.Size = New System.Drawing.Size(120, 35)
        Me.Label2.Text = "Auto send interval (ms)"
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "Sending Settings"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

    End Sub

#End Region

End Class
