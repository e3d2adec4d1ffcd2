' Plain stand-in for the DataDynamics.ActiveReports report engine (a commercial library that
' can't be had here), written from the calls that PelneTix makes and holding only those
' members. It is no renderer: a report is laid out as plain text. LoadLayout reads the
' report's embedded layout (an XML file of this stand-in's own making: one element per
' section, holding its controls in order, with X/Y/W/H in inches). Run formats each section for
' each record of DataSource/DataMember, raising Format, and puts the text of each visible
' control into the Document, page by page. PdfExport writes those pages as a PDF file, and the
' Viewer shows them as text under a toolbar whose buttons raise ToolClick.

Namespace DataDynamics.ActiveReports

    Public Class ActiveReport
        Private Const PageLines As Integer = 56
        Public ReadOnly Property Sections As New Dictionary(Of String, Section)
        Public Property DataSource As Object
        Public Property DataMember As String = ""
        Public ReadOnly Property PageSettings As New PageSettings
        Public ReadOnly Property Document As New Document.Document
        Private _page As List(Of String)

        Public Sub LoadLayout(ByVal type As Type, ByVal name As String)
            Dim xml As New System.Xml.XmlDocument
            Using s As IO.Stream = type.Assembly.GetManifestResourceStream(name)
                xml.Load(s)
            End Using
            For Each sectionNode As System.Xml.XmlElement In xml.DocumentElement.SelectNodes("*")
                Dim sec As Section = Activator.CreateInstance(GetType(Section).Assembly.GetType("DataDynamics.ActiveReports." & sectionNode.Name))
                Sections(sectionNode.Name) = sec
                For Each n As System.Xml.XmlElement In sectionNode.SelectNodes("*")
                    Dim c As ReportControl = Activator.CreateInstance(GetType(Section).Assembly.GetType("DataDynamics.ActiveReports." & n.Name))
                    c.Name = n.GetAttribute("Name")
                    c.Text = n.GetAttribute("Text")
                    c.Location = New System.Drawing.PointF(Val(n.GetAttribute("X")), Val(n.GetAttribute("Y")))
                    c.Size = New System.Drawing.SizeF(Val(n.GetAttribute("W")), Val(n.GetAttribute("H")))
                    If TypeOf c Is TextBox Then CType(c, TextBox).DataField = n.GetAttribute("DataField")
                    sec.Controls.Add(c)
                Next
            Next
        End Sub

        Public Sub Run()
            Document.Pages.Clear()
            Dim records As New List(Of DataRow)
            If TypeOf DataSource Is DataSet Then
                For Each r As DataRow In CType(DataSource, DataSet).Tables(DataMember).Rows
                    records.Add(r)
                Next
            End If
            Dim last As DataRow = If(records.Count > 0, records(0), Nothing)
            StartPage(last)
            For Each rec As DataRow In records
                last = rec
                For Each line As String In Format("Detail", rec)
                    If line Is Nothing OrElse _page.Count >= PageLines Then
                        EndPage(rec)
                        StartPage(rec)
                    End If
                    If line IsNot Nothing Then _page.Add(line)
                Next
            Next
            EndPage(last)
        End Sub

        Private Sub StartPage(ByVal rec As DataRow)
            _page = New List(Of String)
            Document.Pages.Add("")
            _page.AddRange(Format("PageHeader", rec))
        End Sub

        Private Sub EndPage(ByVal rec As DataRow)
            _page.AddRange(Format("PageFooter", rec))
            Document.Pages(Document.Pages.Count - 1) = String.Join(vbLf, _page)
        End Sub

        ''' <summary>Raises the section's Format and gives its visible controls as text lines, top
        ''' to bottom; controls at one height share a line, each at its column. Nothing marks a
        ''' page break.</summary>
        Private Function Format(ByVal sectionName As String, ByVal rec As DataRow) As List(Of String)
            Dim lines As New List(Of String)
            Dim sec As Section = Nothing
            If Not Sections.TryGetValue(sectionName, sec) Then Return lines
            sec.OnFormat()
            Dim ctls As New List(Of ReportControl)
            For Each c As ReportControl In sec.Controls
                If c.Visible Then ctls.Add(c)
            Next
            ctls.Sort(Function(a, b) If(a.Location.Y <> b.Location.Y, a.Location.Y.CompareTo(b.Location.Y),
                If(a.Location.X <> b.Location.X, a.Location.X.CompareTo(b.Location.X), sec.Controls.IndexOf(a) - sec.Controls.IndexOf(b))))
            Dim rowY As Single = -1
            Dim row As New List(Of String)
            For Each c As ReportControl In ctls
                If Math.Abs(c.Location.Y - rowY) > 0.05 Then
                    lines.AddRange(row)
                    row = New List(Of String)
                    rowY = c.Location.Y
                End If
                If TypeOf c Is PageBreak Then
                    lines.AddRange(row)
                    row = New List(Of String)
                    lines.Add(Nothing)
                    Continue For
                End If
                Dim col As Integer = CInt(c.Location.X * 12)
                Dim parts() As String = ControlText(c, rec).Replace(vbCr, "").Split(CChar(vbLf))
                If parts.Length = 1 AndAlso parts(0) = "" Then Continue For
                For i As Integer = 0 To parts.Length - 1
                    If row.Count <= i Then row.Add("")
                    row(i) = If(row(i).Length < col, row(i).PadRight(col), row(i) & If(row(i) = "", "", " ")) & parts(i)
                Next
            Next
            lines.AddRange(row)
            Return lines
        End Function

        Private Function ControlText(ByVal c As ReportControl, ByVal rec As DataRow) As String
            If TypeOf c Is TextBox Then
                Dim field As String = CType(c, TextBox).DataField
                If field = "" Then Return c.Text
                If rec IsNot Nothing AndAlso rec.Table.Columns.Contains(field) Then Return rec(field).ToString()
                If field = "PageNumber" Then Return Document.Pages.Count.ToString()
                If field = "Date" Then Return Date.Today.ToShortDateString()
                Return c.Text
            ElseIf TypeOf c Is SubReport Then
                Dim report As ActiveReport = CType(c, SubReport).Report
                If report Is Nothing Then Return ""
                report.Run()
                Return String.Join(vbLf, report.Document.Pages)
            ElseIf TypeOf c Is CustomControl AndAlso TypeOf CType(c, CustomControl).Control Is System.Windows.Forms.DataGrid Then
                Return GridText(CType(c, CustomControl).Control)
            ElseIf TypeOf c Is Label Then
                Return c.Text
            End If
            Return ""
        End Function

        ''' <summary>The table behind a grid: its caption, the headings of its table style, and
        ''' its rows, in columns as wide as their widest text.</summary>
        Private Function GridText(ByVal grid As System.Windows.Forms.DataGrid) As String
            Dim table As DataTable = CType(grid.DataSource, DataSet).Tables(grid.DataMember)
            Dim fields As New List(Of String)
            Dim heads As New List(Of String)
            For Each cs As System.Windows.Forms.DataGridColumnStyle In grid.TableStyles(table.TableName).GridColumnStyles
                fields.Add(cs.MappingName)
                heads.Add(cs.HeaderText)
            Next
            Dim rows As New List(Of String()) From {heads.ToArray()}
            For Each r As DataRow In table.Rows
                rows.Add(fields.ConvertAll(Function(f) r(f).ToString()).ToArray())
            Next
            Dim text As New Text.StringBuilder(grid.CaptionText)
            For Each cells As String() In rows
                Dim line As String = ""
                For i As Integer = 0 To fields.Count - 1
                    Dim width As Integer = 0
                    For Each other As String() In rows
                        width = Math.Max(width, other(i).Length)
                    Next
                    line &= cells(i).PadRight(width + 2)
                Next
                text.Append(vbLf & line.TrimEnd())
            Next
            Return text.ToString()
        End Function
    End Class

    Public Class PageSettings
        Public ReadOnly Property Margins As New Margins
    End Class

    Public Class Margins
        Public Property Left As Single
        Public Property Right As Single
        Public Property Top As Single
        Public Property Bottom As Single
    End Class

    Public Class Section
        Public Event Format As EventHandler
        Public ReadOnly Property Controls As New ControlCollection

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class ControlCollection
        Inherits List(Of ReportControl)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ReportControl
            Get
                Return Find(Function(c) c.Name = name)
            End Get
        End Property
    End Class

    Public Class ReportControl
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Location As System.Drawing.PointF
        Public Property Size As System.Drawing.SizeF
    End Class

    Public Class Label
        Inherits ReportControl
    End Class

    Public Class TextBox
        Inherits ReportControl
        Public Property DataField As String = ""
    End Class

    Public Class Picture
        Inherits ReportControl
    End Class

    Public Class Line
        Inherits ReportControl
    End Class

    Public Class PageBreak
        Inherits ReportControl
    End Class

    Public Class SubReport
        Inherits ReportControl
        Public Property Report As ActiveReport
    End Class

    Public Enum ImageTypes
        Metafile
    End Enum

    Public Enum BorderLineStyle
        None
    End Enum

    Public Class Border
        Public Property Style As BorderLineStyle
    End Class

    ''' <summary>Hosts a Windows Forms control of the given type (here a DataGrid).</summary>
    Public Class CustomControl
        Inherits ReportControl
        Public ReadOnly Property Control As System.Windows.Forms.Control
        Public Property ImageType As ImageTypes
        Public ReadOnly Property Border As New Border

        Public Sub New(ByVal type As Type)
            Control = Activator.CreateInstance(type)
        End Sub
    End Class

    Public Class Toolbar
        Inherits System.Windows.Forms.ToolStrip
        Public ReadOnly Property Images As New System.Windows.Forms.ImageList
        Public Event ToolClick As EventHandler(Of ToolClickEventArgs)

        Public Sub New()
            MyBase.New()
            ImageList = Images
            For Each caption As String In New String() {"Copy", "Previous Page", "Next Page"}
                Tools.Add(New Button With {.Caption = caption})
            Next
        End Sub

        Public ReadOnly Property Tools As System.Windows.Forms.ToolStripItemCollection
            Get
                Return Items
            End Get
        End Property

        Friend Sub OnToolClick(ByVal tool As Button)
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub

        Public Class Button
            Inherits System.Windows.Forms.ToolStripButton
            Public Property Id As Integer

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                CType(Owner, Toolbar).OnToolClick(Me)
            End Sub

            Public Property Caption As String
                Get
                    Return Text
                End Get
                Set(ByVal value As String)
                    Text = value
                End Set
            End Property

            Public WriteOnly Property ToolTip As String
                Set(ByVal value As String)
                    ToolTipText = value
                End Set
            End Property

            Public WriteOnly Property ButtonStyle As ButtonStyle
                Set(ByVal value As ButtonStyle)
                    DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
                End Set
            End Property
        End Class

        Public Enum ButtonStyle
            TextAndIcon
        End Enum

        Public Class ToolClickEventArgs
            Inherits EventArgs
            Public ReadOnly Property Tool As Button

            Public Sub New(ByVal tool As Button)
                Me.Tool = tool
            End Sub
        End Class
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Document
    ''' <summary>The text of a report run, one string per page.</summary>
    Public Class Document
        Public ReadOnly Property Pages As New List(Of String)
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Export.Pdf
    ''' <summary>Writes a Document as a PDF file of its own making: one PDF page per page, the
    ''' text in Courier, sized so that the page's widest line fits.</summary>
    Public Class PdfExport

        Public Sub Export(ByVal document As DataDynamics.ActiveReports.Document.Document, ByVal path As String)
            Dim objects As New List(Of String)
            Dim kids As New Text.StringBuilder
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            objects.Add("")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            For Each page As String In document.Pages
                Dim lines() As String = page.Split(CChar(vbLf))
                Dim widest As Integer = 1
                For Each line As String In lines
                    widest = Math.Max(widest, line.Length)
                Next
                Dim size As Double = Math.Min(10, 540 / (0.6 * widest))
                Dim content As New Text.StringBuilder
                content.AppendFormat(Globalization.CultureInfo.InvariantCulture, "BT /F1 {0:0.##} Tf 12 TL 36 756 Td", size)
                For Each line As String In lines
                    content.Append(" (" & line.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
                Next
                content.Append(" ET")
                objects.Add("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content.ToString() & vbLf & "endstream")
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 3 0 R >> >> /Contents " & objects.Count & " 0 R >>")
                kids.Append(" " & objects.Count & " 0 R")
            Next
            objects(1) = "<< /Type /Pages /Kids [" & kids.ToString() & " ] /Count " & document.Pages.Count & " >>"

            ' Courier with WinAnsiEncoding: one byte a character, the trade mark sign at 153.
            Dim pdf As New Text.StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For i As Integer = 0 To objects.Count - 1
                offsets.Add(pdf.Length)
                pdf.Append((i + 1) & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref As Integer = pdf.Length
            pdf.Append("xref" & vbLf & "0 " & (objects.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each offset As Integer In offsets
                pdf.Append(offset.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            pdf.Append("trailer" & vbLf & "<< /Size " & (objects.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Dim bytes(pdf.Length - 1) As Byte
            For i As Integer = 0 To pdf.Length - 1
                Dim code As Integer = AscW(pdf(i))
                bytes(i) = If(code = &H2122, 153, If(code < 256, code, AscW("?")))
            Next
            IO.File.WriteAllBytes(path, bytes)
        End Sub

        Public Sub Dispose()
        End Sub
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Viewer
    Public Enum ViewType
        MultiplePage
    End Enum

    ''' <summary>The page area: the Document's pages as read-only text.</summary>
    Public Class ReportView
        Inherits System.Windows.Forms.TextBox
        Public Property CurrentPage As Integer
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        Public Property RulerVisible As Boolean
        Public Property ViewType As ViewType

        Public Sub New()
            Multiline = True
            Me.ReadOnly = True
            WordWrap = False
            ScrollBars = System.Windows.Forms.ScrollBars.Both
            Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
            Dock = System.Windows.Forms.DockStyle.Fill
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            [Select](0, 0)
        End Sub
    End Class

    Public Class TableOfContents
        Public Property Enabled As Boolean
        Public Property Text As String
        Public Property Width As Integer
    End Class

    Public Class Viewer
        Inherits System.Windows.Forms.UserControl
        Public ReadOnly Property ReportViewer As New ReportView
        Public ReadOnly Property TableOfContents As New TableOfContents
        Public ReadOnly Property Toolbar As New DataDynamics.ActiveReports.Toolbar
        Public Property Document As DataDynamics.ActiveReports.Document.Document
        Public Event ToolClick As EventHandler(Of DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)

        Public Sub New()
            Controls.Add(ReportViewer)
            Controls.Add(Toolbar)
            AddHandler Toolbar.ToolClick, AddressOf OnToolClick
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If Document Is Nothing Then Return
            Dim text As New Text.StringBuilder
            For i As Integer = 0 To Document.Pages.Count - 1
                text.Append(PageMark(i) & vbLf & Document.Pages(i) & vbLf & vbLf)
            Next
            ReportViewer.Text = text.ToString().Replace(vbLf, vbCrLf)
        End Sub

        Private Function PageMark(ByVal index As Integer) As String
            Return "---------- Page " & (index + 1) & " of " & Document.Pages.Count & " ----------"
        End Function

        Private Sub OnToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)
            Select Case e.Tool.Caption
                Case "Copy"
                    ReportViewer.SelectAll()
                    ReportViewer.Copy()
                Case "Previous Page", "Next Page"
                    ReportViewer.CurrentPage = Math.Max(0, Math.Min(Document.Pages.Count - 1, ReportViewer.CurrentPage + If(e.Tool.Caption = "Next Page", 1, -1)))
                    ReportViewer.SelectionStart = ReportViewer.Text.IndexOf(PageMark(ReportViewer.CurrentPage))
                    ReportViewer.ScrollToCaret()
            End Select
            RaiseEvent ToolClick(Me, e)
        End Sub
    End Class
End Namespace
