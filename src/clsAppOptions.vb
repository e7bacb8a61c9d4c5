''' <summary>
''' The I/O settings Open uses: the VISA resource of the instrument and the driver's option
''' string. frmOptions edits them.
''' </summary>
Public Class clsAppOptions
    Public m_strIoResource As String = "GPIB0::1::INSTR"
    Public m_strOptionString As String = "QueryInstrStatus=True"
End Class
