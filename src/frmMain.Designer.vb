Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents txtDataIn As System.Windows.Forms.TextBox
    Friend WithEvents tmrElapsed As System.Windows.Forms.Timer
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents lblComDetails As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents tmrCheck As System.Windows.Forms.Timer
    Friend WithEvents mnuReceiving As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSending As System.Windows.Forms.MenuItem
    Friend WithEvents mnuComPort As System.Windows.Forms.MenuItem
    Friend WithEvents txtSend As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoSend As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHex As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBinary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOctal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegistration As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents tmrSend As System.Windows.Forms.Timer
    Friend WithEvents tmrReceive As System.Windows.Forms.Timer
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents lblDetails As System.Windows.Forms.Label
    Friend WithEvents picClose As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuASCII As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCounterWindow As System.Windows.Forms.MenuItem
    Friend WithEvents picOpen As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataReceived As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCommandSent As System.Windows.Forms.MenuItem
    Friend WithEvents picClosePort As System.Windows.Forms.PictureBox
    Friend WithEvents picOpenPort As System.Windows.Forms.PictureBox
    Friend WithEvents PanelSend As System.Windows.Forms.Panel
    Friend WithEvents chkLog As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCommandHistory As System.Windows.Forms.MenuItem
    Friend WithEvents PanelCounter As System.Windows.Forms.Panel
    Friend WithEvents mnuResetCounter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadProfile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelMain2 As System.Windows.Forms.Panel
    Friend WithEvents PanelCounter2 As System.Windows.Forms.Panel
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents btnFontIncrease As System.Windows.Forms.Button
    Friend WithEvents btnFontDecrease As System.Windows.Forms.Button
    Friend WithEvents mnuScreenOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSendWindow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFullScreen As System.Windows.Forms.MenuItem
    Friend WithEvents btnSend As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.txtDataIn = New System.Windows.Forms.TextBox
        Me.tmrElapsed = New System.Windows.Forms.Timer
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuRegistration = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuLoadProfile = New System.Windows.Forms.MenuItem
        Me.mnuSaveProfile = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuReceiving = New System.Windows.Forms.MenuItem
        Me.mnuSending = New System.Windows.Forms.MenuItem
        Me.mnuComPort = New System.Windows.Forms.MenuItem
        Me.mnuCommandHistory = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuASCII = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuHex = New System.Windows.Forms.MenuItem
        Me.mnuBinary = New System.Windows.Forms.MenuItem
        Me.mnuOctal = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuResetCounter = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.mnuDataReceived = New System.Windows.Forms.MenuItem
        Me.mnuCommandSent = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuScreenOff = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuSendWindow = New System.Windows.Forms.MenuItem
        Me.mnuCounterWindow = New System.Windows.Forms.MenuItem
        Me.mnuFullScreen = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.PanelCounter2 = New System.Windows.Forms.Panel
        Me.picOpenPort = New System.Windows.Forms.PictureBox
        Me.lblDetails = New System.Windows.Forms.Label
        Me.picClosePort = New System.Windows.Forms.PictureBox
        Me.chkAutoSend = New System.Windows.Forms.CheckBox
        Me.lblComDetails = New System.Windows.Forms.Label
        Me.tmrCheck = New System.Windows.Forms.Timer
        Me.txtSend = New System.Windows.Forms.TextBox
        Me.PanelCounter = New System.Windows.Forms.Panel
        Me.tmrSend = New System.Windows.Forms.Timer
        Me.tmrReceive = New System.Windows.Forms.Timer
        Me.picClose = New System.Windows.Forms.PictureBox
        Me.picOpen = New System.Windows.Forms.PictureBox
        Me.PanelSend = New System.Windows.Forms.Panel
        Me.btnSend = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelMain2 = New System.Windows.Forms.Panel
        Me.btnFontDecrease = New System.Windows.Forms.Button
        Me.btnFontIncrease = New System.Windows.Forms.Button
        Me.chkLog = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PanelMain = New System.Windows.Forms.Panel
        '
        'txtDataIn
        '
        Me.txtDataIn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.txtDataIn.Location = New System.Drawing.Point(4, 18)
        Me.txtDataIn.Multiline = True
        Me.txtDataIn.ReadOnly = True
        Me.txtDataIn.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDataIn.Size = New System.Drawing.Size(234, 106)
        Me.txtDataIn.Text = ""
        '
        'tmrElapsed
        '
        Me.tmrElapsed.Interval = 1000
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        Me.MainMenu1.MenuItems.Add(Me.mnuView)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem21)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.mnuAbout)
        Me.MenuItem1.MenuItems.Add(Me.mnuRegistration)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem6)
        Me.MenuItem1.MenuItems.Add(Me.mnuLoadProfile)
        Me.MenuItem1.MenuItems.Add(Me.mnuSaveProfile)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem1.MenuItems.Add(Me.mnuExit)
        Me.MenuItem1.Text = "Main"
        '
        'mnuAbout
        '
        Me.mnuAbout.Text = "About"
        '
        'mnuRegistration
        '
        Me.mnuRegistration.Text = "Registration"
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "-"
        '
        'mnuLoadProfile
        '
        Me.mnuLoadProfile.Text = "Load Profile"
        '
        'mnuSaveProfile
        '
        Me.mnuSaveProfile.Text = "Save Profile"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "Exit"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.mnuReceiving)
        Me.MenuItem2.MenuItems.Add(Me.mnuSending)
        Me.MenuItem2.MenuItems.Add(Me.mnuComPort)
        Me.MenuItem2.MenuItems.Add(Me.mnuCommandHistory)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem7)
        Me.MenuItem2.Text = "Options"
        '
        'mnuReceiving
        '
        Me.mnuReceiving.Text = "Receive Settings"
        '
        'mnuSending
        '
        Me.mnuSending.Text = "Send Settings"
        '
        'mnuComPort
        '
        Me.mnuComPort.Text = "Port Settings"
        '
        'mnuCommandHistory
        '
        Me.mnuCommandHistory.Text = "Command History"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "-"
        '
        'MenuItem7
        '
        Me.MenuItem7.MenuItems.Add(Me.mnuASCII)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem19)
        Me.MenuItem7.MenuItems.Add(Me.mnuHex)
        Me.MenuItem7.MenuItems.Add(Me.mnuBinary)
        Me.MenuItem7.MenuItems.Add(Me.mnuOctal)
        Me.MenuItem7.Text = "Data Format"
        '
        'mnuASCII
        '
        Me.mnuASCII.Checked = True
        Me.mnuASCII.Text = "ASCII"
        '
        'MenuItem19
        '
        Me.MenuItem19.Text = "-"
        '
        'mnuHex
        '
        Me.mnuHex.Text = "Hex"
        '
        'mnuBinary
        '
        Me.mnuBinary.Text = "Binary"
        '
        'mnuOctal
        '
        Me.mnuOctal.Text = "Octal"
        '
        'mnuView
        '
        Me.mnuView.MenuItems.Add(Me.mnuResetCounter)
        Me.mnuView.MenuItems.Add(Me.MenuItem3)
        Me.mnuView.MenuItems.Add(Me.MenuItem20)
        Me.mnuView.MenuItems.Add(Me.MenuItem4)
        Me.mnuView.MenuItems.Add(Me.mnuScreenOff)
        Me.mnuView.MenuItems.Add(Me.MenuItem5)
        Me.mnuView.MenuItems.Add(Me.mnuSendWindow)
        Me.mnuView.MenuItems.Add(Me.mnuCounterWindow)
        Me.mnuView.MenuItems.Add(Me.mnuFullScreen)
        Me.mnuView.Text = "View"
        '
        'mnuResetCounter
        '
        Me.mnuResetCounter.Text = "Reset Counter"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'MenuItem20
        '
        Me.MenuItem20.MenuItems.Add(Me.mnuDataReceived)
        Me.MenuItem20.MenuItems.Add(Me.mnuCommandSent)
        Me.MenuItem20.Text = "Clear Window"
        '
        'mnuDataReceived
        '
        Me.mnuDataReceived.Text = "Data Received"
        '
        'mnuCommandSent
        '
        Me.mnuCommandSent.Text = "Command Sent"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "-"
        '
        'mnuScreenOff
        '
        Me.mnuScreenOff.Text = "Screen Off"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "-"
        '
        'mnuSendWindow
        '
        Me.mnuSendWindow.Checked = True
        Me.mnuSendWindow.Text = "Send Window"
        '
        'mnuCounterWindow
        '
        Me.mnuCounterWindow.Checked = True
        Me.mnuCounterWindow.Text = "Counter Window"
        '
        'mnuFullScreen
        '
        Me.mnuFullScreen.Text = "Full Screen"
        '
        'MenuItem21
        '
        Me.MenuItem21.Enabled = False
        Me.MenuItem21.Text = "Help"
        '
        'PanelCounter2
        '
        Me.PanelCounter2.BackColor = System.Drawing.Color.White
        Me.PanelCounter2.Controls.Add(Me.picOpenPort)
        Me.PanelCounter2.Controls.Add(Me.lblDetails)
        Me.PanelCounter2.Controls.Add(Me.picClosePort)
        Me.PanelCounter2.Location = New System.Drawing.Point(3, 4)
        Me.PanelCounter2.Size = New System.Drawing.Size(245, 52)
        '
        'picOpenPort
        '
        Me.picOpenPort.Image = CType(resources.GetObject("picOpenPort.Image"), System.Drawing.Image)
        Me.picOpenPort.Location = New System.Drawing.Point(174, 8)
        Me.picOpenPort.Size = New System.Drawing.Size(66, 24)
        '
        'lblDetails
        '
        Me.lblDetails.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblDetails.Location = New System.Drawing.Point(5, 17)
        Me.lblDetails.Size = New System.Drawing.Size(144, 14)
        Me.lblDetails.Text = "Elapsed Time : 00:00:00 (#)"
        '
        'picClosePort
        '
        Me.picClosePort.Image = CType(resources.GetObject("picClosePort.Image"), System.Drawing.Image)
        Me.picClosePort.Location = New System.Drawing.Point(174, 8)
        Me.picClosePort.Size = New System.Drawing.Size(65, 22)
        '
        'chkAutoSend
        '
        Me.chkAutoSend.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkAutoSend.Location = New System.Drawing.Point(6, 36)
        Me.chkAutoSend.Size = New System.Drawing.Size(230, 16)
        Me.chkAutoSend.Text = "Autosend"
        '
        'lblComDetails
        '
        Me.lblComDetails.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblComDetails.Location = New System.Drawing.Point(100, 2)
        Me.lblComDetails.Size = New System.Drawing.Size(112, 14)
        Me.lblComDetails.Text = "Comm Settings"
        '
        'tmrCheck
        '
        Me.tmrCheck.Interval = 10000
        '
        'txtSend
        '
        Me.txtSend.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.txtSend.Location = New System.Drawing.Point(5, 14)
        Me.txtSend.Size = New System.Drawing.Size(165, 20)
        Me.txtSend.Text = ""
        '
        'PanelCounter
        '
        Me.PanelCounter.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(255, Byte))
        Me.PanelCounter.Controls.Add(Me.PanelCounter2)
        Me.PanelCounter.Location = New System.Drawing.Point(-4, 210)
        Me.PanelCounter.Size = New System.Drawing.Size(248, 60)
        '
        'tmrSend
        '
        '
        'tmrReceive
        '
        Me.tmrReceive.Interval = 500
        '
        'picClose
        '
        Me.picClose.Image = CType(resources.GetObject("picClose.Image"), System.Drawing.Image)
        Me.picClose.Location = New System.Drawing.Point(221, 3)
        Me.picClose.Size = New System.Drawing.Size(13, 15)
        Me.picClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'picOpen
        '
        Me.picOpen.Image = CType(resources.GetObject("picOpen.Image"), System.Drawing.Image)
        Me.picOpen.Location = New System.Drawing.Point(221, 3)
        Me.picOpen.Size = New System.Drawing.Size(13, 15)
        Me.picOpen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PanelSend
        '
        Me.PanelSend.BackColor = System.Drawing.Color.White
        Me.PanelSend.Controls.Add(Me.btnSend)
        Me.PanelSend.Controls.Add(Me.Label1)
        Me.PanelSend.Controls.Add(Me.txtSend)
        Me.PanelSend.Controls.Add(Me.chkAutoSend)
        Me.PanelSend.Location = New System.Drawing.Point(-2, 152)
        Me.PanelSend.Size = New System.Drawing.Size(246, 58)
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(174, 14)
        Me.btnSend.Size = New System.Drawing.Size(64, 20)
        Me.btnSend.Text = "Send"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(4, 0)
        Me.Label1.Size = New System.Drawing.Size(110, 14)
        Me.Label1.Text = "Send Command ::"
        '
        'PanelMain2
        '
        Me.PanelMain2.BackColor = System.Drawing.Color.White
        Me.PanelMain2.Controls.Add(Me.txtDataIn)
        Me.PanelMain2.Controls.Add(Me.btnFontDecrease)
        Me.PanelMain2.Controls.Add(Me.btnFontIncrease)
        Me.PanelMain2.Controls.Add(Me.lblComDetails)
        Me.PanelMain2.Controls.Add(Me.picClose)
        Me.PanelMain2.Controls.Add(Me.picOpen)
        Me.PanelMain2.Controls.Add(Me.chkLog)
        Me.PanelMain2.Controls.Add(Me.Label2)
        Me.PanelMain2.Location = New System.Drawing.Point(4, 2)
        Me.PanelMain2.Size = New System.Drawing.Size(245, 146)
        '
        'btnFontDecrease
        '
        Me.btnFontDecrease.Location = New System.Drawing.Point(216, 127)
        Me.btnFontDecrease.Size = New System.Drawing.Size(19, 16)
        Me.btnFontDecrease.Text = "-"
        '
        'btnFontIncrease
        '
        Me.btnFontIncrease.Location = New System.Drawing.Point(195, 127)
        Me.btnFontIncrease.Size = New System.Drawing.Size(20, 16)
        Me.btnFontIncrease.Text = "+"
        '
        'chkLog
        '
        Me.chkLog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkLog.Location = New System.Drawing.Point(4, 128)
        Me.chkLog.Size = New System.Drawing.Size(186, 16)
        Me.chkLog.Text = "Record Incoming Data"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(4, 1)
        Me.Label2.Size = New System.Drawing.Size(102, 14)
        Me.Label2.Text = "Incoming Data ::"
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(255, Byte))
        Me.PanelMain.Controls.Add(Me.PanelMain2)
        Me.PanelMain.Location = New System.Drawing.Point(-4, 0)
        Me.PanelMain.Size = New System.Drawing.Size(250, 154)
        '
        'frmMain
        '
        Me.Controls.Add(Me.PanelSend)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelCounter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "BytesCommander"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

    End Sub

End Class
