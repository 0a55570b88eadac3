Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opHNone As System.Windows.Forms.RadioButton
    Friend WithEvents opDTR As System.Windows.Forms.RadioButton
    Friend WithEvents opXON As System.Windows.Forms.RadioButton
    Friend WithEvents opRTS As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cboComPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtCustom As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConfig))
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboStopBits = New System.Windows.Forms.ComboBox
        Me.cboDataBits = New System.Windows.Forms.ComboBox
        Me.cboParity = New System.Windows.Forms.ComboBox
        Me.cboBaudRate = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.opRTS = New System.Windows.Forms.RadioButton
        Me.opXON = New System.Windows.Forms.RadioButton
        Me.opDTR = New System.Windows.Forms.RadioButton
        Me.opHNone = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.cboComPort = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.txtCustom = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 174)
        Me.Label2.Size = New System.Drawing.Size(69, 20)
        Me.Label2.Text = "Data bits :"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 118)
        Me.Label3.Size = New System.Drawing.Size(58, 20)
        Me.Label3.Text = "Parity :"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(2, 148)
        Me.Label4.Size = New System.Drawing.Size(68, 20)
        Me.Label4.Text = "Stop bits :"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 212)
        Me.Label5.Size = New System.Drawing.Size(68, 30)
        Me.Label5.Text = "Flow Control :"
        '
        'cboStopBits
        '
        Me.cboStopBits.Location = New System.Drawing.Point(74, 144)
        Me.cboStopBits.Size = New System.Drawing.Size(158, 22)
        '
        'cboDataBits
        '
        Me.cboDataBits.Location = New System.Drawing.Point(74, 168)
        Me.cboDataBits.Size = New System.Drawing.Size(158, 22)
        '
        'cboParity
        '
        Me.cboParity.Location = New System.Drawing.Point(74, 118)
        Me.cboParity.Size = New System.Drawing.Size(158, 22)
        '
        'cboBaudRate
        '
        Me.cboBaudRate.Location = New System.Drawing.Point(74, 90)
        Me.cboBaudRate.Size = New System.Drawing.Size(92, 22)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 92)
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.Text = "Baud Rate :"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuCancel)
        Me.MainMenu1.MenuItems.Add(Me.mnuSave)
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'mnuSave
        '
        Me.mnuSave.Text = "Save"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.opRTS)
        Me.Panel1.Controls.Add(Me.opXON)
        Me.Panel1.Controls.Add(Me.opDTR)
        Me.Panel1.Controls.Add(Me.opHNone)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Size = New System.Drawing.Size(159, 59)
        '
        'opRTS
        '
        Me.opRTS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.opRTS.Location = New System.Drawing.Point(62, 30)
        Me.opRTS.Size = New System.Drawing.Size(60, 20)
        Me.opRTS.Text = "RTS ON"
        '
        'opXON
        '
        Me.opXON.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.opXON.Location = New System.Drawing.Point(62, 6)
        Me.opXON.Size = New System.Drawing.Size(72, 20)
        Me.opXON.Text = "XON/XOFF"
        '
        'opDTR
        '
        Me.opDTR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.opDTR.Location = New System.Drawing.Point(6, 30)
        Me.opDTR.Size = New System.Drawing.Size(50, 20)
        Me.opDTR.Text = "DTR"
        '
        'opHNone
        '
        Me.opHNone.Checked = True
        Me.opHNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.opHNone.Location = New System.Drawing.Point(5, 6)
        Me.opHNone.Size = New System.Drawing.Size(50, 20)
        Me.opHNone.Text = "None"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Panel1)
        Me.Panel4.Location = New System.Drawing.Point(74, 199)
        Me.Panel4.Size = New System.Drawing.Size(162, 61)
        '
        'cboComPort
        '
        Me.cboComPort.Location = New System.Drawing.Point(6, 62)
        Me.cboComPort.Size = New System.Drawing.Size(160, 22)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 44)
        Me.Label6.Size = New System.Drawing.Size(110, 20)
        Me.Label6.Text = "Comm Name :"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(168, 42)
        Me.Label8.Size = New System.Drawing.Size(62, 20)
        Me.Label8.Text = "Port :"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(170, 62)
        Me.txtPort.ReadOnly = True
        Me.txtPort.Size = New System.Drawing.Size(60, 22)
        Me.txtPort.Text = ""
        '
        'txtCustom
        '
        Me.txtCustom.Location = New System.Drawing.Point(170, 90)
        Me.txtCustom.ReadOnly = True
        Me.txtCustom.Size = New System.Drawing.Size(60, 22)
        Me.txtCustom.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-5, 0)
        Me.PictureBox1.Size = New System.Drawing.Size(258, 36)
        '
        'frmConfig
        '
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtCustom)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboComPort)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.cboBaudRate)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboParity)
        Me.Controls.Add(Me.cboDataBits)
        Me.Controls.Add(Me.cboStopBits)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "Port Settings"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

    End Sub

End Class
