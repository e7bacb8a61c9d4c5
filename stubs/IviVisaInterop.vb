' Stand-in for the VISA COM interop (Ivi.Visa.Interop): only the members VPanel calls.
' The session does no I/O; it keeps the exclusive lock that the panels take around their reads.
Imports System.Runtime.InteropServices

Namespace Ivi.Visa.Interop

    Public Enum AccessMode
        EXCLUSIVE_LOCK = 1
    End Enum

    Public Interface IVisaSession
        Function LockRsrc(ByVal type As AccessMode, ByVal lockTimeout As Integer, ByVal requestedKey As String) As String
        Sub UnlockRsrc()
    End Interface

    Public Class VisaSession
        Implements IVisaSession

        Friend m_open As Boolean = True
        ' The one simulated instrument: its exclusive lock belongs to one open session at a time,
        ' which may nest it, and another session's request for it times out.
        Private Shared s_owner As VisaSession
        Private m_locks As Integer

        Public Function LockRsrc(ByVal type As AccessMode, ByVal lockTimeout As Integer, ByVal requestedKey As String) As String Implements IVisaSession.LockRsrc
            If Not m_open Then Throw New COMException("Session is closed.", &HBFFF000E)
            If s_owner IsNot Nothing AndAlso s_owner IsNot Me AndAlso s_owner.m_open Then Throw New COMException("Timeout expired before the lock was granted.", &HBFFF0015)
            s_owner = Me
            m_locks += 1
            Return requestedKey
        End Function

        Public Sub UnlockRsrc() Implements IVisaSession.UnlockRsrc
            If m_locks = 0 Then Throw New COMException("The session is not locked.", &HBFFF009C)
            m_locks -= 1
            If m_locks = 0 Then s_owner = Nothing
        End Sub

    End Class

End Namespace
