Partial Public Class frmAbout

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reads the four-part version stamped on the assembly that holds frmAbout, for example
        ' 1.0.0.0.
        lblVersion.Text = "Version " + GetType(frmAbout).Assembly.GetName().Version.ToString()
    End Sub

End Class
