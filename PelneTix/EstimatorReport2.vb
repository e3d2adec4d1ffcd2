' Builds a printable estimator report on an ActiveReports layout by hosting WinForms DataGrids
' inside CustomControls in the Detail section and filling them from a DataSet. The DataSet
' constructor copies the first client row into the report's text boxes and adds the estimator and
' comparison grid hosts. The parameterless constructor adds those two hosts plus two substitution
' hosts, with a shorter estimator host. Each time Detail formats, the handler finds the hosts by
' name, styles and binds the estimator grid, stacks the comparison label, end point subreport and
' comparison grid below the page break, and hides that comparison block when the FloorSystem table
' has no rows. InitializeReport must run before any section or designer field is used.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class EstimatorReport2
    Inherits DataDynamics.ActiveReports.ActiveReport


    ''' <summary>
    ''' These grids exist so that their GetType can tell each CustomControl which control type to
    ''' host. Detail_Format later points dgEstimator and dgComparison at the grids the hosts
    ''' actually render.
    ''' </summary>
    Dim dgEstimator As System.Windows.Forms.DataGrid = New System.Windows.Forms.DataGrid
    Dim dgComparison As System.Windows.Forms.DataGrid = New System.Windows.Forms.DataGrid
    ''' <summary>
    ''' dgsub34 and dgSub78 serve only as type sources for the substitution hosts that the
    ''' parameterless constructor creates.
    ''' </summary>
    Dim dgsub34 As System.Windows.Forms.DataGrid = New System.Windows.Forms.DataGrid
    Dim dgSub78 As System.Windows.Forms.DataGrid = New System.Windows.Forms.DataGrid
    ''' <summary>
    ''' These hold references to the hosts added to Detail. Detail_Format reads their Location, Size
    ''' and Visible properties to stack the later blocks. Any host that a constructor does not
    ''' create stays Nothing.
    ''' </summary>
    Dim estimatorcontrol As CustomControl = Nothing
    Dim comparisoncontrol As CustomControl = Nothing
    Dim substiution34control As CustomControl = Nothing
    Dim substiution78control As CustomControl = Nothing

    ''' <summary>
    ''' Builds the layout without setting DataSource and adds four grid hosts. The estimator host
    ''' here is 5.13 tall, against 7.1 in the DataSet constructor. The two 3.95 by 6.8 substitution
    ''' hosts appear only in this variant.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call must come before the Sections lookups below, because it loads the layout that
        ' creates the Detail section.
        InitializeReport()

        'Add Estimator Control in the Detail Section
        estimatorcontrol = New CustomControl(dgEstimator.GetType)
        ' Detail_Format finds this host by this exact name, so renaming it breaks that lookup.
        estimatorcontrol.Name = "EstimatorGrid"
        ' The size is width then height in report units. Detail_Format uses the height to place
        ' the comparison label directly under this host.
        estimatorcontrol.Size = New System.Drawing.SizeF(8, 5.13)
        ' The hosted grid is drawn into the report as a metafile image rather than as a live
        ' control.
        estimatorcontrol.ImageType = ImageTypes.Metafile
        estimatorcontrol.Border.Style = BorderLineStyle.None
        Sections("Detail").Controls.Add(estimatorcontrol)

        'Add Comparison Performance Control in the Detail Section
        comparisoncontrol = New CustomControl(dgComparison.GetType)
        ' Detail_Format looks this host up by this name to position it and reach its grid.
        comparisoncontrol.Name = "ComparisonPerformance"
        comparisoncontrol.Size = New System.Drawing.SizeF(8, 1.46)
        comparisoncontrol.ImageType = ImageTypes.Metafile
        comparisoncontrol.Border.Style = BorderLineStyle.None
        Sections("Detail").Controls.Add(comparisoncontrol)

        'Add Substitution 3/4 Control in the Detail Section
        substiution34control = New CustomControl(dgsub34.GetType)
        substiution34control.Name = "FloorSystemSubstitutionData34"
        substiution34control.Size = New System.Drawing.SizeF(3.95, 6.8)
        substiution34control.ImageType = ImageTypes.Metafile
        substiution34control.Border.Style = BorderLineStyle.None
        Sections("Detail").Controls.Add(substiution34control)

        'Add Substitution 7/8 Control in the Detail Section
        substiution78control = New CustomControl(dgSub78.GetType)
        substiution78control.Name = "FloorSystemSubstitutionData78"
        substiution78control.Size = New System.Drawing.SizeF(3.95, 6.8)
        substiution78control.ImageType = ImageTypes.Metafile
        substiution78control.Border.Style = BorderLineStyle.None
        Sections("Detail").Controls.Add(substiution78control)

    End Sub


    ''' <summary>
    ''' Takes the DataSet that Detail_Format later reads back through DataSource for every grid, the
    ''' subreport and the FloorSystem row check.
    ''' </summary>
    Public Sub New(ByVal reportsource As DataSet)
        MyBase.New()

        ' The text boxes filled below are Nothing until this call loads the layout and assigns
        ' them.
        InitializeReport()

        ' DataSource is set before any format event fires, because Detail_Format binds both grids
        ' to it.
        DataSource = reportsource

        ' Show Client Information

        If (Not reportsource.Tables("Client") Is Nothing) Then
            ' Only the first Client row is read, so the table must hold at least one row when it
            ' exists. If the table is absent, the client boxes keep whatever text the layout gives
            ' them.
            txtName.Text = reportsource.Tables("Client").Rows(0)("Name")
            txtCompany.Text = reportsource.Tables("Client").Rows(0)("CompanyName")
            txtEmail.Text = reportsource.Tables("Client").Rows(0)("Email")
            txtAddress.Text = reportsource.Tables("Client").Rows(0)("Address")
            txtState.Text = reportsource.Tables("Client").Rows(0)("State")
            txtZip.Text = reportsource.Tables("Client").Rows(0)("ZipCode")
            txtCity.Text = reportsource.Tables("Client").Rows(0)("City")
            txtPhone.Text = reportsource.Tables("Client").Rows(0)("PhoneNumber")
            txtfax.Text = reportsource.Tables("Client").Rows(0)("FaxNumber")
        End If


        'Add Estimator Control in the Detail Section

        estimatorcontrol = New CustomControl(dgEstimator.GetType)
        estimatorcontrol.Name = "EstimatorGrid"
        ' This host is taller than in the parameterless constructor (7.1 against 5.13), which
        ' pushes the comparison label and everything stacked under it further down in
        ' Detail_Format.
        estimatorcontrol.Size = New System.Drawing.SizeF(8, 7.1)
        estimatorcontrol.ImageType = ImageTypes.Metafile
        estimatorcontrol.Border.Style = BorderLineStyle.None
        Sections("Detail").Controls.Add(estimatorcontrol)

        'Add Comparison Performance Control in the Detail Section
        comparisoncontrol = New CustomControl(dgComparison.GetType)
        ' Detail_Format finds this host by this name and places it under the end point subreport.
        comparisoncontrol.Name = "ComparisonPerformance"
        comparisoncontrol.Size = New System.Drawing.SizeF(8, 1.46)
        comparisoncontrol.ImageType = ImageTypes.Metafile
        comparisoncontrol.Border.Style = BorderLineStyle.None
        Sections("Detail").Controls.Add(comparisoncontrol)

    End Sub

#Region " Code generated by ActiveReports Designer "

#Region " ActiveReports Designer generated code (Do not modify) "

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private Label18 As DataDynamics.ActiveReports.Label
    Private TextBox7 As DataDynamics.ActiveReports.TextBox
    Private Picture As DataDynamics.ActiveReports.Picture
    Private Line As DataDynamics.ActiveReports.Line
    Private lblComparison As DataDynamics.ActiveReports.Label
    Private FSEndPointReport As DataDynamics.ActiveReports.SubReport
    Private FloorSubEndPointReport As DataDynamics.ActiveReports.SubReport
    Private lblSubstitution As DataDynamics.ActiveReports.Label
    Private Page_Break As DataDynamics.ActiveReports.PageBreak
    Private Label11 As DataDynamics.ActiveReports.Label
    Private txtComments As DataDynamics.ActiveReports.TextBox
    Private Label As DataDynamics.ActiveReports.Label
    Private TextBox As DataDynamics.ActiveReports.TextBox
    Private Label14 As DataDynamics.ActiveReports.Label
    Private TextBox1 As DataDynamics.ActiveReports.TextBox
    Private Label15 As DataDynamics.ActiveReports.Label
    Private TextBox2 As DataDynamics.ActiveReports.TextBox
    Private Label16 As DataDynamics.ActiveReports.Label
    Private TextBox3 As DataDynamics.ActiveReports.TextBox
    Private Label17 As DataDynamics.ActiveReports.Label
    Private TextBox4 As DataDynamics.ActiveReports.TextBox
    Private txtName As DataDynamics.ActiveReports.TextBox
    Private Label2 As DataDynamics.ActiveReports.Label
    Private txtAddress As DataDynamics.ActiveReports.TextBox
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtCity As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private txtState As DataDynamics.ActiveReports.TextBox
    Private Label6 As DataDynamics.ActiveReports.Label
    Private txtZip As DataDynamics.ActiveReports.TextBox
    Private Label7 As DataDynamics.ActiveReports.Label
    Private txtPhone As DataDynamics.ActiveReports.TextBox
    Private Label8 As DataDynamics.ActiveReports.Label
    Private txtfax As DataDynamics.ActiveReports.TextBox
    Private Label9 As DataDynamics.ActiveReports.Label
    Private txtEmail As DataDynamics.ActiveReports.TextBox
    Private Label10 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private txtCompany As DataDynamics.ActiveReports.TextBox
    Private Main_Break As DataDynamics.ActiveReports.PageBreak
    Private Label12 As DataDynamics.ActiveReports.Label
    Private txtTJProRating As DataDynamics.ActiveReports.TextBox
    Private Line1 As DataDynamics.ActiveReports.Line
    Private Label38 As DataDynamics.ActiveReports.Label
    Private lblFooterBlankMSG As DataDynamics.ActiveReports.Label
    Private Label40 As DataDynamics.ActiveReports.Label
    Private TextBox5 As DataDynamics.ActiveReports.TextBox
    Private Label41 As DataDynamics.ActiveReports.Label
    Private TextBox6 As DataDynamics.ActiveReports.TextBox

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Label1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Controls are bound by their position within each section of the
    ''' PelneTix.EstimatorReport2.rpx layout, not by name. Reordering, adding or removing a
    ''' control in the designer shifts these indexes, so a cast can throw InvalidCastException or
    ''' tie a field to the wrong control.
    ''' </summary>
    Public Sub InitializeReport()
        ' Reads the layout from the embedded resource named here, located through this type's
        ' assembly. Every cast below depends on the sections and controls this call creates.
        Me.LoadLayout(Me.GetType, "PelneTix.EstimatorReport2.rpx")
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.Label18 = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.TextBox7 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.Picture = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Picture)
        Me.Line = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Line)
        Me.lblComparison = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.FSEndPointReport = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.SubReport)
        Me.Label11 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.txtComments = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.Label = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.TextBox = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.Label14 = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.TextBox1 = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.Label15 = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.TextBox2 = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label16 = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.TextBox3 = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.TextBox)
        Me.Label17 = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        Me.TextBox4 = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.txtName = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.Detail.Controls(15), DataDynamics.ActiveReports.Label)
        Me.txtAddress = CType(Me.Detail.Controls(16), DataDynamics.ActiveReports.TextBox)
        Me.Label4 = CType(Me.Detail.Controls(17), DataDynamics.ActiveReports.Label)
        Me.txtCity = CType(Me.Detail.Controls(18), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.Detail.Controls(19), DataDynamics.ActiveReports.Label)
        Me.txtState = CType(Me.Detail.Controls(20), DataDynamics.ActiveReports.TextBox)
        Me.Label6 = CType(Me.Detail.Controls(21), DataDynamics.ActiveReports.Label)
        Me.txtZip = CType(Me.Detail.Controls(22), DataDynamics.ActiveReports.TextBox)
        Me.Label7 = CType(Me.Detail.Controls(23), DataDynamics.ActiveReports.Label)
        Me.txtPhone = CType(Me.Detail.Controls(24), DataDynamics.ActiveReports.TextBox)
        Me.Label8 = CType(Me.Detail.Controls(25), DataDynamics.ActiveReports.Label)
        Me.txtfax = CType(Me.Detail.Controls(26), DataDynamics.ActiveReports.TextBox)
        Me.Label9 = CType(Me.Detail.Controls(27), DataDynamics.ActiveReports.Label)
        Me.txtEmail = CType(Me.Detail.Controls(28), DataDynamics.ActiveReports.TextBox)
        Me.Label10 = CType(Me.Detail.Controls(29), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.Detail.Controls(30), DataDynamics.ActiveReports.Label)
        Me.txtCompany = CType(Me.Detail.Controls(31), DataDynamics.ActiveReports.TextBox)
        Me.Main_Break = CType(Me.Detail.Controls(32), DataDynamics.ActiveReports.PageBreak)
        Me.Label12 = CType(Me.Detail.Controls(33), DataDynamics.ActiveReports.Label)
        Me.txtTJProRating = CType(Me.Detail.Controls(34), DataDynamics.ActiveReports.TextBox)
        Me.Line1 = CType(Me.Detail.Controls(35), DataDynamics.ActiveReports.Line)
        Me.Label38 = CType(Me.PageFooter.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblFooterBlankMSG = CType(Me.PageFooter.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label40 = CType(Me.PageFooter.Controls(2), DataDynamics.ActiveReports.Label)
        Me.TextBox5 = CType(Me.PageFooter.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.Label41 = CType(Me.PageFooter.Controls(4), DataDynamics.ActiveReports.Label)
        Me.TextBox6 = CType(Me.PageFooter.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.Label1 = CType(Me.PageFooter.Controls(6), DataDynamics.ActiveReports.Label)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Runs each time the Detail section formats, so every step must tolerate repeating: the grids
    ''' are restyled from scratch and the subreport is rebuilt. DataSource must hold a DataSet with
    ''' the EstimatorGridItem, FloorSystem and ComparisonPerformance tables.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format

        ' These texts replace the layout's text each time Detail formats. Label1 is appended to
        ' rather than replaced, so its layout text stays in front, and only once.
        Label6.Text = "Province:"
        Label7.Text = "Postal Code:"
        lblFooterBlankMSG.Text = "Blank - Span failed NBCC 2005 vibration criteria or failed both L/480 and L/360 Live load deflection criteria"
        Const strVibrationNote As String = "   *Spans do not meet NBCC 2005 vibration criteria as ratified by CCMC.*"
        If Not Label1.Text.EndsWith(strVibrationNote) Then Label1.Text += strVibrationNote

        ' The DataSource is read back as the DataSet so that its FloorSystem row count can decide
        ' whether the comparison block appears.
        Dim ds As DataSet = DataSource

        'Estimator Grid
        dgEstimator = CType(Me.Sections("Detail").Controls("EstimatorGrid"), CustomControl).Control

        ' Spaces and pipes fake a second header row. The first segment heads Product, and each
        ' later segment spans the rating and cost pair for one on-center spacing. The padding
        ' therefore has to track the column widths and the grid font.
        dgEstimator.CaptionText = "Product                   |               12"" on-center             |               16"" on-center             |             19.2"" on-center           |             24"" on-center"
        dgEstimator.CaptionBackColor = System.Drawing.Color.FromArgb(CType(157, Byte), CType(185, Byte), CType(235, Byte))
        dgEstimator.CaptionForeColor = System.Drawing.Color.Black
        dgEstimator.RowHeadersVisible = False
        dgEstimator.BorderStyle = System.Windows.Forms.BorderStyle.None
        dgEstimator.BackColor = System.Drawing.Color.White
        dgEstimator.BackgroundColor = System.Drawing.Color.White
        ' Clearing first matters because this handler repeats. Adding a second style with an
        ' existing MappingName would make the DataGrid's style collection throw an
        ' ArgumentException.
        dgEstimator.TableStyles.Clear()

        Dim dgEstimatorTableStyle As New System.Windows.Forms.DataGridTableStyle
        ' This name must equal the DataMember set below, otherwise the grid ignores this style and
        ' shows its default columns.
        dgEstimatorTableStyle.MappingName = "EstimatorGridItem"
        dgEstimatorTableStyle.AllowSorting = True
        dgEstimatorTableStyle.GridLineColor = System.Drawing.Color.Black
        dgEstimatorTableStyle.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        dgEstimatorTableStyle.BackColor = System.Drawing.Color.White
        dgEstimatorTableStyle.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(230, Byte), CType(230, Byte), CType(230, Byte))

        Dim product As New DataGridTextBoxColumn
        product.MappingName = "Product"
        ' Column widths are in pixels. Product takes 108, each rating column 90, and the first and
        ' last cost columns 77 and 73.
        product.Width = 108
        dgEstimatorTableStyle.GridColumnStyles.Add(product)
        ' The R and C columns come in pairs, one pair per spacing, in the same left-to-right order
        ' as the caption segments: 12, 16, 19.2 and 24.
        Dim rating12 As New DataGridTextBoxColumn
        rating12.MappingName = "R12"
        rating12.Width = 90
        rating12.HeaderText = "VELMENEX Pro™ Rating"
        rating12.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(rating12)
        Dim cost12 As New DataGridTextBoxColumn
        cost12.MappingName = "C12"
        cost12.Width = 77
        cost12.HeaderText = "Cost/Sq. ft"
        cost12.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(cost12)

        Dim rating16 As New DataGridTextBoxColumn
        rating16.MappingName = "R16"
        rating16.Width = 90
        rating16.HeaderText = "VELMENEX Pro™ Rating"
        rating16.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(rating16)
        ' C16 and C19 get no Width, so they take the grid's default column width instead of a set
        ' value like the outer cost columns.
        Dim cost16 As New DataGridTextBoxColumn
        cost16.MappingName = "C16"
        cost16.HeaderText = "Cost/Sq. ft"
        cost16.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(cost16)
        Dim rating19 As New DataGridTextBoxColumn
        rating19.MappingName = "R19"
        rating19.Width = 90
        rating19.HeaderText = "VELMENEX Pro™ Rating"
        rating19.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(rating19)
        Dim cost19 As New DataGridTextBoxColumn
        cost19.MappingName = "C19"
        cost19.HeaderText = "Cost/Sq. ft"
        cost19.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(cost19)
        Dim rating24 As New DataGridTextBoxColumn
        rating24.MappingName = "R24"
        rating24.Width = 90
        rating24.HeaderText = "VELMENEX Pro™ Rating"
        rating24.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(rating24)
        Dim cost24 As New DataGridTextBoxColumn
        cost24.MappingName = "C24"
        cost24.Width = 73
        cost24.HeaderText = "Cost/Sq. ft"
        cost24.Alignment = HorizontalAlignment.Center
        dgEstimatorTableStyle.GridColumnStyles.Add(cost24)

        dgEstimatorTableStyle.RowHeadersVisible = False
        dgEstimator.TableStyles.Add(dgEstimatorTableStyle)
        ' Binding the whole DataSet with a DataMember lets the grid choose the EstimatorGridItem
        ' table by name, the same name the table style maps.
        dgEstimator.DataSource = DataSource

        dgEstimator.DataMember = "EstimatorGridItem"

        ' Builds a stacking chain: the estimator sits 0.01 below the page break, the label sits
        ' right under the estimator, and the subreport right under the label. For example, a break
        ' at Y 2.0 with a host height of 7.1 puts the estimator at 2.01 and the label at 9.11.
        estimatorcontrol.Location = New System.Drawing.PointF(0, Main_Break.Location.Y + 0.01)
        lblComparison.Location = New System.Drawing.PointF(0, estimatorcontrol.Location.Y + estimatorcontrol.Size.Height)
        Me.FSEndPointReport.Location = New System.Drawing.PointF(0, lblComparison.Location.Y + lblComparison.Size.Height)


        'If there are no criteria entered, then the FSEndReport should not be loaded
        If ds.Tables("FloorSystem").Rows.Count = 0 Then
            ' With no FloorSystem rows, the label, subreport and comparison host are all hidden,
            ' and the handler returns before the comparison grid is styled or bound. A DataSet
            ' without a FloorSystem table would fail at the Rows access instead.
            lblComparison.Text = "Floor System Comparison - Data not available due to no criteria entered."
            lblComparison.Visible = False
            Me.FSEndPointReport.Visible = False
            comparisoncontrol.Visible = False
            Exit Sub
        Else
            'Sub Report - End Point
            Me.FSEndPointReport.Visible = True
            ' A fresh subreport is created on each format and given the whole DataSet together
            ' with the name of the table it reads.
            Me.FSEndPointReport.Report = New FSEndPointReport(DataSource, "FloorSystem")
            lblComparison.Visible = True
        End If

        'Place the Comparison Performance grid below the End Point sub report
        CType(Me.Sections("Detail").Controls("ComparisonPerformance"), CustomControl).Location = New System.Drawing.PointF(0, Me.FSEndPointReport.Location.Y + Me.FSEndPointReport.Size.Height)

        ' This retrieves the grid rendered by the host that was just placed at the subreport's Y
        ' plus its height, so the styling below reaches the drawn output.
        dgComparison = CType(Me.Sections("Detail").Controls("ComparisonPerformance"), CustomControl).Control

        'Comparsion Performance Grid
        comparisoncontrol.Visible = True
        dgComparison.CaptionBackColor = System.Drawing.Color.FromArgb(CType(157, Byte), CType(185, Byte), CType(235, Byte))
        dgComparison.CaptionForeColor = System.Drawing.Color.Black
        ' The caption's three segments head the Spacing column, then the 34 rating and cost pair,
        ' then the 78 pair, matching the column order added below.
        dgComparison.CaptionText = "Spacing                                      |                   23/32"" bribeLio Edge Gold Panel                   |                   7/8"" bribeLio Edge Gold Panel"
        dgComparison.RowHeadersVisible = False
        dgComparison.BorderStyle = System.Windows.Forms.BorderStyle.None
        dgComparison.BackColor = System.Drawing.Color.White
        dgComparison.BackgroundColor = System.Drawing.Color.White
        ' Cleared for the same reason as the estimator grid: a repeated add with the same
        ' MappingName would throw.
        dgComparison.TableStyles.Clear()

        Dim dgComparisonTableStyle As New System.Windows.Forms.DataGridTableStyle
        ' This name must equal the DataMember assigned at the end, or the style is ignored.
        dgComparisonTableStyle.MappingName = "ComparisonPerformance"
        dgComparisonTableStyle.AllowSorting = True
        dgComparisonTableStyle.GridLineColor = System.Drawing.Color.Black
        dgComparisonTableStyle.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        dgComparisonTableStyle.BackColor = System.Drawing.Color.White
        dgComparisonTableStyle.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(230, Byte), CType(230, Byte), CType(230, Byte))


        Dim spc As New DataGridTextBoxColumn
        spc.MappingName = "Spacing"
        ' The comparison widths total 768 pixels: 167 for Spacing, 148 for each of the next three
        ' columns, and 157 for the last.
        spc.Width = 167
        dgComparisonTableStyle.GridColumnStyles.Add(spc)

        Dim TJRating34 As New DataGridTextBoxColumn
        TJRating34.MappingName = "Rating34"
        TJRating34.Width = 148
        TJRating34.Alignment = HorizontalAlignment.Center
        TJRating34.HeaderText = "VELMENEX Pro™ Rating"
        dgComparisonTableStyle.GridColumnStyles.Add(TJRating34)
        Dim cost34 As New DataGridTextBoxColumn
        cost34.MappingName = "Cost34"
        cost34.Width = 148
        cost34.Alignment = HorizontalAlignment.Center
        cost34.HeaderText = "Cost/Sq. ft"
        dgComparisonTableStyle.GridColumnStyles.Add(cost34)
        Dim tjrating78 As New DataGridTextBoxColumn
        tjrating78.MappingName = "Rating78"
        tjrating78.Width = 148
        tjrating78.Alignment = HorizontalAlignment.Center
        tjrating78.HeaderText = "VELMENEX Pro™ Rating"
        dgComparisonTableStyle.GridColumnStyles.Add(tjrating78)
        Dim cost78 As New DataGridTextBoxColumn
        cost78.MappingName = "Cost78"
        cost78.Width = 157
        cost78.Alignment = HorizontalAlignment.Center
        cost78.HeaderText = "Cost/Sq. ft"
        dgComparisonTableStyle.GridColumnStyles.Add(cost78)

        dgComparisonTableStyle.RowHeadersVisible = False

        dgComparison.TableStyles.Add(dgComparisonTableStyle)

        dgComparison.DataSource = DataSource

        ' Selecting the ComparisonPerformance table by name ties the rows to the table style
        ' mapped above.
        dgComparison.DataMember = "ComparisonPerformance"

    End Sub


    ''' <summary>
    ''' Handles PageHeader formatting without changing anything, so the header shows only what the
    ''' layout defines.
    ''' </summary>
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageHeader.Format

    End Sub


End Class
