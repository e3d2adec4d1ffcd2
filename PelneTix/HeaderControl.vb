Public Class HeaderControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.BringToFront()
        Me.Dock = DockStyle.Top
    End Sub

    Private Sub HeaderControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' This size is set before loading, and the docked-right layout then fills the height.
            PictureBox1.Size = New Size(380, 82)
            ' Any load failure is ignored, so the designer image stays.
            PictureBox1.Image = Image.FromFile(Application.StartupPath & "\comparis_header_canada.bmp")
        Catch ex As Exception

        End Try
    End Sub


End Class
