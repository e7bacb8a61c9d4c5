' Provides an MDI child window that shows and edits one output channel of a programmable power
' supply through the m_output driver object, sharing the parent frmMain's VISA session (m_vi) and
' its initialization flag (m_ki). RefreshGuiPanel reads the setpoints, protection limits and
' allowed ranges into the controls, while the Set buttons, the enable checkbox and the reset
' button each write one value after checking m_ki.Initialized. Two timers poll readings and status
' flags. Multi-call exchanges hold an exclusive VISA lock with a 2000 ms timeout and release it
' afterwards, and driver errors appear in a message box showing the COM error code in hex.
Option Strict Off
Option Explicit On 
Imports Kikusui.Kikusui4800.Interop

Partial Public Class frmPanel

    Public Sub New()
        MyBase.New()

        'Windows 窗体设计器要求此调用。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Must be assigned before RefreshGuiPanel or any handler runs; every read and write to the
    ''' channel goes through this object.
    ''' </summary>
    Public m_output As IKikusui4800Output
    Public m_strChannelName As String
    Private m_cc As System.Globalization.CultureInfo

    Private Sub frmPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_cc = System.Globalization.CultureInfo.CurrentCulture
    End Sub

    Public Sub RefreshGuiPanel()
        ' With On Error Resume Next a failing query just leaves its control unchanged and
        ' execution continues, so UnlockRsrc is still reached.
        On Error Resume Next

        Dim min, max As Double
        With DirectCast(Me.MdiParent, frmMain)
            ' Holding the exclusive lock for all the queries keeps other sessions' commands from
            ' interleaving with them; the call waits up to 2000 ms for the lock.
            .m_vi.LockRsrc(Ivi.Visa.Interop.AccessMode.EXCLUSIVE_LOCK, 2000, "")

            m_output.QueryVoltageLevelMinMax(min, max)
            ttToolTip.SetToolTip(txtVoltageLevel, min.ToString("0.000") & " ~ " & max.ToString("0.000"))
            ' The OVP hint is the voltage range scaled by 1.1, e.g. a 0 to 35 range shows "0.000 ~
            ' 38.500"; the OCP hint below scales the current range the same way.
            ttToolTip.SetToolTip(txtOVP, (1.1 * min).ToString("0.000") & " ~ " & (1.1 * max).ToString("0.000"))
            m_output.QueryCurrentLimitMinMax(min, max)
            ttToolTip.SetToolTip(txtCurrentLimit, min.ToString("0.000") & " ~ " & max.ToString("0.000"))
            ttToolTip.SetToolTip(txtOCP, (1.1 * min).ToString("0.000") & " ~ " & (1.1 * max).ToString("0.000"))

            txtVoltageLevel.Text = m_output.VoltageLevel.ToString("0.000")
            txtCurrentLimit.Text = m_output.CurrentLimit.ToString("0.000")
            txtOVP.Text = m_output.OVPLimit.ToString("0.000")
            txtOCP.Text = m_output.OCPLimit.ToString("0.000")
            ' Changing Checked here raises chkOutputEnabled_CheckedChanged, which writes the value
            ' just read back to the device.
            If m_output.Enabled Then
                chkOutputEnabled.Checked = True
            Else
                chkOutputEnabled.Checked = False
            End If

            .m_vi.UnlockRsrc()
        End With
    End Sub

    Private Sub frmPanel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' When Tag holds True, closing is turned into minimizing, so the form and its timers stay
        ' alive.
        If Me.Tag Then
            e.Cancel = True
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub

#Region "Settings"

    Private Sub cmdSetVoltageLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetVoltageLevel.Click
        With DirectCast(Me.MdiParent, frmMain)
            ' Without an initialized driver the click does nothing, and the text box keeps
            ' whatever the user typed.
            If Not .m_ki.Initialized Then Exit Sub
            Try
                m_output.VoltageLevel = Convert.ToDouble(txtVoltageLevel.Text)
            Catch ex As Exception
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    ' Convert.ToString(code, 16) gives the two's-complement hex of the HRESULT, so
                    ' a negative code such as -2147467259 shows as "80004005".
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End With
    End Sub

    Private Sub cmdSetCurrentLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetCurrentLimit.Click
        With DirectCast(Me.MdiParent, frmMain)
            If Not .m_ki.Initialized Then Exit Sub
            Try
                m_output.CurrentLimit = Convert.ToDouble(txtCurrentLimit.Text)
            Catch ex As Exception
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End With
    End Sub

    Private Sub cmdSetOVP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetOVP.Click
        With DirectCast(Me.MdiParent, frmMain)
            If Not .m_ki.Initialized Then Exit Sub
            Try
                m_output.OVPLimit = Convert.ToDouble(txtOVP.Text)
            Catch ex As Exception
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End With
    End Sub

    Private Sub cmdSetOCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetOCP.Click
        With DirectCast(Me.MdiParent, frmMain)
            If Not .m_ki.Initialized Then Exit Sub
            Try
                m_output.OCPLimit = Convert.ToDouble(txtOCP.Text)
            Catch ex As Exception
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End With
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOCP.KeyPress, txtCurrentLimit.KeyPress, txtOVP.KeyPress, txtVoltageLevel.KeyPress
        ' Digits, the culture's plus, minus and decimal characters, and Backspace pass through;
        ' exponent letters and group separators are blocked.
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = m_cc.NumberFormat.PositiveSign Or _
            e.KeyChar = m_cc.NumberFormat.NegativeSign Or e.KeyChar = m_cc.NumberFormat.NumberDecimalSeparator Or e.KeyChar = ControlChars.Back Then Exit Sub
        ' Marking the key handled drops it; text pasted into the box bypasses this filter, so the
        ' Set handlers still rely on their parse error handling.
        e.Handled = True
    End Sub

#End Region

    Private Sub chkOutputEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOutputEnabled.CheckedChanged
        With DirectCast(Me.MdiParent, frmMain)
            If Not .m_ki.Initialized Then Exit Sub
            Try
                m_output.Enabled = chkOutputEnabled.Checked
            Catch ex As Exception
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End With
    End Sub

#Region "Measurement"

    Private Sub chkTimerMeas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimerMeas.CheckedChanged
        ' The timers run only while their checkboxes are ticked; the tick handlers clear the boxes
        ' to stop polling after a failure.
        timerMeas.Enabled = chkTimerMeas.Checked
    End Sub

    Private Sub chkTimerStat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimerStat.CheckedChanged
        timerStat.Enabled = chkTimerStat.Checked
    End Sub

    Private Sub timerMeas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerMeas.Tick
        With DirectCast(Me.MdiParent, frmMain)
            Dim ammeter, voltmeter As Double
            Dim locked As Boolean
            If Not .m_ki.Initialized Then Exit Sub

            Try
                .m_vi.LockRsrc(Ivi.Visa.Interop.AccessMode.EXCLUSIVE_LOCK, 2000, "")
                ' Set only after LockRsrc returns, so Finally releases a lock only when one was
                ' actually acquired.
                locked = True

                voltmeter = m_output.Measure(Kikusui4800MeasurementTypeEnum.Kikusui4800MeasurementTypeVoltage)
                ' Both readings are taken under one lock, so they come from the same exclusive
                ' exchange.
                ammeter = m_output.Measure(Kikusui4800MeasurementTypeEnum.Kikusui4800MeasurementTypeCurrent)
                txtVoltmeter.Text = voltmeter.ToString("0.000") & "V"
                txtAmmeter.Text = ammeter.ToString("0.000") & "A"

            Catch ex As Exception
                ' Stopping the timer before MessageBox matters because the modal box keeps
                ' dispatching messages, and further ticks would stack up more error boxes.
                chkTimerMeas.Checked = False
                chkTimerMeas_CheckedChanged(sender, e)
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If

            Finally
                If locked Then .m_vi.UnlockRsrc()
            End Try
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Maps a driver state index to the indicator label that displays it; timerStat_Tick passes
    ''' only the six states listed here.
    ''' </summary>
    Private Function GetStateLabel(ByVal state As Integer) As Label
        Select Case state
            Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateCv
                Return lblStatCV
            Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateCc
                Return lblStatCC
            Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateOvp
                Return lblStatOVP
            Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateOcp
                Return lblStatOCP
            Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateUnr
                Return lblStatUNR
            Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateCp
                Return lblStatCP
            Case Else
                Debug.Assert(False)
        End Select
    End Function

    Private Sub timerStat_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerStat.Tick
        With DirectCast(Me.MdiParent, frmMain)
            Dim lblstat As Label
            Dim locked As Boolean
            If Not .m_ki.Initialized Then Exit Sub

            Try
                .m_vi.LockRsrc(Ivi.Visa.Interop.AccessMode.EXCLUSIVE_LOCK, 2000, "")
                locked = True

                ' Walks the state indices from 0 to Cp, querying those up to Unr and Cp itself.
                For ii As Integer = 0 To Kikusui4800OutputStateEnum.Kikusui4800OutputStateCp
                    If ii <= Kikusui4800OutputStateEnum.Kikusui4800OutputStateUnr Or ii = Kikusui4800OutputStateEnum.Kikusui4800OutputStateCp Then
                        lblstat = GetStateLabel(ii)
                        If m_output.QueryState(ii) Then
                            ' The label's Tag holds its "on" color as a hex ARGB string, e.g.
                            ' "FF00FF00" parses to opaque green; inactive states are drawn dark
                            ' gray.
                            lblstat.ForeColor = System.Drawing.Color.FromArgb(Convert.ToInt32(lblstat.Tag, 16))
                        Else
                            lblstat.ForeColor = System.Drawing.Color.DarkGray
                        End If
                    Else
                        ' Indices between Unr and Cp have no indicator, so the counter jumps to Cp
                        ' - 1 and Next then lands directly on Cp.
                        ii = Kikusui4800OutputStateEnum.Kikusui4800OutputStateCp - 1
                    End If
                Next

            Catch ex As Exception
                ' The same failure handling as the measurement timer: the status polling stops
                ' first, then the error is shown once.
                chkTimerStat.Checked = False
                chkTimerStat_CheckedChanged(sender, e)
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If

            Finally
                If locked Then .m_vi.UnlockRsrc()
            End Try
        End With
    End Sub

    Private Sub cmdResetOutputProtection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetOutputProtection.Click
        With DirectCast(Me.MdiParent, frmMain)
            If Not .m_ki.Initialized Then Exit Sub
            Try
                ' Issued as a single call without taking the VISA lock, like the other one-value
                ' writes in this form.
                m_output.ResetOutputProtection()
            Catch ex As Exception
                If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                    MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End With
    End Sub
End Class
