Imports PelneTix

''' <summary>
''' File > Print Estimation Data: the customer dialog, the estimate's data set, the report that
''' the viewer runs on it, and the PDF that the viewer's e-mail button writes.
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' The constructor points mstrPath at a fresh copy of the shipped data before any form reads
    ''' it, so each test's reads and deletes touch only its own folder.
    ''' </summary>
    Public Sub New()
        mstrPath = ShippedDataCopy()
        ' The data set's schema and the viewer's icons are read from the running program's own
        ' folder, which under the test runner is the runner's.
        For Each name As String In {"EstimatorData.xsd", "pdf.ico", "mail.ico"}
            ' Files are copied only where missing, because File.Copy without overwrite throws on
            ' an existing file; the first test to run fills the runner's folder and later tests
            ' leave it as it is.
            If Not File.Exists(Path.Combine(Application.StartupPath, name)) Then File.Copy(mstrPath & name, Path.Combine(Application.StartupPath, name))
        Next
    End Sub

    ''' <summary>
    ''' Every text field holds " | ". The asserts show that the choice fields keep only the part
    ''' before the bar, trimmed: "16' 0"" | 4.88 m" becomes "16' 0""; "| OSB" becomes ""; " 3/4"" "
    ''' becomes "3/4""; Comments and the client name keep the bar.
    ''' </summary>
    Private Shared Function FilledEstimate() As EstimatorData
        Dim d As New EstimatorData
        d.ClearSpanLength = "16' 0"" | 4.88 m"
        d.FPType = "| OSB"
        d.FPThickness = " 3/4"" "
        d.Comments = "Deliver | Monday"
        d.Client.Name = "Ann | Smith"
        d.EstimatorGridItems = {New EstimatorGridItem With {.Product = "JX-95", .R12 = "45", .C12 = "2.10"}}
        ' This entry has a spacing and nothing else, so the data set should drop it and keep one
        ' comparison row.
        Dim unrated As New FloorSystemComparison.ComparisonPerformance With {.Spacing = "24 in"}
        d.FloorSystem = New FloorSystemComparison With {
            .ProductDepth = "9 1/2"" | 241 mm", .ProductSpacing = "16"" | 406 mm", .TJProRating = "44",
            .ComparisonPerformances = {New FloorSystemComparison.ComparisonPerformance With {.Spacing = "16 in", .Rating34 = "43"}, unrated}}
        Return d
    End Function

    ''' <summary>
    ''' The string forms of the pages are joined with line feeds, so that one Contains call can
    ''' search the whole report.
    ''' </summary>
    Private Shared Function Pages(ByVal viewer As JaltedexReportViewer) As String
        Return String.Join(vbLf, viewer.ReportViewer.Document.Pages)
    End Function

    <Fact>
    Public Sub PrintFromEstimator_ViewerShowsTheEstimate_AndEmailButtonWritesItsPdf()
        ' Behind the licence check: the main window shows without it, the estimator as its child.
        Dim main As New frmMain
        ' CreateDelegate binds main's own frmMain_Shown. RemoveHandler needs a delegate with the
        ' same target and method, and only then does it unhook the handler before Show raises
        ' Shown.
        RemoveHandler main.Shown, [Delegate].CreateDelegate(GetType(EventHandler), main, "frmMain_Shown")
        main.Show()
        ' Setting MdiParent merges the estimator's menu into the main window's, so the test reads
        ' the menu from screen.MergedMenu.
        Dim screen As New frmBallPark With {.MdiParent = main}
        screen.Show()
        ' The File menu as the main window shows it, opened as a user opens it.
        Dim shownFile As MenuItem = screen.MergedMenu.MenuItems(0)
        ' The merged File menu is searched for the Print item by its text rather than by taking
        ' screen.PrintmenuItem itself; if nothing matches, shownPrint stays Nothing.
        Dim shownPrint As MenuItem = Nothing
        For Each item As MenuItem In shownFile.MenuItems
            If item.Text = screen.PrintmenuItem.Text Then shownPrint = item
        Next
        ' OnPopup is protected, so reflection raises Popup as opening the menu would. The asserts
        ' show that Print's Enabled follows the selected tab only after this runs.
        Dim openFile As Action = Sub() GetType(MenuItem).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(shownFile, {EventArgs.Empty})
        openFile()
        Assert.False(shownPrint.Enabled) ' General tab
        screen.tabBallPark.SelectedIndex = 2
        openFile()
        Assert.True(shownPrint.Enabled)
        ' FindString returns the first item that starts with the text, or -1; -1 would clear the
        ' selection. The depth chosen here appears in the report text checked below.
        screen.cboDepth.SelectedIndex = screen.cboDepth.FindString("14"" TJI 360")
        screen.cboSpacing.SelectedIndex = screen.cboSpacing.FindString("16""")
        ' The customer dialog is answered OK with a comment as soon as it shows.
        Dim answer As New Timer With {.Interval = 50}
        AddHandler answer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If TypeOf f Is frmCustomerDisplay Then
                                            CType(f, frmCustomerDisplay).txtComments.Text = "Deliver on Monday"
                                            f.DialogResult = DialogResult.OK
                                            Exit For
                                        End If
                                    Next
                                End Sub
        answer.Start()
        shownPrint.PerformClick()
        ' The timer stops once the click returns, so no later dialog is answered by it.
        answer.Stop()

        Dim viewer As JaltedexReportViewer = Nothing
        For Each f As Form In Application.OpenForms
            If TypeOf f Is JaltedexReportViewer Then viewer = f
        Next
        Dim text As String = Pages(viewer)
        ' The grid's first row ties the report to the estimate: its Product and 12C values must
        ' appear in the report text and, for Product, in the PDF.
        Dim estimate As DataTable = screen.dgSpan.DataSource
        For Each expected As String In {"Deliver on Monday", "10'-0""", "Simple Span", "40LL/10DL", "OSB Tongue and Groove Panel", "23/32""",
                                        "Deck Attachment: Glued and Nailed Deck", "Province:", "VELMENEX Pro™ Rating", "Floor System Comparison",
                                        "14"" TJI 360", CStr(estimate.Rows(0)("Product")), CStr(estimate.Rows(0)("12C")), "bribeLio"}
            Assert.Contains(expected, text)
        Next

        Dim pdf As String = Application.StartupPath & "/Reports/JaltedexEstimation.pdf"
        ' The old file is deleted first, so the read below can only see a file that this click
        ' wrote.
        If File.Exists(pdf) Then File.Delete(pdf)
        For Each tool As Object In viewer.ReportViewer.Toolbar.Tools
            ' Opening the file needs a PDF reader; where there is none, the program says so.
            If TypeOf tool Is DataDynamics.ActiveReports.Toolbar.Button AndAlso tool.Id = 5002 Then AnswerBoxes(DialogResult.OK, Sub() tool.PerformClick())
        Next
        Dim written As String = File.ReadAllText(pdf)
        Assert.StartsWith("%PDF", written)
        Assert.Contains("Deliver on Monday", written)
        Assert.Contains(CStr(estimate.Rows(0)("Product")), written)
        viewer.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub DataSet_CutsChoicesAtTheBar_KeepsClientAndComments_DropsUnratedComparisons()
        Dim ds As DataSet = FilledEstimate().GetDataAsDataSet()
        Dim row As DataRow = ds.Tables("EstimatorData").Rows(0)
        Assert.Equal("16' 0""", row("ClearSpanLength"))
        Assert.Equal("", row("FPType"))
        Assert.Equal("3/4""", row("FPThickness"))
        Assert.Equal("Deliver | Monday", row("Comments"))
        Assert.Equal("Ann | Smith", ds.Tables("Client").Rows(0)("Name"))
        Assert.Equal("9 1/2""", ds.Tables("FloorSystem").Rows(0)("ProductDepth"))
        ' The entry with only a spacing holds no data and is left out.
        Assert.Equal(1, ds.Tables("ComparisonPerformance").Rows.Count)
        ' Without the contact file the client stays blank, once its read error is shown.
        File.Delete(mstrPath & "ContactInfo.xml")
        Dim blank As EstimatorData = Nothing
        ' The constructor reads the contact file. Exactly one answered box shows that the read
        ' error was reported once, and the asserts show construction still completes.
        Assert.Equal(1, AnswerBoxes(DialogResult.OK, Sub() blank = New EstimatorData).Count)
        Assert.Equal("", blank.Client.Name)
    End Sub

    <Fact>
    Public Sub Report_WithoutComparisonCriteria_LeavesOutTheComparison()
        Dim d As EstimatorData = FilledEstimate()
        ' Clearing the spacing removes the comparison criteria. The viewer is built directly from
        ' the data set, and Using disposes it.
        d.FloorSystem.ProductSpacing = ""
        Using viewer As New JaltedexReportViewer(d.GetDataAsDataSet())
            Dim text As String = Pages(viewer)
            Assert.Contains("JX-95", text)
            Assert.DoesNotContain("Floor System Comparison", text)
            Assert.DoesNotContain("16 in", text)
            Assert.DoesNotContain("bribeLio", text)
        End Using
    End Sub

    <Fact>
    Public Sub Substitution_IsWrittenOnlyWithDepthAndSpacing()
        Dim d As EstimatorData = FilledEstimate()
        Dim perf34 As New FloorSystemSubstitution.SubstitutionPerformance34 With {.Series = "JX 110", .Spacing = "19.2"}
        Dim perf78 As New FloorSystemSubstitution.SubstitutionPerformance78 With {.Series = "JX 230", .CostPerSquareFeet = "3.10"}
        d.FloorSystemSubstitutionData = New FloorSystemSubstitution With {
            .ProductDepth = "11 7/8"" | 302 mm", .TJProRating = "47",
            .FloorSubstitutionPerformance34 = {perf34}, .FloorSubstitutionPerformance78 = {perf78}}
        ' A depth, a rating and both performance lists are present, yet no substitution row is
        ' written while ProductSpacing is empty.
        Assert.Equal(0, d.GetDataAsDataSet().Tables("FloorSystemSubstitutionData").Rows.Count)

        d.FloorSystemSubstitutionData.ProductSpacing = "16"
        Dim ds As DataSet = d.GetDataAsDataSet()
        Assert.Equal("11 7/8""", ds.Tables("FloorSystemSubstitutionData").Rows(0)("ProductDepth"))
        Assert.Equal("JX 110", ds.Tables("SubstitutionPerformance34").Rows(0)("Series"))
        Assert.Equal("3.10", ds.Tables("SubstitutionPerformance78").Rows(0)("CostPerSquareFeet"))
    End Sub

End Class
