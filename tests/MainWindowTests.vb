Imports System.Collections.Generic

Public Class MainWindowTests
    Inherits UI

    <Fact>
    Public Sub StartShowsTheOptionsResourceAndTheOutputLists()
        Assert.Equal("VPanel for VB.NET", m.Text)
        Assert.Equal(m.m_appOptions.m_strIoResource, m.txtIoResource.Text)
        Assert.Equal(36, m.cboNode.Items.Count)
        Assert.Equal("36", m.cboNode.Items(35))
        ' Item 35 is "36", so SelectedIndex n picks node n + 1, which later tests rely on.
        Assert.Equal(4, m.cboChannel.Items.Count)
        Assert.False(m.cmdUseIt.Enabled)
    End Sub

    <Fact>
    Public Sub OpenStartsTheSessionAndEmptiesTheErrorQueue()
        Dim code As Integer
        m.cmdOpen.PerformClick()
        Try
            ' 99 V is above N1!C1's 35 V maximum, so the driver queues a -222 entry and throws;
            ' Close leaves that queue as it is, so the later check for code 0 relies on the second
            ' Open starting with an empty queue.
            m.m_ki.Outputs("N1!C1").VoltageLevel = 99
        Catch ex As Runtime.InteropServices.COMException
        End Try
        m.cmdClose.PerformClick()

        m.cmdOpen.PerformClick()
        ' Built from the driver's InstrumentModel and InstrumentFirmwareRevision, "PS4800-SIM" and
        ' "1.00".
        Assert.Equal("PS4800-SIM VER1.00", m.sbStatusBar.Panels(0).Text)
        Assert.False(m.cmdOpen.Enabled)
        Assert.False(m.mnuOptionsInstr.Enabled)
        Assert.True(m.cmdUseIt.Enabled)
        ' The literal "" is passed ByRef, so VB hands over a temporary and the returned message is
        ' dropped; only the code is checked.
        m.m_ki.Utility.ErrorQuery(code, "")
        Assert.Equal(0, code)
    End Sub

    <Fact>
    Public Sub OpenWithABadResourceShowsAnErrorAndChangesNothing()
        ' An empty name fails Initialize's resource pattern, which throws 0xBFFF0011; nothing may
        ' change because of that failed Open.
        m.txtIoResource.Text = ""
        Assert.Equal({"error 0xbfff0011"}, WhileModal(Sub() m.cmdOpen.PerformClick()))
        Assert.True(m.cmdOpen.Enabled)
        Assert.False(m.cmdUseIt.Enabled)
        Assert.Equal("", m.sbStatusBar.Panels(0).Text)
    End Sub

    <Fact>
    Public Sub UseItOpensOnePanelPerOutput()
        Dim p As frmPanel = UseIt(2, 2)
        ' Node 2 has two 18 V / 5 A channels; the title shows the output name, its track name and
        ' opType &H22 in hex, and the current limit starts at the 5 A maximum.
        Assert.Equal("N2!C2 - Track2-2 (optype 0x22)", p.Text)
        Assert.Equal("0.000", p.txtVoltageLevel.Text)
        Assert.Equal("5.000", p.txtCurrentLimit.Text)

        ' A second Use It on an output that already has a panel must not add a child; it restores
        ' the minimized one.
        p.WindowState = FormWindowState.Minimized
        m.cmdUseIt.PerformClick()
        Assert.Single(m.MdiChildren)
        Assert.Equal(FormWindowState.Normal, p.WindowState)
    End Sub

    <Fact>
    Public Sub UseItOnAMissingOutputShowsAnError()
        m.cmdOpen.PerformClick()
        ' Index 4 is node 5, which the bus lacks (it has nodes 1 to 3), so Outputs throws
        ' 0x80070057 and no panel opens.
        m.cboNode.SelectedIndex = 4
        Assert.Equal({"error 0x80070057"}, WhileModal(Sub() m.cmdUseIt.PerformClick()))
        Assert.Empty(m.MdiChildren)
    End Sub

    <Fact>
    Public Sub ResetRestoresTheDefaultsInEveryPanel()
        Dim p As frmPanel = UseIt(1, 1)
        ' Writing through m_output bypasses the panel, so RefreshGuiPanel is needed before the box
        ' shows 12.000.
        p.m_output.VoltageLevel = 12
        p.RefreshGuiPanel()
        Assert.Equal("12.000", p.txtVoltageLevel.Text)

        ' No refresh is called here, so the Reset button itself must update the open panels after
        ' the driver restores voltage 0.
        m.cmdReset.PerformClick()
        Assert.Equal("0.000", p.txtVoltageLevel.Text)
        Assert.Equal(0.0, p.m_output.VoltageLevel)
    End Sub

    <Fact>
    Public Sub ErrorQueryListsTheQueueUntilCodeZero()
        Dim entries As Object() = Nothing
        m.cmdOpen.PerformClick()
        Try
            ' 4 A exceeds N1!C1's 3 A maximum, queueing one -222 entry; the dialog lists it, then
            ' the closing "0, No error", hence two entries.
            m.m_ki.Outputs("N1!C1").CurrentLimit = 4
        Catch ex As Runtime.InteropServices.COMException
        End Try
        WhileModal(Sub() m.cmdErrorQuery.PerformClick(),
                   Sub(f)
                       entries = DirectCast(f, frmErrorQuery).lstErrors.Items.Cast(Of Object).ToArray()
                       DirectCast(f, frmErrorQuery).cmdOK.PerformClick()
                   End Sub)
        Assert.Equal(2, entries.Length)
        Assert.StartsWith("-222, Data out of range", entries(0).ToString())
        Assert.Equal("0, No error", entries(1))
    End Sub

    <Fact>
    Public Sub ErrorQueryBeforeOpenShowsAnError()
        ' Under Mono the dialog counts as shown while its Load runs; it must close by itself.
        Dim captions As List(Of String) = WhileModal(Sub() m.cmdErrorQuery.PerformClick(),
                                                     Sub(f)
                                                         ' Other forms here are message boxes and are closed;
                                                         ' frmErrorQuery is left alone because before Open
                                                         ' the driver throws 0x80004005 and its Load closes
                                                         ' it.
                                                         If Not TypeOf f Is frmErrorQuery Then f.Close()
                                                     End Sub)
        Assert.Contains("error 0x80004005", captions)
        ' Only the main window may remain once the error has been shown.
        Assert.Single(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub CloseClosesEveryPanelAndTheSession()
        ' Close is pressed before any session exists, and the steps after it must still work.
        m.cmdClose.PerformClick()
        UseIt(1, 1)
        ' Index 2 is node 3, so a second, different output gets its own panel before Close tears
        ' both down.
        m.cboNode.SelectedIndex = 2
        m.cmdUseIt.PerformClick()
        m.cmdClose.PerformClick()
        Assert.Empty(m.MdiChildren)
        Assert.False(m.m_ki.Initialized)
        Assert.True(m.cmdOpen.Enabled)
        Assert.True(m.mnuOptionsInstr.Enabled)
        Assert.False(m.cmdUseIt.Enabled)
        Assert.Equal("", m.sbStatusBar.Panels(0).Text)
    End Sub

    <Fact>
    Public Sub OptionsEditTheResourceAndOptionStringThatOpenUses()
        WhileModal(Sub() m.mnuOptionsInstr.PerformClick(),
                   Sub(f)
                       With DirectCast(f, frmOptions)
                           Assert.Equal("GPIB0::1::INSTR", .txtIoResource.Text)
                           .txtIoResource.Text = "GPIB0::7::INSTR"
                           ' "Colour=Red" is not among the driver's option names, so it can only
                           ' fail at Open; GPIB0::7::INSTR itself matches the resource pattern.
                           .txtOptionString.Text = "Colour=Red"
                           .cmdCancel.PerformClick()
                       End With
                   End Sub)
        Assert.Equal("GPIB0::1::INSTR", m.txtIoResource.Text)

        WhileModal(Sub() m.mnuOptionsInstr.PerformClick(),
                   Sub(f)
                       With DirectCast(f, frmOptions)
                           .txtIoResource.Text = "GPIB0::7::INSTR"
                           .txtOptionString.Text = "Colour=Red"
                           .cmdOK.PerformClick()
                       End With
                   End Sub)
        Assert.Equal("GPIB0::7::INSTR", m.txtIoResource.Text)
        Assert.Equal("GPIB0::7::INSTR", m.m_appOptions.m_strIoResource)
        ' The failure with 0x80070057 shows that Open passed the stored option string to
        ' Initialize.
        Assert.Equal({"error 0x80070057"}, WhileModal(Sub() m.cmdOpen.PerformClick()))
    End Sub

    <Fact>
    Public Sub AboutNamesTheProgramAndItsVersion()
        Dim title As String = Nothing, version As String = Nothing
        WhileModal(Sub() m.mnuHelpAbout.PerformClick(),
                   Sub(f)
                       title = DirectCast(f, frmAbout).lblTitle.Text
                       version = DirectCast(f, frmAbout).lblVersion.Text
                       f.Close()
                   End Sub)
        Assert.Equal("VPanel for VB.NET", title)
        Assert.Equal("Version 1.0.0.0", version)
    End Sub

    <Fact>
    Public Sub ExitTearsDownAndClosesTheWindow()
        UseIt(1, 1)
        ' Exit must dispose the main window and also close the driver session, checked through
        ' m_ki afterwards.
        m.mnuFileExit.PerformClick()
        Assert.True(m.IsDisposed)
        Assert.False(m.m_ki.Initialized)
    End Sub

End Class
