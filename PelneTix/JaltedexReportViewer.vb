' Shows an estimator report, built from a supplied DataSet, in an ActiveReports viewer, and adds
' two toolbar buttons that export the rendered document to PDF. The DataSet constructor loads the
' icons, inserts the buttons, stores the data and then runs the report. The parameterless
' constructor only initializes the designer components. Clicks are routed by button Id: 5001 saves
' to a path the user chooses, and 5002 writes a fixed file under the Reports folder and opens it.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.IO

Public Class JaltedexReportViewer
    Private _reportdata As DataSet = Nothing

    Public Sub New(ByVal dataobject As DataSet)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Both icon files must exist beside the executable, because the Icon constructor throws if
        ' a file is missing and the form then cannot be created.
        Dim SavePDFIcon As Icon = New Icon(Application.StartupPath & "\pdf.ico")
        Dim eMailIcon As Icon = New Icon(Application.StartupPath & "\mail.ico")


        'Add the image to the viewer.
        Me.ReportViewer.Toolbar.Images.Images.Add(SavePDFIcon)
        Me.ReportViewer.Toolbar.Images.Images.Add(eMailIcon)
        Dim save As New DataDynamics.ActiveReports.Toolbar.Button
        save.Caption = "PDF..."
        save.ToolTip = "Export report to PDF"
        ' Indexes count back from the end of the image list, so the icons just added land here:
        ' with 10 images already present, Count becomes 12 and the PDF icon gets 10 while the mail
        ' icon gets 11.
        save.ImageIndex = Me.ReportViewer.Toolbar.Images.Images.Count - 2
        save.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.TextAndIcon
        save.Id = 5001
        save.Visible = True
        ' Inserting at 3 and then at 4 keeps the two buttons side by side, since position 4
        ' already counts the save button.
        Me.ReportViewer.Toolbar.Tools.Insert(3, save)
        Dim email As New DataDynamics.ActiveReports.Toolbar.Button
        email.Caption = "E-mail..."
        email.ToolTip = "Export report to PDF for e-mail"
        email.ImageIndex = Me.ReportViewer.Toolbar.Images.Images.Count - 1
        email.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.TextAndIcon
        ' This Id must match the Case 5002 branch in ReportViewer_ToolClick.
        email.Id = 5002
        email.Visible = True
        Me.ReportViewer.Toolbar.Tools.Insert(4, email)

        ' The data must be stored before loadReport runs, because loadReport passes it to the
        ' report constructor.
        _reportdata = dataobject
        loadReport()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub loadReport()
        Dim rpt As New EstimatorReport2(_reportdata)
        rpt.DataMember = "EstimatorData"
        rpt.PageSettings.Margins.Left = 0.25
        rpt.PageSettings.Margins.Right = 0.25
        rpt.PageSettings.Margins.Top = 0.25
        rpt.PageSettings.Margins.Bottom = 0.6


        ' The viewer gets the report's Document before Run fills it. Both export buttons later
        ' read this same Document.
        ReportViewer.Document = rpt.Document
        rpt.Run()

        'Need to check to see if 'Reports directory exists. If not then make it.
        If Not Directory.Exists(Application.StartupPath & "\Reports") Then
            Directory.CreateDirectory(Application.StartupPath & "\Reports")
        End If



    End Sub

    Private Sub ReportViewer_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles ReportViewer.ToolClick
        Select Case e.Tool.Id
            Case 5001 'this is the SAVEPDF ID
                If Not Directory.Exists(Application.StartupPath & "\Reports") Then
                    Directory.CreateDirectory(Application.StartupPath & "\Reports")
                End If

                SavePDFDialog.InitialDirectory = Application.StartupPath & "\Reports"
                Dim saveres As DialogResult = SavePDFDialog.ShowDialog
                ' If the user cancels the dialog, the handler leaves without exporting.
                If saveres <> Windows.Forms.DialogResult.OK Then Exit Sub

                Dim documentPath As String = SavePDFDialog.FileName
                Dim pdfExport As New PdfExport

                Try
                    pdfExport.Export(ReportViewer.Document, documentPath)
                    MessageBox.Show("Export successful.", "Export as PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Export as PDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' The Finally block disposes the exporter whether the export succeeded or
                    ' failed.
                    pdfExport.Dispose()
                    pdfExport = Nothing
                End Try
            Case 5002



                'Need to check to see if 'Reports directory exists. If not then make it.
                If Not Directory.Exists(Application.StartupPath & "\Reports") Then
                    Directory.CreateDirectory(Application.StartupPath & "\Reports")
                End If

                ' The file name is fixed, so each e-mail click overwrites the previous export.
                Dim documentPath As String = Application.StartupPath & "\Reports\JaltedexEstimation.pdf"
                Dim pdfExport As New PdfExport
                Me.Cursor = Cursors.WaitCursor
                Try
                    pdfExport.Export(ReportViewer.Document, documentPath)

                    ' Opens the PDF with the program the system associates with the file type; no
                    ' mail is sent from this code.
                    Process.Start(Application.StartupPath & "\Reports\JaltedexEstimation.pdf")
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Email Estimation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    pdfExport.Dispose()
                    pdfExport = Nothing
                End Try
                ' Because the Catch block absorbs export errors, the cursor is restored on both
                ' paths.
                Me.Cursor = Cursors.Default
        End Select
    End Sub
End Class
