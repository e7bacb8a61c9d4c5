' Stand-in for the IVI driver interop (Ivi.Driver.Interop): only the members VPanel calls.

Namespace Ivi.Driver.Interop

    Public Interface IIviDriverIdentity
        ReadOnly Property InstrumentModel() As String
        ReadOnly Property InstrumentFirmwareRevision() As String
    End Interface

End Namespace
