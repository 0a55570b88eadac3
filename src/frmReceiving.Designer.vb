Partial Class frmReceiving
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkFilterNonPrintable As System.Windows.Forms.CheckBox
    Friend WithEvents cboFilter As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents chkTimeStamp As System.Windows.Forms.CheckBox
    Friend WithEvents chkRawData As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClearSuffix As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents saveDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudLogCycle As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLogInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents chkConvert As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnAddPrefix As System.Windows.Forms.Button
    Friend WithEvents btnClearPrefix As System.Windows.Forms.Button
    Friend WithEvents cboFilterPrefix As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkReceiveRemoveBrackets As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmReceiving))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkReceiveRemoveBrackets = New System.Windows.Forms.CheckBox
        Me.txtSuffix = New System.Windows.Forms.TextBox
        Me.btnAddPrefix = New System.Windows.Forms.Button
        Me.btnClearPrefix = New System.Windows.Forms.Button
        Me.cboFilterPrefix = New System.Windows.Forms.ComboBox
        Me.txtPrefix = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnClearSuffix = New System.Windows.Forms.Button
        Me.cboFilter = New System.Windows.Forms.ComboBox
        Me.chkFilterNonPrintable = New System.Windows.Forms.CheckBox
        Me.chkConvert = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkRawData = New System.Windows.Forms.CheckBox
        Me.chkTimeStamp = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.nudLogCycle = New System.Windows.Forms.NumericUpDown
        Me.nudLogInterval = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuBack = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.saveDlg = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 264)

        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.chkReceiveRemoveBrackets)
        Me.TabPage1.Controls.Add(Me.txtSuffix)
        Me.TabPage1.Controls.Add(Me.btnAddPrefix)
        Me.TabPage1.Controls.Add(Me.btnClearPrefix)
        Me.TabPage1.Controls.Add(Me.cboFilterPrefix)
        Me.TabPage1.Controls.Add(Me.txtPrefix)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.btnAdd)
        Me.TabPage1.Controls.Add(Me.btnClearSuffix)
        Me.TabPage1.Controls.Add(Me.cboFilter)
        Me.TabPage1.Controls.Add(Me.chkFilterNonPrintable)
        Me.TabPage1.Controls.Add(Me.chkConvert)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(232, 238)
        Me.TabPage1.Text = "Filter"

        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(48, 166)
        Me.Label3.Size = New System.Drawing.Size(212, 32)
        Me.Label3.Text = "Remove brackets([]) from converted binary data"
        Me.chkReceiveRemoveBrackets.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkReceiveRemoveBrackets.Location = New System.Drawing.Point(16, 166)
        Me.chkReceiveRemoveBrackets.Size = New System.Drawing.Size(208, 24)
        Me.txtSuffix.Location = New System.Drawing.Point(48, 94)
        Me.txtSuffix.Size = New System.Drawing.Size(178, 22)
        Me.txtSuffix.Text = ""
        Me.btnAddPrefix.Location = New System.Drawing.Point(136, 67)
        Me.btnAddPrefix.Size = New System.Drawing.Size(42, 20)
        Me.btnAddPrefix.Text = "Add"
        Me.btnClearPrefix.Location = New System.Drawing.Point(182, 67)
        Me.btnClearPrefix.Size = New System.Drawing.Size(44, 20)
        Me.btnClearPrefix.Text = "Clear"
        Me.cboFilterPrefix.Location = New System.Drawing.Point(48, 67)
        Me.cboFilterPrefix.Size = New System.Drawing.Size(84, 22)
        Me.txtPrefix.Location = New System.Drawing.Point(48, 42)
        Me.txtPrefix.Size = New System.Drawing.Size(178, 22)
        Me.txtPrefix.Text = ""
        Me.Label8.Location = New System.Drawing.Point(7, 44)
        Me.Label8.Size = New System.Drawing.Size(208, 16)
        Me.Label8.Text = "Prefix :"
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(48, 145)
        Me.Label7.Size = New System.Drawing.Size(178, 18)
        Me.Label7.Text = "Exclude non-printable characters"
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(47, 204)
        Me.Label2.Size = New System.Drawing.Size(195, 26)
        Me.Label2.Text = "Only convert non printable chars to binary data"
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Size = New System.Drawing.Size(328, 36)
        Me.btnAdd.Location = New System.Drawing.Point(136, 120)
        Me.btnAdd.Size = New System.Drawing.Size(42, 20)
        Me.btnAdd.Text = "Add"
        Me.btnClearSuffix.Location = New System.Drawing.Point(182, 120)
        Me.btnClearSuffix.Size = New System.Drawing.Size(45, 20)
        Me.btnClearSuffix.Text = "Clear"
        Me.cboFilter.Location = New System.Drawing.Point(48, 119)
        Me.cboFilter.Size = New System.Drawing.Size(84, 22)
        Me.chkFilterNonPrintable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkFilterNonPrintable.Location = New System.Drawing.Point(16, 145)
        Me.chkFilterNonPrintable.Size = New System.Drawing.Size(200, 16)
        Me.chkConvert.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkConvert.Location = New System.Drawing.Point(16, 209)
        Me.chkConvert.Size = New System.Drawing.Size(190, 16)
        Me.Label1.Location = New System.Drawing.Point(8, 99)
        Me.Label1.Size = New System.Drawing.Size(208, 14)
        Me.Label1.Text = "Suffix :"

        Me.TabPage2.Controls.Add(Me.PictureBox1)
        Me.TabPage2.Controls.Add(Me.Panel6)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.btnBrowse)
        Me.TabPage2.Controls.Add(Me.txtFileName)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(232, 238)
        Me.TabPage2.Text = "Logging"

        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-5, 0)
        Me.PictureBox1.Size = New System.Drawing.Size(328, 36)
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel6.Controls.Add(Me.Panel1)
        Me.Panel6.Location = New System.Drawing.Point(23, 114)
        Me.Panel6.Size = New System.Drawing.Size(191, 58)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.chkRawData)
        Me.Panel1.Controls.Add(Me.chkTimeStamp)
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Size = New System.Drawing.Size(184, 51)
        Me.chkRawData.Location = New System.Drawing.Point(8, 8)
        Me.chkRawData.Size = New System.Drawing.Size(160, 16)
        Me.chkRawData.Text = "Raw Data"
        Me.chkTimeStamp.Location = New System.Drawing.Point(8, 32)
        Me.chkTimeStamp.Size = New System.Drawing.Size(160, 16)
        Me.chkTimeStamp.Text = "Timestamp"
        Me.Label4.Location = New System.Drawing.Point(10, 48)
        Me.Label4.Text = "File Name :"
        Me.btnBrowse.Location = New System.Drawing.Point(171, 71)
        Me.btnBrowse.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowse.Text = "Browse"
        Me.txtFileName.Location = New System.Drawing.Point(8, 72)
        Me.txtFileName.Size = New System.Drawing.Size(160, 22)
        Me.txtFileName.Text = ""

        Me.TabPage3.Controls.Add(Me.PictureBox3)
        Me.TabPage3.Controls.Add(Me.nudLogCycle)
        Me.TabPage3.Controls.Add(Me.nudLogInterval)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Size = New System.Drawing.Size(232, 238)
        Me.TabPage3.Text = "Frequency"

        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(-1, 0)
        Me.PictureBox3.Size = New System.Drawing.Size(328, 36)
        Me.nudLogCycle.Location = New System.Drawing.Point(152, 127)
        Me.nudLogCycle.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLogCycle.Size = New System.Drawing.Size(74, 20)
        Me.nudLogInterval.Location = New System.Drawing.Point(152, 82)
        Me.nudLogInterval.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLogInterval.Minimum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudLogInterval.Size = New System.Drawing.Size(76, 20)
        Me.nudLogInterval.Value = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Label5.Location = New System.Drawing.Point(22, 126)
        Me.Label5.Size = New System.Drawing.Size(120, 62)
        Me.Label5.Text = "Number of times to auto record data (0=infinite loop)"
        Me.Label6.Location = New System.Drawing.Point(20, 82)
        Me.Label6.Size = New System.Drawing.Size(126, 18)
        Me.Label6.Text = "Record interval (ms)"

        Me.MainMenu1.MenuItems.Add(Me.mnuBack)
        Me.MainMenu1.MenuItems.Add(Me.mnuSave)
        Me.mnuBack.Text = "Cancel"
        Me.mnuSave.Text = "Save"
        Me.saveDlg.FileName = "doc1"
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "Receiving Settings"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

    End Sub
#End Region
End Class
