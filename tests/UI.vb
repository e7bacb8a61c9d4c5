' Drives the real forms under Xvfb: starts the main window as the program does, pumps its
' messages, and answers the modal boxes and dialogs that a click opens.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class UI
    Implements IDisposable

    Protected ReadOnly m As New frmMain

    Public Sub New()
        m.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m.IsDisposed Then m.Close()
        m.Dispose()
    End Sub

    ''' <summary>Processes messages, timer ticks included, for the given time.</summary>
    Protected Shared Sub Pump(ByVal ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Runs action and returns the captions of the modal forms it opened. handle gets each one
    ''' and must close it; without handle each is closed as it shows.
    ''' </summary>
    Protected Shared Function WhileModal(ByVal action As Action, Optional ByVal handle As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of Form)
        Dim captions As New List(Of String)
        Dim failure As Exception = Nothing
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                       seen.Add(f)
                                       captions.Add(f.Text)
                                       Try
                                           If handle Is Nothing Then f.Close() Else handle(f)
                                       Catch ex As Exception
                                           failure = ex
                                           f.Close()
                                       End Try
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("in a modal form", failure)
        Return captions
    End Function

    ''' <summary>Opens the session and a panel on N{node}!C{channel}, as a user does.</summary>
    Protected Function UseIt(ByVal node As Integer, ByVal channel As Integer) As frmPanel
        m.cmdOpen.PerformClick()
        m.cboNode.SelectedIndex = node - 1
        m.cboChannel.SelectedIndex = channel - 1
        m.cmdUseIt.PerformClick()
        Return DirectCast(m.ActiveMdiChild, frmPanel)
    End Function

End Class
