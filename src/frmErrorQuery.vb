Partial Public Class frmErrorQuery

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmErrorQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim errorCode As Integer
        Dim errorMessage As String

        Try
            ' One entry per query, until the instrument reports code 0.
            Do
                ' Each call takes one entry from the driver's error queue; the owner must be
                ' frmMain with an open driver, or the call throws and the Catch reports it.
                DirectCast(Me.Owner, frmMain).m_ki.Utility.ErrorQuery(errorCode, errorMessage)
                lstErrors.Items.Add(errorCode.ToString() + ", " + errorMessage)
            Loop While (errorCode <> 0)
        Catch ex As Exception
            If TypeOf ex Is System.Runtime.InteropServices.COMException Then
                ' The caption shows the HRESULT in lower-case hex, with a negative code printed as
                ' its 32-bit pattern, such as bfff0011.
                MessageBox.Show(ex.Message, "error 0x" & Convert.ToString(DirectCast(ex, System.Runtime.InteropServices.COMException).ErrorCode, 16))
            Else
                MessageBox.Show(ex.Message)
            End If
            Me.Close()
        End Try
    End Sub

End Class
