' An MDI main window that opens a Kikusui4800 driver session on the typed I/O resource and then
' shows one frmPanel child per node and channel pair. Open initializes the driver, switches the
' buttons, shows model and firmware in the status bar and empties the instrument error queue. Use
' It restores an existing panel for the chosen pair or builds one bound to that driver output.
' Close shuts every panel and then the driver, and form closing runs the same steps. The driver
' object m_ki is created once in the constructor and shared by every handler, which reuse it
' across open and close cycles.
Imports Ivi.Visa.Interop
Imports Kikusui.Kikusui4800.Interop


Partial Public Class frmMain

    Public Sub New()
        MyBase.New()

        '
        ' Add any constructor code after InitializeComponent(...) call
        '
        InitializeComponent()
        ' The driver is created late-bound from its COM ProgID and is not recreated by
        ' cmdClose_Click.
        m_ki = CreateObject("Kikusui4800.Kikusui4800")
    End Sub

    ''' <summary>
    ''' Assigned from m_ki.VisaSession after each Initialize call.
    ''' </summary>
    Public m_vi As Ivi.Visa.Interop.IVisaSession
    Public m_ki As Kikusui.Kikusui4800.Interop.IKikusui4800
    ''' <summary>
    ''' Supplies the default resource text and the option string passed to Initialize.
    ''' </summary>
    Public m_appOptions As New clsAppOptions

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtIoResource.Text = m_appOptions.m_strIoResource
        ' The lists offer nodes 1 to 36 and channels 1 to 4, so selected index plus one is the
        ' number used in cmdUseIt_Click.
        For i As Integer = 0 To 35
            cboNode.Items.Add((i + 1).ToString)
        Next
        cboNode.SelectedIndex = 0

        For i As Integer = 0 To 3
            cboChannel.Items.Add((i + 1).ToString)
        Next
        cboChannel.SelectedIndex = 0

    End Sub

    Private Sub cmdUseIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUseIt.Click
        Dim node As Integer
        Dim channel As Integer
        Dim outputName As String
        Dim newMDIChild As frmPanel
        Dim exc As Exception


        node = cboNode.SelectedIndex + 1
        channel = cboChannel.SelectedIndex + 1

        ' For example, node index 2 and channel index 0 give "N3!C1", which is both the driver
        ' output name and the key for finding an open panel.
        outputName = String.Format("N{0}!C{1}", node, channel)

        ' A panel already open for this output is only restored, so no output gets two panels;
        ' every MDI child is cast to frmPanel here.
        For Each m As frmPanel In Me.MdiChildren
            If (m.m_strChannelName = outputName) Then
                m.WindowState = FormWindowState.Normal
                Return
            End If
        Next

        Try
            newMDIChild = New frmPanel
            newMDIChild.m_output = m_ki.Outputs(outputName)
            newMDIChild.m_strChannelName = outputName
            newMDIChild.MdiParent = Me
            newMDIChild.Show()
            ' The title is set after Show and gives OPType in hexadecimal, for example 18 becomes
            ' "12".
            newMDIChild.Text = outputName + " - " + newMDIChild.m_output.TrackName + " (optype 0x" + Convert.ToString(newMDIChild.m_output.OPType, 16) + ")"
            newMDIChild.RefreshGuiPanel()
        Catch exc
            ' COM errors put their HRESULT in hexadecimal in the message box caption.
            If (TypeOf exc Is System.Runtime.InteropServices.COMException) Then
                MessageBox.Show(exc.Message, "error 0x" + Convert.ToString(CType(exc, System.Runtime.InteropServices.COMException).ErrorCode, 16))
            Else
                MessageBox.Show(exc.Message)
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Dim ex As Exception
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Arguments follow the IVI Initialize order: resource, ID query on, reset off, option
            ' string.
            m_ki.Initialize(txtIoResource.Text, True, False, m_appOptions.m_strOptionString)

            m_vi = m_ki.VisaSession
            ' Buttons change only when the driver reports a live session, and the options menu
            ' stays locked while it is open.
            If (m_ki.Initialized = True) Then
                cmdOpen.Enabled = False
                cmdUseIt.Enabled = True
                mnuOptionsInstr.Enabled = False
            End If

            Dim id As Ivi.Driver.Interop.IIviDriverIdentity = m_ki.Identity
            sbStatusBar.Panels.Item(0).Text = id.InstrumentModel + " VER" + id.InstrumentFirmwareRevision
            id = Nothing


            Dim errorCode As Integer
            Dim errorMessage As String

            ' Each ErrorQuery call takes one entry, and the loop runs at least once and stops at
            ' code 0.
            Do
                m_ki.Utility.ErrorQuery(errorCode, errorMessage)
            Loop While (errorCode <> 0)

            Return

        Catch ex
            If (TypeOf ex Is System.Runtime.InteropServices.COMException) Then
                MessageBox.Show(ex.Message, "error 0x" + Convert.ToString(CType(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
            Else
                MessageBox.Show(ex.Message)
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing a child removes it from MdiChildren, so index 0 is taken each time until none
        ' remain.
        While (Me.MdiChildren.Length > 0)
            Dim childForm As Form = Me.MdiChildren(0)
            childForm.Tag = "0"
            childForm.Close()
        End While

        ' The Initialized check lets this handler also run when nothing was opened, as on form
        ' closing.
        If (m_ki.Initialized = True) Then
            m_ki.Close()
        End If

        cmdOpen.Enabled = True
        cmdUseIt.Enabled = False
        mnuOptionsInstr.Enabled = True

        sbStatusBar.Panels.Item(0).Text = ""

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Reusing the Close handler tears down panels and driver; Cancel is forced False so the
        ' window still closes.
        cmdClose_Click(sender, e)
        e.Cancel = False
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    Private Sub cmdErrorQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdErrorQuery.Click
        Dim errorQueryDlg As New frmErrorQuery

        errorQueryDlg.ShowDialog(Me)
    End Sub


    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        If (m_ki.Initialized = False) Then
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor

            ' After the instrument reset every panel rereads its output, then the error queue is
            ' emptied as in Open.
            m_ki.Utility.Reset()

            For i As Integer = 0 To Me.MdiChildren.Length - 1
                Dim m As frmPanel = CType(Me.MdiChildren(i), frmPanel)
                m.RefreshGuiPanel()
            Next


            Dim errorCode As Integer
            Dim errorMessage As String

            Do
                m_ki.Utility.ErrorQuery(errorCode, errorMessage)
            Loop While (errorCode <> 0)

        Catch ex As Exception
            If (TypeOf ex Is System.Runtime.InteropServices.COMException) Then
                MessageBox.Show(ex.Message, "error 0x" + Convert.ToString(CType(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
            Else
                MessageBox.Show(ex.Message)
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub mnuOptionsInstr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsInstr.Click
        Dim optionsDlg As New frmOptions

        optionsDlg.ShowDialog(Me)
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim aboutDlg As New frmAbout

        aboutDlg.ShowDialog(Me)
    End Sub


End Class
