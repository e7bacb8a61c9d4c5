Imports System.Collections.Generic
Imports System.Drawing
Imports System.Globalization
Imports System.Reflection

Public Class PanelTests
    Inherits UI

    ''' <summary>
    ''' Compared with ForeColor.ToArgb(), which is a signed Integer; these hex literals set the sign
    ''' bit, so they compare equal as Integers.
    ''' </summary>
    Private Shared ReadOnly Green As Integer = &HFF00FF00
    Private Shared ReadOnly Red As Integer = &HFFFF0000
    Private Shared ReadOnly Dark As Integer = Color.DarkGray.ToArgb()

    Private Shared Sub SetValue(ByVal box As TextBox, ByVal value As String, ByVal setButton As Button)
        box.Text = value
        setButton.PerformClick()
    End Sub

    Private Shared Function Lit(ByVal p As frmPanel) As Integer()
        ' Same order as the output-state enum: CV, CC, OVP, OCP, UNR, CP.
        Return {p.lblStatCV, p.lblStatCC, p.lblStatOVP, p.lblStatOCP, p.lblStatUNR, p.lblStatCP}.Select(Function(l) l.ForeColor.ToArgb()).ToArray()
    End Function

''' <summary>A panel on N1!C1, whose load is 10 ohms, switched on at 5 V.</summary>
    Private Function OnAt5V() As frmPanel
        ' N1!C1 has a 35 V / 3 A range and starts with a 3 A limit and 38.5 V OVP, so 5 V on 10
        ' ohms gives 0.5 A in CV without tripping.
        Dim p As frmPanel = UseIt(1, 1)
        SetValue(p.txtVoltageLevel, "5", p.cmdSetVoltageLevel)
        p.chkOutputEnabled.Checked = True
        Return p
    End Function

    <Fact>
    Public Sub SettingsAreWrittenAndShownByANewPanel()
        Dim p As frmPanel = UseIt(1, 1)
        ' Ranges follow the output: voltage 0 to 35, OVP up to 1.1 × 35 = 38.5, current 0 to 3,
        ' OCP up to 1.1 × 3 = 3.3.
        Assert.Equal("0.000 ~ 35.000", p.ttToolTip.GetToolTip(p.txtVoltageLevel))
        Assert.Equal("0.000 ~ 38.500", p.ttToolTip.GetToolTip(p.txtOVP))
        Assert.Equal("0.000 ~ 3.000", p.ttToolTip.GetToolTip(p.txtCurrentLimit))
        Assert.Equal("0.000 ~ 3.300", p.ttToolTip.GetToolTip(p.txtOCP))
        ' ToString uses the current culture's decimal separator, matching how the panel parses the
        ' box.
        SetValue(p.txtVoltageLevel, 12.5.ToString(), p.cmdSetVoltageLevel)
        SetValue(p.txtCurrentLimit, 1.5.ToString(), p.cmdSetCurrentLimit)
        SetValue(p.txtOVP, "20", p.cmdSetOVP)
        SetValue(p.txtOCP, "2", p.cmdSetOCP)
        Assert.Equal(12.5, p.m_output.VoltageLevel)

        ' The new panel must read its boxes back from the driver's output, since the closed panel
        ' no longer holds the values.
        m.cmdClose.PerformClick()
        p = UseIt(1, 1)
        Assert.Equal({12.5.ToString("0.000"), 1.5.ToString("0.000"), 20.ToString("0.000"), 2.ToString("0.000")},
                     {p.txtVoltageLevel.Text, p.txtCurrentLimit.Text, p.txtOVP.Text, p.txtOCP.Text})
    End Sub

    <Fact>
    Public Sub AnEmptyOrOutOfRangeSettingShowsAnErrorAndChangesNothing()
        Dim p As frmPanel = UseIt(1, 1)
        ' Each limit is just above its maximum: 36 > 35, 3.1 > 3, 38.6 > 38.5 and 3.4 > 3.3.
        Dim cases = {Tuple.Create(p.txtVoltageLevel, p.cmdSetVoltageLevel, 36.0, "VoltageLevel"),
                     Tuple.Create(p.txtCurrentLimit, p.cmdSetCurrentLimit, 3.1, "CurrentLimit"),
                     Tuple.Create(p.txtOVP, p.cmdSetOVP, 38.6, "OVPLimit"),
                     Tuple.Create(p.txtOCP, p.cmdSetOCP, 3.4, "OCPLimit")}
        For Each c In cases
            ' CallByName reads the property named in Item4 late-bound, so one loop covers all four
            ' settings.
            Dim before As Double = CallByName(p.m_output, c.Item4, CallType.Get)
            Assert.Equal({""}, WhileModal(Sub() SetValue(c.Item1, "", c.Item2)))
            ' The driver's range check raises 0x80070057, and the value read before must still be
            ' in place.
            Assert.Equal({"error 0x80070057"}, WhileModal(Sub() SetValue(c.Item1, c.Item3.ToString(), c.Item2)))
            Assert.Equal(before, CallByName(p.m_output, c.Item4, CallType.Get))
        Next
    End Sub

    <Fact>
    Public Sub OutputEnabledSwitchesTheOutput()
        Dim p As frmPanel = UseIt(2, 1)
        ' Node 2, channel 1 sits at 0 V, so switching it on trips no protection and Enabled stays
        ' true.
        p.chkOutputEnabled.Checked = True
        Assert.True(p.m_output.Enabled)
        p.RefreshGuiPanel()
        Assert.True(p.chkOutputEnabled.Checked)
        p.chkOutputEnabled.Checked = False
        Assert.False(p.m_output.Enabled)
    End Sub

    <Fact>
    Public Sub MeasurementShowsTheVoltageAndCurrentEachSecond()
        Dim p As frmPanel = OnAt5V()
        p.chkTimerMeas.Checked = True
        ' 1300 ms leaves room for at least one tick of a one-second timer.
        Pump(1300)
        Assert.Equal(5.ToString("0.000") & "V", p.txtVoltmeter.Text)
        ' 5 V across 10 ohms draws 0.5 A, below the 3 A limit, so the output is in CV.
        Assert.Equal(0.5.ToString("0.000") & "A", p.txtAmmeter.Text)

        ' A 0.2 A limit is below the 0.5 A the load would draw, so the output goes to CC and the
        ' voltage falls to 0.2 × 10 = 2 V.
        SetValue(p.txtCurrentLimit, 0.2.ToString(), p.cmdSetCurrentLimit)
        Pump(1100)
        Assert.Equal(2.ToString("0.000") & "V", p.txtVoltmeter.Text)
        Assert.Equal(0.2.ToString("0.000") & "A", p.txtAmmeter.Text)
    End Sub

    <Fact>
    Public Sub ALockTimeoutUnticksTheTimerBoxAndShowsOnce()
        Dim p As frmPanel = UseIt(1, 1)
        ' Another client holds the instrument, so each tick's own lock request times out.
        Dim other As New Ivi.Visa.Interop.VisaSession
        other.LockRsrc(Ivi.Visa.Interop.AccessMode.EXCLUSIVE_LOCK, 2000, "")
        Try
            For Each box As CheckBox In {p.chkTimerMeas, p.chkTimerStat}
                Assert.Equal({"error 0xbfff0015"}, WhileModal(Sub()
                                                                  box.Checked = True
                                                                  Pump(2500)
                                                              End Sub))
                ' Each timer box must untick itself after the failure, and the assertion above
                ' allows a single message for 2.5 s of ticks.
                Assert.False(box.Checked)
            Next
        Finally
            ' The lock owner is shared, so it must be released even on failure, or later tests
            ' would time out too.
            other.UnlockRsrc()
        End Try
    End Sub

    <Fact>
    Public Sub StatusLightsTheIndicatorsFromTheOutputState()
        Dim p As frmPanel = OnAt5V()
        p.chkTimerStat.Checked = True
        Pump(1300)
        ' At 5 V / 0.5 A only CV is lit.
        Assert.Equal({Green, Dark, Dark, Dark, Dark, Dark}, Lit(p))

        SetValue(p.txtCurrentLimit, 0.2.ToString(), p.cmdSetCurrentLimit)
        Pump(1100)
        ' The 0.2 A limit puts the output in CC.
        Assert.Equal({Dark, Green, Dark, Dark, Dark, Dark}, Lit(p))

        ' An OVP of 4 V is below the 5 V setting while on, so it trips and switches the output
        ' off; CV and CC then read false and only OVP shows red.
        SetValue(p.txtOVP, "4", p.cmdSetOVP)
        Pump(1100)
        Assert.Equal({Dark, Dark, Red, Dark, Dark, Dark}, Lit(p))
    End Sub

    <Fact>
    Public Sub ResetOutputProtectionClearsATrip()
        Dim p As frmPanel = OnAt5V()
        ' An OCP of 0.4 A is below the 0.5 A drawn, so it trips at once and switches the output
        ' off.
        SetValue(p.txtOCP, 0.4.ToString(), p.cmdSetOCP)
        p.chkTimerStat.Checked = True
        Pump(1300)
        Assert.Equal(Red, p.lblStatOCP.ForeColor.ToArgb())

        ' This clears the trip flags only; the output stays off, so every indicator reads dark.
        p.cmdResetOutputProtection.PerformClick()
        Pump(1100)
        Assert.Equal(Dark, p.lblStatOCP.ForeColor.ToArgb())
    End Sub

    <Fact>
    Public Sub SettingBoxesTakeOnlyNumberKeys()
        Dim p As frmPanel = UseIt(1, 1)
        Dim nf As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
        ' OnKeyPress is protected, so it is called through reflection to run the box's KeyPress
        ' handling as a typed key would.
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each box As TextBox In {p.txtVoltageLevel, p.txtCurrentLimit, p.txtOVP, p.txtOCP}
            For Each key As Char In "7" & nf.PositiveSign & nf.NegativeSign & nf.NumberDecimalSeparator & ControlChars.Back & "a %"
                Dim e As New KeyPressEventArgs(key)
                onKeyPress.Invoke(box, {e})
                ' Digits, the culture's signs and decimal separator and Backspace must pass;
                ' letters, space and percent must be marked handled, that is refused.
                Assert.Equal("a %".Contains(key), e.Handled)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ClosingAPanelMinimizesItAndTheWindowMenuListsIt()
        Dim p As frmPanel = UseIt(1, 1)
        ' Closing a panel must only minimize it, keeping it undisposed and among the MDI children.
        p.Close()
        ' Lets the queued close and minimize messages run before the checks.
        Application.DoEvents()
        Assert.False(p.IsDisposed)
        Assert.Equal(FormWindowState.Minimized, p.WindowState)
        Assert.Contains(p, m.MdiChildren)
        ' Mono keeps the merged menu bar on the active child; opening a menu raises its Popup.
        Dim windowMenu As MenuItem = p.MergedMenu.MenuItems.Cast(Of MenuItem).Single(Function(i) i.Text = "&Window")
        ' OnPopup is protected; calling it through reflection raises Popup as opening the menu
        ' would.
        GetType(MenuItem).GetMethod("OnPopup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(windowMenu, {EventArgs.Empty})
        ' The window list must hold an entry whose text ends with the panel's caption.
        Assert.Contains(windowMenu.MenuItems.Cast(Of MenuItem), Function(i) i.Text.EndsWith(p.Text))
    End Sub

End Class
