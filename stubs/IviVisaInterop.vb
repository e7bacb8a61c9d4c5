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
        Private m_locked As Boolean

        Public Function LockRsrc(ByVal type As AccessMode, ByVal lockTimeout As Integer, ByVal requestedKey As String) As String Implements IVisaSession.LockRsrc
            If Not m_open Then Throw New COMException("Session is closed.", &HBFFF000E)
            ' One caller on one thread: a lock that is already held can't be released while
            ' waiting, so the request times out at once.
            If m_locked Then Throw New COMException("Timeout expired before the lock was granted.", &HBFFF0015)
            m_locked = True
            Return requestedKey
        End Function

        Public Sub UnlockRsrc() Implements IVisaSession.UnlockRsrc
            If Not m_locked Then Throw New COMException("The session is not locked.", &HBFFF009C)
            m_locked = False
        End Sub

    End Class

End Namespace
