Imports CrypKeyNET2
Imports ComparisEstimator

Partial Public Class frmBallPark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a fresh EstimatorData from the grids and option controls and opens the report.
    ''' Nothing happens unless the customer dialog returns OK.
    ''' </summary>
    Private Sub PrintmenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintmenuItem.Click
        ' The customer dialog is created before the OK check and disposed after the If, so it is
        ' released whether the user confirms or cancels, and its Comments are read before that
        ' happens.
        Dim CustomerDisplay As New frmCustomerDisplay

        If CustomerDisplay.ShowDialog = DialogResult.OK Then

            ' A new object per print keeps values from an earlier report from carrying over.
            EstimatorDataObject = New EstimatorData

            ' Each grid's DataSource is converted to a DataTable. A grid with no source yields
            ' Nothing, which the Nothing checks below turn into a skipped section rather than an
            ' error.
            Dim FSEstimatorDataTable As DataTable = Me.dgSpan.DataSource
            Dim FSComparisonDataTable As DataTable = Me.dgFSComparison.DataSource
            Dim FSSubstituationPlus1DataTable As DataTable = Me.dgPPlus1.DataSource
            Dim FSSubstituationPlus2DataTable As DataTable = Me.dgPPlus2.DataSource

            Try

                'Enter Comments
                EstimatorDataObject.Comments = CustomerDisplay.Comments

                ' One row variable and one counter serve every loop below. Each For resets i to 0,
                ' so reusing them is harmless as long as the loops stay sequential.
                Dim row As DataRow
                Dim i As Integer = 0

                'Add Estimator Grid Data
                If Not FSEstimatorDataTable Is Nothing AndAlso FSEstimatorDataTable.Rows.Count > 0 Then

                    ' VB declares the upper bound, not the length. Three rows give grid(2), which
                    ' holds indices 0 to 2.
                    Dim grid(FSEstimatorDataTable.Rows.Count - 1) As EstimatorGridItem
                    Dim gridRow As EstimatorGridItem
                    For i = 0 To FSEstimatorDataTable.Rows.Count - 1
                        gridRow = New EstimatorGridItem
                        row = FSEstimatorDataTable.Rows(i)
                        ' Columns are looked up by name. A renamed or missing column throws, and
                        ' the Catch below shows the message without producing a report.
                        gridRow.Product = row("Product")
                        ' The C and R values come in pairs, one pair per spacing column (12, 16,
                        ' 19.2, 24), and the names must match the table's column captions exactly,
                        ' including the decimal point in "19.2C".
                        gridRow.C12 = row("12C")
                        gridRow.R12 = row("12R")
                        gridRow.C16 = row("16C")
                        gridRow.R16 = row("16R")
                        gridRow.C19 = row("19.2C")
                        gridRow.R19 = row("19.2R")
                        gridRow.C24 = row("24C")
                        gridRow.R24 = row("24R")
                        grid(i) = gridRow
                    Next
                    ' The array is assigned only when the grid has rows. With an empty or missing
                    ' grid, EstimatorGridItems keeps whatever default a new EstimatorData has.
                    EstimatorDataObject.EstimatorGridItems = grid
                End If

                'FloorSystemComparison
                Dim comparisonSubstitution As New FloorSystemSubstitution
                ' Both objects are created outside the row checks, so FloorSystem and
                ' FloorSystemSubstitutionData are always set on the report data, even when their
                ' grids are empty.
                Dim comparisonSystem As New FloorSystemComparison

                If Not FSComparisonDataTable Is Nothing AndAlso FSComparisonDataTable.Rows.Count > 0 Then

                    'Add FloorSystemComparisons
                    Dim FSCArray(FSComparisonDataTable.Rows.Count - 1) As FloorSystemComparison.ComparisonPerformance
                    Dim FSC As FloorSystemComparison.ComparisonPerformance
                    For i = 0 To FSComparisonDataTable.Rows.Count - 1
                        FSC = New FloorSystemComparison.ComparisonPerformance()
                        ' Columns are read by position, so the comparison table must keep the
                        ' order Spacing, 3/4 rating, 3/4 cost, 7/8 rating, 7/8 cost.
                        FSC.Spacing = FSComparisonDataTable.Rows(i).Item(0)
                        FSC.Rating34 = FSComparisonDataTable.Rows(i).Item(1)
                        FSC.Cost34 = FSComparisonDataTable.Rows(i).Item(2)
                        FSC.Rating78 = FSComparisonDataTable.Rows(i).Item(3)
                        FSC.Cost78 = FSComparisonDataTable.Rows(i).Item(4)
                        FSCArray(i) = FSC
                    Next

                    If Not FSComparisonDataTable.Rows.Count = 0 Then
                        comparisonSystem.ComparisonPerformances = FSCArray

                    End If

                End If

                'Add Product and Text Boxs
                comparisonSystem.ProductDepth = Me.cboDepth.Text
                comparisonSystem.ProductSpacing = Me.cboSpacing.Text
                comparisonSystem.SquareFeetPrice = Me.txtSqftPrice.Text
                comparisonSystem.TJProRating = Me.txtTjProRating.Text

                'Set Comparison
                EstimatorDataObject.FloorSystem = comparisonSystem

                'FloorSystemSubstitions
                If Not FSSubstituationPlus1DataTable Is Nothing AndAlso FSSubstituationPlus1DataTable.Rows.Count > 0 Then
                    'Add CA3/4Ply
                    Dim FSSArray(FSSubstituationPlus1DataTable.Rows.Count - 1) As FloorSystemSubstitution.SubstitutionPerformance34
                    Dim FSS As FloorSystemSubstitution.SubstitutionPerformance34

                    'Add CA5/8Ply
                    Dim FSSArray2(FSSubstituationPlus2DataTable.Rows.Count - 1) As FloorSystemSubstitution.SubstitutionPerformance78
                    Dim FSS2 As FloorSystemSubstitution.SubstitutionPerformance78

                    For i = 0 To FSSubstituationPlus1DataTable.Rows.Count - 1
                        FSS = New FloorSystemSubstitution.SubstitutionPerformance34()
                        ' Unlike the comparison grid, the substitution grids are read by column
                        ' name. Both tables must therefore have "Series/Depth", "Spacing", "TJP"
                        ' and "$" columns.
                        FSS.Series = FSSubstituationPlus1DataTable.Rows(i).Item("Series/Depth")
                        FSS.Spacing = FSSubstituationPlus1DataTable.Rows(i).Item("Spacing")
                        FSS.TJProRating = FSSubstituationPlus1DataTable.Rows(i).Item("TJP")
                        FSS.CostPerSquareFeet = FSSubstituationPlus1DataTable.Rows(i).Item("$")
                        FSSArray(i) = FSS
                    Next

                    For i = 0 To FSSubstituationPlus2DataTable.Rows.Count - 1
                        FSS2 = New FloorSystemSubstitution.SubstitutionPerformance78()
                        FSS2.Series = FSSubstituationPlus2DataTable.Rows(i).Item("Series/Depth")
                        FSS2.Spacing = FSSubstituationPlus2DataTable.Rows(i).Item("Spacing")
                        FSS2.TJProRating = FSSubstituationPlus2DataTable.Rows(i).Item("TJP")
                        FSS2.CostPerSquareFeet = FSSubstituationPlus2DataTable.Rows(i).Item("$")
                        FSSArray2(i) = FSS2
                    Next

                    'Add to the substitution
                    comparisonSubstitution.FloorSubstitutionPerformance34 = FSSArray
                    comparisonSubstitution.FloorSubstitutionPerformance78 = FSSArray2

                End If

                'Add Product and Text Boxs
                comparisonSubstitution.ProductDepth = Me.cboSubDepth.Text
                comparisonSubstitution.ProductSpacing = Me.cboSubSpacing.Text
                comparisonSubstitution.SquareFeetPrice = Me.txtSqft.Text
                comparisonSubstitution.TJProRating = Me.txtTjPro.Text

                'Set SubstitutionData
                EstimatorDataObject.FloorSystemSubstitutionData = comparisonSubstitution

                'Choose Span
                EstimatorDataObject.ClearSpanLength = Me.cboSpan.Text

                'Choose Span Type
                EstimatorDataObject.SpanType = IIf(Me.optContinuous.Checked, _
                                                            Me.optContinuous.Text, _
                                                            Me.optSimple.Text)

                'Choose Lump Load
                EstimatorDataObject.LoadSPF = IIf(Me.optLoad1.Checked, _
                                                            Me.optLoad1.Text, _
                                                            Me.optLoad2.Text)

                'Set Thickness Value
                EstimatorDataObject.FPThickness = Me.cboThickness.Text

                'Set Type Value
                EstimatorDataObject.FPType = Me.cboType.Text

                'Set Comments for Rating
                Dim str As String = "Deck Attachment: "
                str += IIf(Me.optDeck1.Checked, Me.optDeck1.Text, Me.optDeck2.Text)
                If RadioButton_Ceiling.Checked Then
                    str += " - " & RadioButton_Ceiling.Text
                ElseIf RadioButton_Strapping.Checked Then
                    str += " - " & RadioButton_Strapping.Text
                ElseIf RadioButton_CeilingStrapping_None.Checked And (chkOverlay.Checked Or chkBlocking.Checked Or chkPerPart.Checked) Then
                    str += " - "
                End If
                If Me.chkOverlay.Checked Then
                    ' A comma goes before a checkbox's text only when something already follows
                    ' the dash. The conditions grow down the chain so that each item checks every
                    ' earlier one, which prevents a leading ", ".
                    If RadioButton_Ceiling.Checked Or RadioButton_Strapping.Checked Then
                        str += ", "
                    End If
                    str += Me.chkOverlay.Text
                End If
                If Me.chkBlocking.Checked Then
                    If Me.chkOverlay.Checked Or RadioButton_Ceiling.Checked Or RadioButton_Strapping.Checked Then
                        str += ", "
                    End If
                    str += Me.chkBlocking.Text
                End If
                If Me.chkPerPart.Checked Then
                    If Me.chkOverlay.Checked Or Me.chkBlocking.Checked Or RadioButton_Ceiling.Checked Or RadioButton_Strapping.Checked Then
                        str += ", "
                    End If
                    str += Me.chkPerPart.Text
                End If
                EstimatorDataObject.RatingInformation = str

                ' The DataSet is produced only after every field above has been set, so it
                ' reflects the complete object built for this print.
                Dim ds As DataSet = EstimatorDataObject.GetDataAsDataSet()
                Me.Cursor = Cursors.WaitCursor
                ' The viewer is shown modeless, so this handler returns while it stays open. Each
                ' print opens another viewer built from its own DataSet.
                Dim rptDisplay As New JaltedexReportViewer(ds)
                rptDisplay.Show()
                Me.Cursor = Cursors.Default

            Catch ex As Exception
                ' A failure anywhere in the Try shows only the exception message.
                ' EstimatorDataObject keeps whatever was filled before the failure until the next
                ' print replaces it.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
        CustomerDisplay.Dispose()

    End Sub

    Private Sub dgSpan_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgSpan.Navigate

    End Sub

    ''' <summary>
    ''' The page setup dialog works on the PageSettings object assigned just before it opens.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' A new PageSettings each time means choices made in an earlier page setup are not kept.
        Me.PageSetup.PageSettings = New Printing.PageSettings()
        ' The dialog's result is not checked. Any accepted changes stay in the PageSettings object
        ' held by PageSetup, and this handler does nothing further with them.
        PageSetup.ShowDialog()

    End Sub
End Class
