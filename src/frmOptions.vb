Partial Public Class frmOptions

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Needs frmMain as Owner; the boxes start from the stored options, so Cancel, which stores
        ' nothing, leaves them as they were.
        With DirectCast(Me.Owner, frmMain)
            txtIoResource.Text = .m_appOptions.m_strIoResource
            txtOptionString.Text = .m_appOptions.m_strOptionString
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The next Open reads the resource from the main window's box and the option string from
        ' m_appOptions.
        With DirectCast(Me.Owner, frmMain)
            ' Nothing is checked here; a bad resource or option string only fails when Open hands
            ' it to the driver's Initialize.
            .m_appOptions.m_strIoResource = txtIoResource.Text
            .m_appOptions.m_strOptionString = txtOptionString.Text
            .txtIoResource.Text = txtIoResource.Text
        End With
        Me.Close()
    End Sub

End Class
