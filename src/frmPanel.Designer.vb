Option Strict Off
Option Explicit On 

Partial Public Class frmPanel
    Inherits System.Windows.Forms.Form

#Region " Windows Form 设计器生成的代码 "

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtVoltageLevel As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrentLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtOVP As System.Windows.Forms.TextBox
    Friend WithEvents txtOCP As System.Windows.Forms.TextBox
    Friend WithEvents cmdSetVoltageLevel As System.Windows.Forms.Button
    Friend WithEvents cmdSetCurrentLimit As System.Windows.Forms.Button
    Friend WithEvents cmdSetOVP As System.Windows.Forms.Button
    Friend WithEvents cmdSetOCP As System.Windows.Forms.Button
    Friend WithEvents chkTimerMeas As System.Windows.Forms.CheckBox
    Friend WithEvents txtVoltmeter As System.Windows.Forms.TextBox
    Friend WithEvents txtAmmeter As System.Windows.Forms.TextBox
    Friend WithEvents chkTimerStat As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutputEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatCV As System.Windows.Forms.Label
    Friend WithEvents lblStatCC As System.Windows.Forms.Label
    Friend WithEvents lblStatOVP As System.Windows.Forms.Label
    Friend WithEvents lblStatOCP As System.Windows.Forms.Label
    Friend WithEvents lblStatUNR As System.Windows.Forms.Label
    Friend WithEvents lblStatCP As System.Windows.Forms.Label
    Friend WithEvents cmdResetOutputProtection As System.Windows.Forms.Button
    Friend WithEvents timerMeas As System.Windows.Forms.Timer
    Friend WithEvents timerStat As System.Windows.Forms.Timer
    Friend WithEvents ttToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mnuWindow As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkOutputEnabled = New System.Windows.Forms.CheckBox()
        Me.cmdSetVoltageLevel = New System.Windows.Forms.Button()
        Me.txtVoltageLevel = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCurrentLimit = New System.Windows.Forms.TextBox()
        Me.txtOVP = New System.Windows.Forms.TextBox()
        Me.txtOCP = New System.Windows.Forms.TextBox()
        Me.cmdSetCurrentLimit = New System.Windows.Forms.Button()
        Me.cmdSetOVP = New System.Windows.Forms.Button()
        Me.cmdSetOCP = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtVoltmeter = New System.Windows.Forms.TextBox()
        Me.chkTimerMeas = New System.Windows.Forms.CheckBox()
        Me.txtAmmeter = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdResetOutputProtection = New System.Windows.Forms.Button()
        Me.lblStatCV = New System.Windows.Forms.Label()
        Me.chkTimerStat = New System.Windows.Forms.CheckBox()
        Me.lblStatCC = New System.Windows.Forms.Label()
        Me.lblStatOVP = New System.Windows.Forms.Label()
        Me.lblStatOCP = New System.Windows.Forms.Label()
        Me.lblStatUNR = New System.Windows.Forms.Label()
        Me.lblStatCP = New System.Windows.Forms.Label()
        Me.timerMeas = New System.Windows.Forms.Timer(Me.components)
        Me.timerStat = New System.Windows.Forms.Timer(Me.components)
        Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu = New System.Windows.Forms.MainMenu()
        Me.mnuWindow = New System.Windows.Forms.MenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkOutputEnabled)
        Me.GroupBox1.Controls.Add(Me.cmdSetVoltageLevel)
        Me.GroupBox1.Controls.Add(Me.txtVoltageLevel)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCurrentLimit)
        Me.GroupBox1.Controls.Add(Me.txtOVP)
        Me.GroupBox1.Controls.Add(Me.txtOCP)
        Me.GroupBox1.Controls.Add(Me.cmdSetCurrentLimit)
        Me.GroupBox1.Controls.Add(Me.cmdSetOVP)
        Me.GroupBox1.Controls.Add(Me.cmdSetOCP)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(528, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Settings"
        '
        'chkOutputEnabled
        '
        Me.chkOutputEnabled.Location = New System.Drawing.Point(408, 56)
        Me.chkOutputEnabled.Name = "chkOutputEnabled"
        Me.chkOutputEnabled.TabIndex = 12
        Me.chkOutputEnabled.Text = "Output Enabled"
        '
        'cmdSetVoltageLevel
        '
        Me.cmdSetVoltageLevel.Location = New System.Drawing.Point(168, 32)
        Me.cmdSetVoltageLevel.Name = "cmdSetVoltageLevel"
        Me.cmdSetVoltageLevel.Size = New System.Drawing.Size(48, 23)
        Me.cmdSetVoltageLevel.TabIndex = 2
        Me.cmdSetVoltageLevel.Text = "set"
        '
        'txtVoltageLevel
        '
        Me.txtVoltageLevel.Location = New System.Drawing.Point(112, 32)
        Me.txtVoltageLevel.Name = "txtVoltageLevel"
        Me.txtVoltageLevel.Size = New System.Drawing.Size(48, 21)
        Me.txtVoltageLevel.TabIndex = 1
        Me.txtVoltageLevel.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "VoltageLevel[V]"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "CurrentLimit[A]"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(232, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "OPV[V]"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(232, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 23)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "OCP[A]"
        '
        'txtCurrentLimit
        '
        Me.txtCurrentLimit.Location = New System.Drawing.Point(112, 56)
        Me.txtCurrentLimit.Name = "txtCurrentLimit"
        Me.txtCurrentLimit.Size = New System.Drawing.Size(48, 21)
        Me.txtCurrentLimit.TabIndex = 4
        Me.txtCurrentLimit.Text = ""
        '
        'txtOVP
        '
        Me.txtOVP.Location = New System.Drawing.Point(291, 32)
        Me.txtOVP.Name = "txtOVP"
        Me.txtOVP.Size = New System.Drawing.Size(48, 21)
        Me.txtOVP.TabIndex = 7
        Me.txtOVP.Text = ""
        '
        'txtOCP
        '
        Me.txtOCP.Location = New System.Drawing.Point(291, 56)
        Me.txtOCP.Name = "txtOCP"
        Me.txtOCP.Size = New System.Drawing.Size(48, 21)
        Me.txtOCP.TabIndex = 10
        Me.txtOCP.Text = ""
        '
        'cmdSetCurrentLimit
        '
        Me.cmdSetCurrentLimit.Location = New System.Drawing.Point(168, 56)
        Me.cmdSetCurrentLimit.Name = "cmdSetCurrentLimit"
        Me.cmdSetCurrentLimit.Size = New System.Drawing.Size(48, 23)
        Me.cmdSetCurrentLimit.TabIndex = 5
        Me.cmdSetCurrentLimit.Text = "set"
        '
        'cmdSetOVP
        '
        Me.cmdSetOVP.Location = New System.Drawing.Point(347, 32)
        Me.cmdSetOVP.Name = "cmdSetOVP"
        Me.cmdSetOVP.Size = New System.Drawing.Size(48, 23)
        Me.cmdSetOVP.TabIndex = 8
        Me.cmdSetOVP.Text = "set"
        '
        'cmdSetOCP
        '
        Me.cmdSetOCP.Location = New System.Drawing.Point(347, 56)
        Me.cmdSetOCP.Name = "cmdSetOCP"
        Me.cmdSetOCP.Size = New System.Drawing.Size(48, 23)
        Me.cmdSetOCP.TabIndex = 11
        Me.cmdSetOCP.Text = "set"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtVoltmeter)
        Me.GroupBox2.Controls.Add(Me.chkTimerMeas)
        Me.GroupBox2.Controls.Add(Me.txtAmmeter)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 88)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Measurement"
        '
        'txtVoltmeter
        '
        Me.txtVoltmeter.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(64, Byte), CType(0, Byte))
        Me.txtVoltmeter.Font = New System.Drawing.Font("Lucida Console", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoltmeter.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(192, Byte), CType(0, Byte))
        Me.txtVoltmeter.Location = New System.Drawing.Point(8, 40)
        Me.txtVoltmeter.Name = "txtVoltmeter"
        Me.txtVoltmeter.Size = New System.Drawing.Size(120, 26)
        Me.txtVoltmeter.TabIndex = 1
        Me.txtVoltmeter.Text = ""
        Me.txtVoltmeter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTimerMeas
        '
        Me.chkTimerMeas.Location = New System.Drawing.Point(8, 16)
        Me.chkTimerMeas.Name = "chkTimerMeas"
        Me.chkTimerMeas.Size = New System.Drawing.Size(288, 24)
        Me.chkTimerMeas.TabIndex = 0
        Me.chkTimerMeas.Text = "Enable timer-driven measurement (1s interval)"
        '
        'txtAmmeter
        '
        Me.txtAmmeter.BackColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(0, Byte))
        Me.txtAmmeter.Font = New System.Drawing.Font("Lucida Console", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmmeter.ForeColor = System.Drawing.Color.Red
        Me.txtAmmeter.Location = New System.Drawing.Point(136, 40)
        Me.txtAmmeter.Name = "txtAmmeter"
        Me.txtAmmeter.Size = New System.Drawing.Size(120, 26)
        Me.txtAmmeter.TabIndex = 2
        Me.txtAmmeter.Text = ""
        Me.txtAmmeter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdResetOutputProtection)
        Me.GroupBox3.Controls.Add(Me.lblStatCV)
        Me.GroupBox3.Controls.Add(Me.chkTimerStat)
        Me.GroupBox3.Controls.Add(Me.lblStatCC)
        Me.GroupBox3.Controls.Add(Me.lblStatOVP)
        Me.GroupBox3.Controls.Add(Me.lblStatOCP)
        Me.GroupBox3.Controls.Add(Me.lblStatUNR)
        Me.GroupBox3.Controls.Add(Me.lblStatCP)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(408, 112)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Status Observation"
        '
        'cmdResetOutputProtection
        '
        Me.cmdResetOutputProtection.Location = New System.Drawing.Point(256, 72)
        Me.cmdResetOutputProtection.Name = "cmdResetOutputProtection"
        Me.cmdResetOutputProtection.Size = New System.Drawing.Size(144, 23)
        Me.cmdResetOutputProtection.TabIndex = 1
        Me.cmdResetOutputProtection.Text = "Reset Output Protection"
        '
        'lblStatCV
        '
        Me.lblStatCV.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(64, Byte), CType(0, Byte))
        Me.lblStatCV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatCV.ForeColor = System.Drawing.Color.Gray
        Me.lblStatCV.Location = New System.Drawing.Point(16, 56)
        Me.lblStatCV.Name = "lblStatCV"
        Me.lblStatCV.Size = New System.Drawing.Size(32, 16)
        Me.lblStatCV.TabIndex = 1
        Me.lblStatCV.Tag = "FF00FF00"
        Me.lblStatCV.Text = "CV"
        Me.lblStatCV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkTimerStat
        '
        Me.chkTimerStat.Location = New System.Drawing.Point(8, 16)
        Me.chkTimerStat.Name = "chkTimerStat"
        Me.chkTimerStat.Size = New System.Drawing.Size(288, 24)
        Me.chkTimerStat.TabIndex = 0
        Me.chkTimerStat.Text = "Enable timer-driven status checking (1s interval)"
        '
        'lblStatCC
        '
        Me.lblStatCC.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(64, Byte), CType(0, Byte))
        Me.lblStatCC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatCC.ForeColor = System.Drawing.Color.Gray
        Me.lblStatCC.Location = New System.Drawing.Point(56, 56)
        Me.lblStatCC.Name = "lblStatCC"
        Me.lblStatCC.Size = New System.Drawing.Size(32, 16)
        Me.lblStatCC.TabIndex = 2
        Me.lblStatCC.Tag = "FF00FF00"
        Me.lblStatCC.Text = "CC"
        Me.lblStatCC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatOVP
        '
        Me.lblStatOVP.BackColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(0, Byte))
        Me.lblStatOVP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatOVP.ForeColor = System.Drawing.Color.Gray
        Me.lblStatOVP.Location = New System.Drawing.Point(96, 56)
        Me.lblStatOVP.Name = "lblStatOVP"
        Me.lblStatOVP.Size = New System.Drawing.Size(32, 16)
        Me.lblStatOVP.TabIndex = 3
        Me.lblStatOVP.Tag = "FFFF0000"
        Me.lblStatOVP.Text = "OVP"
        Me.lblStatOVP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatOCP
        '
        Me.lblStatOCP.BackColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(0, Byte))
        Me.lblStatOCP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatOCP.ForeColor = System.Drawing.Color.Gray
        Me.lblStatOCP.Location = New System.Drawing.Point(136, 56)
        Me.lblStatOCP.Name = "lblStatOCP"
        Me.lblStatOCP.Size = New System.Drawing.Size(32, 16)
        Me.lblStatOCP.TabIndex = 4
        Me.lblStatOCP.Tag = "FFFF0000"
        Me.lblStatOCP.Text = "OCP"
        Me.lblStatOCP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatUNR
        '
        Me.lblStatUNR.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(64, Byte), CType(0, Byte))
        Me.lblStatUNR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatUNR.ForeColor = System.Drawing.Color.Gray
        Me.lblStatUNR.Location = New System.Drawing.Point(176, 56)
        Me.lblStatUNR.Name = "lblStatUNR"
        Me.lblStatUNR.Size = New System.Drawing.Size(32, 16)
        Me.lblStatUNR.TabIndex = 5
        Me.lblStatUNR.Tag = "FF00FF00"
        Me.lblStatUNR.Text = "UNR"
        Me.lblStatUNR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatCP
        '
        Me.lblStatCP.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(64, Byte), CType(0, Byte))
        Me.lblStatCP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatCP.ForeColor = System.Drawing.Color.Gray
        Me.lblStatCP.Location = New System.Drawing.Point(16, 80)
        Me.lblStatCP.Name = "lblStatCP"
        Me.lblStatCP.Size = New System.Drawing.Size(32, 16)
        Me.lblStatCP.TabIndex = 6
        Me.lblStatCP.Tag = "FF00FF00"
        Me.lblStatCP.Text = "CP"
        Me.lblStatCP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timerMeas
        '
        Me.timerMeas.Interval = 1000
        '
        'timerStat
        '
        Me.timerStat.Interval = 1000
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWindow})
        '
        'mnuWindow
        '
        Me.mnuWindow.Index = 0
        Me.mnuWindow.MdiList = True
        Me.mnuWindow.MergeOrder = 2
        Me.mnuWindow.Text = "&Window"
        '
        'frmPanel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(560, 349)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Menu = Me.MainMenu
        Me.Name = "frmPanel"
        Me.Tag = "1"
        Me.Text = "frmPanel"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
