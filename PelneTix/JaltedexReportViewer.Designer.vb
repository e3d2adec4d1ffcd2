Partial Class JaltedexReportViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ReportViewer As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents SavePDFDialog As System.Windows.Forms.SaveFileDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(JaltedexReportViewer))
        Me.ReportViewer = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.SavePDFDialog = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'ReportViewer
        '
        Me.ReportViewer.AutoScroll = True
        Me.ReportViewer.BackColor = System.Drawing.SystemColors.Control
        Me.ReportViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportViewer.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer.Name = "ReportViewer"
        Me.ReportViewer.ReportViewer.BackColor = System.Drawing.Color.White
        Me.ReportViewer.ReportViewer.CurrentPage = 0
        Me.ReportViewer.ReportViewer.MultiplePageCols = 3
        Me.ReportViewer.ReportViewer.MultiplePageRows = 2
        Me.ReportViewer.ReportViewer.RulerVisible = False
        Me.ReportViewer.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.MultiplePage
        Me.ReportViewer.Size = New System.Drawing.Size(968, 470)
        Me.ReportViewer.TabIndex = 0
        Me.ReportViewer.TableOfContents.Enabled = False
        Me.ReportViewer.TableOfContents.Text = "Table Of Contents"
        Me.ReportViewer.TableOfContents.Width = 200
        Me.ReportViewer.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'SavePDFDialog
        '
        Me.SavePDFDialog.Filter = "PDF files (*.pdf) | *.pdf"
        '
        'JaltedexReportViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(968, 470)
        Me.Controls.Add(Me.ReportViewer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "JaltedexReportViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Jaltedex Report"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
