Imports PelneTix

''' <summary>
''' The estimator screen (frmBallPark) on the shipped data, opened as after registration, its
''' tabs chosen as a user would: General, Estimator Grid, Floor System Comparison and Floor System
''' Substitution.
''' </summary>
Public Class EstimatorScreenTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and disposes it afterwards, so every
    ''' test works on a newly shown screen over its own data folder.
    ''' </summary>
    Private ReadOnly screen As frmBallPark

    Public Sub New()
        ' The data path is set before the form is constructed, so anything the form reads while it
        ' is built or shown comes from the folder ShippedDataCopy returns.
        mstrPath = ShippedDataCopy()
        screen = New frmBallPark
        ' The form must be shown: a WinForms control reports Visible as False while its parent is
        ' hidden, so the visibility assertions below only hold on a shown screen.
        screen.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The General tab test closes the screen itself, so Close runs a second time here for that
        ' test.
        screen.Close()
    End Sub

    Private Shared Sub Choose(ByVal cbo As ComboBox, ByVal text As String)
        ' FindString matches the first item that begins with the text, ignoring case, and returns
        ' -1 when none does. Setting SelectedIndex raises the combo's change events as a user's
        ' pick would, and -1 clears the selection.
        cbo.SelectedIndex = cbo.FindString(text)
    End Sub

    ' The footer's "**" and "Blank" messages as shown.
    Private Function FooterMessages() As Boolean()
        ' Only the screen's direct children are searched. Without a footer the function returns
        ' Nothing, and the comparing assertion fails.
        For Each c As Control In screen.Controls
            If TypeOf c Is FooterControl Then
                Dim footer As FooterControl = c
                ' The pair is in the order the tests compare it: the load message first, the
                ' rating message second.
                Return {footer.EstimatorLoadMessage.Visible, footer.EstimatorRatingMessage.Visible}
            End If
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub GeneralTab_FillsItsCombosAndDefaults()
        Assert.Equal(6, screen.cboSpan.Items.Count)
        Assert.StartsWith("10'-0""", screen.cboSpan.Text)
        Assert.StartsWith("OSB Tongue and Groove Panel", screen.cboType.Text)
        ' The thicknesses come from the reference list, each with its ID after the "|".
        Assert.Equal(3, screen.cboThickness.Items.Count)
        Assert.StartsWith("23/32""", screen.cboThickness.Text)
        ' The displayed text keeps the "text | ID" form, so the selected 23/32" thickness ends
        ' with its ID, 2.
        Assert.EndsWith("| 2", screen.cboThickness.Text)
        Assert.True(screen.optSimple.Checked And screen.optLoad1.Checked And screen.optDeck1.Checked And screen.RadioButton_CeilingStrapping_None.Checked)
        Assert.True(screen.PicSpan01.Visible)
        Assert.False(screen.PicSpan02.Visible)
        ' The combo text starts with 10'-0" but may carry more after it. The label equals exactly
        ' 10'-0", so only the span text reaches it.
        Assert.Equal("10'-0""", screen.lblSpanX.Text)
        Assert.Equal({False, False}, FooterMessages())
        ' Closing the screen releases it and its controls.
        screen.Close()
        ' A closed form disposes its controls, so the grid on the estimator tab is already
        ' disposed once Close returns.
        Assert.True(screen.dgSpan.IsDisposed)
    End Sub

    <Fact>
    Public Sub EstimatorGrid_ShowsRatedRows_BlanksAndStarsAsTheSpanTableSays()
        Choose(screen.cboSpan, "16'-0""")
        ' Opening the Estimator Grid tab is what builds the grid for the span chosen on General.
        screen.tabBallPark.SelectedIndex = 1

        Dim grid As DataTable = screen.dgSpan.DataSource
        ' A DataGrid applies a table style only when its MappingName matches the bound table's
        ' name. Without that match the grid would show its default columns.
        Assert.Equal(screen.dgSpan.TableStyles(0).MappingName, grid.TableName)
        ' 9 1/2" TJI 110 fails the 16' span at every spacing, so its row is gone.
        Assert.Equal(0, grid.Select("Product = '9 1/2"" TJI 110'").Length)
        ' Indexing with (0) throws when no row matches, so this line also asserts that the product
        ' is listed.
        Dim row As DataRow = grid.Select("Product = '11 7/8"" TJI 210'")(0)
        Assert.Equal("50", CStr(row("12R")))
        ' Per the library tests, " **" marks a rating that passes L/360 only, while 12" passes
        ' outright.
        Assert.Equal("38 **", CStr(row("16R")))
        Assert.Equal("", CStr(row("19.2R")))
        ' At 19.2" both the rating and the cost columns are blank.
        Assert.Equal("", CStr(row("19.2C")))
        Assert.Contains("Clear Span Length: 16'-0""", screen.Label_Description.Text)
        Assert.Contains("Simple Span", screen.Label_Description.Text)
        Assert.Contains("Floor Panel Thickness: 23/32""", screen.Label_Description.Text)
        ' On the grid tab both footer messages are shown. The comparison tab shows only the first,
        ' and General shows neither.
        Assert.Equal({True, True}, FooterMessages())
    End Sub

    <Fact>
    Public Sub ComparisonTab_ListsTheChosenProductOnBothPanels_ARowASpacing()
        Choose(screen.cboSpan, "16'-0""")
        screen.tabBallPark.SelectedIndex = 2
        Choose(screen.cboDepth, "14"" TJI 360")
        Choose(screen.cboSpacing, "16""")

        ' The estimator table is read even though its tab was never opened, so opening the
        ' comparison tab also fills dgSpan. The comparison values are then checked against it.
        Dim estimator As DataRow = CType(screen.dgSpan.DataSource, DataTable).Select("Product = '14"" TJI 360'")(0)
        Assert.Equal(CStr(estimator("16R")), screen.txtTjProRating.Text)
        Assert.Equal(CStr(estimator("16C")), screen.txtSqftPrice.Text)
        Assert.True(screen.txtTjProRating.Visible)
        Dim comparison As DataTable = screen.dgFSComparison.DataSource
        ' Four rows, one for each spacing in the order 12", 16", 19.2", 24", so Rows(1) is 16" and
        ' Rows(3) is 24".
        Assert.Equal(4, comparison.Rows.Count)
        ' The screen's own panel is 23/32" OSB, so the 23/32" columns repeat its estimate.
        Dim row As DataRow = comparison.Rows(1)
        ' Columns 0 to 2 hold the spacing, rating and cost for the screen's own panel. Columns 3
        ' and 4 belong to the other panel.
        Assert.Equal({"16""", estimator("16R"), estimator("16C")}, {row(0), row(1), row(2)})
        Assert.NotEqual("", CStr(row(3)))
        Assert.NotEqual("", CStr(row(4)))
        ' This 37 ** at 24" is the value the substitution test relies on to keep that system off a
        ' 38 list.
        Assert.Equal("37 **", CStr(comparison.Rows(3)(1)))
        Assert.False(screen.Label_Data1.Visible)
        Assert.Equal({True, False}, FooterMessages())
    End Sub

    <Fact>
    Public Sub SubstitutionTab_ListsSystemsAtOrAboveTheRating_CheapestFirst()
        Choose(screen.cboSpan, "16'-0""")
        screen.tabBallPark.SelectedIndex = 3
        Choose(screen.cboSubDepth, "11 7/8"" TJI 210")
        Choose(screen.cboSubSpacing, "16""")

        ' The rating and cost are those of 11 7/8" TJI 210 at 16" on the estimator grid. The 3.00
        ' matches the library test's price at a different span, 14'-6".
        Assert.Equal("38 **", screen.txtTjPro.Text)
        Assert.Equal("3.00", screen.txtSqft.Text)
        Dim panel34 As DataTable = screen.dgPPlus1.DataSource
        Dim panel78 As DataTable = screen.dgPPlus2.DataSource
        ' The chosen system itself is on the 23/32" panel; 14" TJI 360 at 24" (37 **) is not.
        Assert.Equal(1, panel34.Select("[Series/Depth] = '11 7/8"" TJI 210' AND Spacing = '16""' AND TJP = '38 **'").Length)
        Assert.Equal(0, panel34.Select("[Series/Depth] = '14"" TJI 360' AND Spacing = '24""'").Length)
        For Each table As DataTable In {panel34, panel78}
            Assert.NotEqual(0, table.Rows.Count)
            Dim cost As Decimal = 0
            For Each row As DataRow In table.Rows
                ' Val reads "38 **" as 38, because it stops at the first character that is not
                ' part of a number. Each listed rating must be at least the chosen one.
                Assert.True(Val(row("TJP")) >= 38, row("TJP").ToString)
                ' The comparison of the "$" column is late-bound. Requiring each cost to be no
                ' lower than the one before it checks the cheapest-first order.
                Assert.True(row("$") >= cost)
                cost = row("$")
            Next
        Next
        Assert.False(screen.Label_Data2.Visible Or screen.Label_Data3.Visible)

        ' Another span clears the panels; under Mono entering a cleared grid must not throw.
        screen.tabBallPark.SelectedIndex = 0
        Choose(screen.cboSpan, "14'-6""")
        screen.tabBallPark.SelectedIndex = 3
        Assert.Equal(0, CType(screen.dgPPlus1.DataSource, DataTable).Rows.Count)
        ' Focusing the emptied grid and then leaving it is the Mono case that the comment above
        ' refers to.
        screen.dgPPlus1.Focus()
        screen.cboSubDepth.Focus()
    End Sub

    <Fact>
    Public Sub SubstitutionTab_ProductWithoutRatingAtTheSpacing_FindsNoData()
        Choose(screen.cboSpan, "16'-0""")
        screen.tabBallPark.SelectedIndex = 3
        Choose(screen.cboSubDepth, "11 7/8"" TJI 210")
        Choose(screen.cboSubSpacing, "16""")
        ' Choosing 16" first fills the panels, so that 19.2" then moves them from a filled state
        ' to an empty one.
        Choose(screen.cboSubSpacing, "19.2""")

        ' The estimator grid leaves 19.2" blank for this product, so there is no rating to match
        ' and both panels stay empty.
        Assert.Equal("", screen.txtTjPro.Text)
        Assert.Equal(0, CType(screen.dgPPlus1.DataSource, DataTable).Rows.Count)
        Assert.Equal(0, CType(screen.dgPPlus2.DataSource, DataTable).Rows.Count)
        Assert.True(screen.Label_Data2.Visible And screen.Label_Data3.Visible)
        ' Under Mono, entering a grid that has shown rows and now has none must not throw.
        screen.dgPPlus1.Focus()
        screen.dgPPlus2.Focus()
        screen.cboSubDepth.Focus()
    End Sub

    <Fact>
    Public Sub MissingSpan_GivesItsMessage_AndReturnsToGeneral()
        ' A SelectedIndex of -1 clears the span, so every data tab is entered without one.
        screen.cboSpan.SelectedIndex = -1
        For Each tab As Integer In {1, 2, 3}
            ' The assertions read the result as the texts of the message boxes shown while the tab
            ' changes, each one answered OK.
            Dim boxes As List(Of String) = AnswerBoxes(DialogResult.OK, Sub() screen.tabBallPark.SelectedIndex = tab)

            Assert.Equal(1, boxes.Count)
            Assert.StartsWith("Please enter Span Length information first", boxes(0))
            ' Each refusal returns to tab 0, so the next iteration's selection is again a real
            ' change of tab.
            Assert.Equal(0, screen.tabBallPark.SelectedIndex)
            Assert.Equal(0, CType(screen.dgSpan.DataSource, DataTable).Rows.Count)
            ' General as it shows: no data tab's footer messages, nothing to print.
            Assert.Equal({False, False}, FooterMessages())
            Assert.False(screen.PrintmenuItem.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub ChangedInputs_ResetTheGrids_AndPerformancePanelResetsTheDeck()
        screen.tabBallPark.SelectedIndex = 1
        Dim changes As New List(Of Action)
        ' Unchecking a checked button raises its own CheckedChanged only.
        For Each radio As RadioButton In {screen.RadioButton_Ceiling, screen.RadioButton_Strapping, screen.RadioButton_CeilingStrapping_None, screen.optDeck1}
            changes.Add(Sub()
                            radio.Checked = True
                            ' Checking the button already clears the flags. They are set again so
                            ' that the uncheck that follows must clear them on its own.
                            SetFlags()
                            radio.Checked = False
                        End Sub)
        Next
        changes.Add(Sub() screen.cboThickness.SelectedIndex = 0)
        changes.Add(Sub() screen.cboType.SelectedIndex = 1)
        For Each change As Action In changes
            ' Every change starts from all three flags set, so each change is tested alone for
            ' resetting all of them.
            SetFlags()
            change()
            Assert.False(screen.blnEstimatorFlag Or screen.blnComparisonFlag Or screen.blnSubStituteFlag)
        Next
        ' The last change chose the Performance Plus panel, which is always glued and nailed.
        Assert.StartsWith("VELMENEX-Performance", screen.cboType.Text)
        ' The radio changes above leave optDeck1 unchecked, so a checked optDeck1 here can only
        ' come from the change of panel type.
        Assert.True(screen.optDeck1.Checked)
    End Sub

    Private Sub SetFlags()
        ' The three flags are public fields of the form, and the test sets them directly.
        screen.blnEstimatorFlag = True
        screen.blnComparisonFlag = True
        screen.blnSubStituteFlag = True
    End Sub

    <Fact>
    Public Sub ContinuousSpan_ShowsItsPictureAndLength()
        Choose(screen.cboSpan, "14'-6""")
        screen.optContinuous.Checked = True

        Assert.False(screen.PicSpan01.Visible)
        Assert.True(screen.PicSpan02.Visible)
        Assert.True(screen.lblLen.Visible And screen.Label_Span4a.Visible)
        Assert.False(screen.lblSpanX.Visible)
        ' In a continuous span the length moves to lblLen and lblSpanX is hidden, as the
        ' assertions above show.
        Assert.Equal("14'-6""", screen.lblLen.Text)
        screen.tabBallPark.SelectedIndex = 1
        Assert.Contains("Span Type: Continuous Span", screen.Label_Description.Text)
    End Sub

End Class
