Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptionsInstr As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdErrorQuery As System.Windows.Forms.Button
    Friend WithEvents txtIoResource As System.Windows.Forms.TextBox
    Friend WithEvents sbStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents pnlInfo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboNode As System.Windows.Forms.ComboBox
    Friend WithEvents cboChannel As System.Windows.Forms.ComboBox
    Friend WithEvents cmdUseIt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pic = New System.Windows.Forms.PictureBox
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuOptionsInstr = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.txtIoResource = New System.Windows.Forms.TextBox
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmdErrorQuery = New System.Windows.Forms.Button
        Me.sbStatusBar = New System.Windows.Forms.StatusBar
        Me.pnlInfo = New System.Windows.Forms.StatusBarPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboNode = New System.Windows.Forms.ComboBox
        Me.cboChannel = New System.Windows.Forms.ComboBox
        Me.cmdUseIt = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Silver
        Me.pic.Dock = System.Windows.Forms.DockStyle.Top
        Me.pic.Location = New System.Drawing.Point(0, 0)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(680, 71)
        Me.pic.TabIndex = 1
        Me.pic.TabStop = False
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuOptions, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 0
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 1
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptionsInstr})
        Me.mnuOptions.MergeOrder = 1
        Me.mnuOptions.Text = "&Options"
        '
        'mnuOptionsInstr
        '
        Me.mnuOptionsInstr.Index = 0
        Me.mnuOptionsInstr.Text = "&Instrument I/O..."
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpAbout})
        Me.mnuHelp.MergeOrder = 3
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 0
        Me.mnuHelpAbout.Text = "&About..."
        '
        'txtIoResource
        '
        Me.txtIoResource.Location = New System.Drawing.Point(8, 8)
        Me.txtIoResource.Name = "txtIoResource"
        Me.txtIoResource.Size = New System.Drawing.Size(304, 21)
        Me.txtIoResource.TabIndex = 3
        '
        'cmdOpen
        '
        Me.cmdOpen.Location = New System.Drawing.Point(320, 8)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(75, 23)
        Me.cmdOpen.TabIndex = 4
        Me.cmdOpen.Text = "Open"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(400, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Close"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(512, 8)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(75, 23)
        Me.cmdReset.TabIndex = 6
        Me.cmdReset.Text = "Reset"
        '
        'cmdErrorQuery
        '
        Me.cmdErrorQuery.Location = New System.Drawing.Point(592, 8)
        Me.cmdErrorQuery.Name = "cmdErrorQuery"
        Me.cmdErrorQuery.Size = New System.Drawing.Size(75, 23)
        Me.cmdErrorQuery.TabIndex = 7
        Me.cmdErrorQuery.Text = "Error Query"
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 437)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlInfo})
        Me.sbStatusBar.ShowPanels = True
        Me.sbStatusBar.Size = New System.Drawing.Size(680, 24)
        Me.sbStatusBar.TabIndex = 9
        '
        'pnlInfo
        '
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Width = 140
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "NODE"
        '
        'cboNode
        '
        Me.cboNode.FormattingEnabled = True
        Me.cboNode.Location = New System.Drawing.Point(50, 36)
        Me.cboNode.Name = "cboNode"
        Me.cboNode.Size = New System.Drawing.Size(68, 21)
        Me.cboNode.TabIndex = 12
        '
        'cboChannel
        '
        Me.cboChannel.FormattingEnabled = True
        Me.cboChannel.Location = New System.Drawing.Point(151, 36)
        Me.cboChannel.Name = "cboChannel"
        Me.cboChannel.Size = New System.Drawing.Size(68, 21)
        Me.cboChannel.TabIndex = 12
        '
        'cmdUseIt
        '
        Me.cmdUseIt.Enabled = False
        Me.cmdUseIt.Location = New System.Drawing.Point(237, 36)
        Me.cmdUseIt.Name = "cmdUseIt"
        Me.cmdUseIt.Size = New System.Drawing.Size(75, 23)
        Me.cmdUseIt.TabIndex = 13
        Me.cmdUseIt.Text = "Use It"
        Me.cmdUseIt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(124, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "CH"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(680, 461)
        Me.Controls.Add(Me.cmdUseIt)
        Me.Controls.Add(Me.cboChannel)
        Me.Controls.Add(Me.cboNode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.sbStatusBar)
        Me.Controls.Add(Me.cmdErrorQuery)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.txtIoResource)
        Me.Controls.Add(Me.pic)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu
        Me.Name = "frmMain"
        Me.Text = "VPanel for VB.NET"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
