Partial Public Class frmBallPark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The footer messages a screen shows: none on the General tab, both on the Estimator Grid,
    ''' the "**" message on the Comparison and Substitution tabs.
    ''' </summary>
    Public Enum MsgScrID
        MsgEstimator
        MsgComparision
        MsgPerformancePlus
    End Enum

    Private Sub showDeFaults()
        'Simple span, first load, glued and nailed deck, no ceiling or strapping, no options.
        optSimple.Checked = True
        optLoad1.Checked = True
        optDeck1.Checked = True
        RadioButton_CeilingStrapping_None.Checked = True
        chkOverlay.Checked = False
        chkBlocking.Checked = False
        chkPerPart.Checked = False
    End Sub

    Private Sub SetTextBoxesVisible(ByVal blnVisible As Boolean)
        'Comparison tab
        txtTjProRating.Visible = blnVisible
        lblTjProRating.Visible = blnVisible
        txtSqftPrice.Visible = blnVisible
        lblSqftPrice.Visible = blnVisible
        'Substitution tab
        txtTjPro.Visible = blnVisible
        lblTjPro.Visible = blnVisible
        txtSqft.Visible = blnVisible
        lblSqft.Visible = blnVisible
    End Sub

    ''' <summary>
    ''' Returns a copy of the table, same name and columns, without the products whose rating
    ''' and cost cells (columns 1 to 8) are all blank.
    ''' </summary>
    Private Function RemoveBlankDataGridRows(ByVal dtTable As DataTable) As DataTable
        Dim dtNew As DataTable = dtTable.Clone()
        Dim row As DataRow
        Dim intCol As Integer
        Dim blnBlank As Boolean

        For Each row In dtTable.Rows
            blnBlank = True
            For intCol = 1 To 8
                If Trim(row(intCol).ToString) <> "" Then blnBlank = False
            Next
            If Not blnBlank Then dtNew.ImportRow(row)
        Next
        Return dtNew
    End Function

    ''' <summary>
    ''' One row per product and spacing with a rating, from a SUBSTITUTION run of
    ''' FillGridEstimator, in the columns the print code reads. The cost is a Decimal so the
    ''' rows sort by price. Nothing in gives Nothing out.
    ''' </summary>
    Private Function CreateSubstitutionDataset(ByVal dtTable As DataTable, ByVal strThickness As String) As DataTable
        Dim dtSubstitution As DataTable
        Dim row As DataRow
        Dim intSpacing As Integer

        If dtTable Is Nothing Then Return Nothing

        dtSubstitution = New DataTable("Substitution " & strThickness)
        dtSubstitution.Columns.Add("Series/Depth")
        dtSubstitution.Columns.Add("Spacing")
        dtSubstitution.Columns.Add("TJP")
        dtSubstitution.Columns.Add("$", GetType(Decimal))

        For Each row In dtTable.Rows
            ' Columns 1 to 8 hold a rating and cost pair for 12, 16, 19.2 and 24 inch spacing.
            For intSpacing = 1 To 7 Step 2
                If Trim(row(intSpacing).ToString) <> "" Then
                    dtSubstitution.Rows.Add(New Object() {row(0), _
                        dtTable.Columns(intSpacing).ColumnName.Replace("R", """"), _
                        row(intSpacing), CDec(row(intSpacing + 1))})
                End If
            Next
        Next
        Return dtSubstitution
    End Function

    ''' <summary>
    ''' Puts the rating and cost of the chosen product at the chosen spacing from dtEstimator in
    ''' the two boxes; both stay empty where the product has none.
    ''' </summary>
    Private Sub PopulateProRatingPriceBoxes(ByVal cboProduct As ComboBox, ByVal cboSpace As ComboBox, ByVal txtRating As TextBox, ByVal txtPrice As TextBox)
        Dim strProduct As String = Trim(Split(cboProduct.Text, "|")(0))
        Dim strSpacing As String = Trim(Split(cboSpace.Text, "|")(0)).Replace("""", "")
        Dim row As DataRow

        txtRating.Text = ""
        txtPrice.Text = ""
        For Each row In dtEstimator.Rows
            If row("Product").ToString = strProduct Then
                txtRating.Text = row(strSpacing & "R").ToString
                txtPrice.Text = row(strSpacing & "C").ToString
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The chosen product on the 23/32" and 7/8" substitution panels, a row per spacing where
    ''' either rates it. The print code reads the columns by position. Under Mono a click on a
    ''' grid bound to an empty table that allows new rows, or to Nothing once it has shown rows,
    ''' ends the program, so the result allows no new rows.
    ''' </summary>
    Private Sub FillComparisionGrid()
        Dim dtComparison As New DataTable("Comparison")
        Dim strProduct As String = Trim(Split(cboDepth.Text, "|")(0)).Replace("'", "''")
        Dim strSpacing, strFilter As String
        Dim row34(), row78() As DataRow
        Dim newRow As DataRow
        Dim item As Object

        dtComparison.Columns.Add("Spacing")
        dtComparison.Columns.Add("Rating34")
        dtComparison.Columns.Add("Cost34")
        dtComparison.Columns.Add("Rating78")
        dtComparison.Columns.Add("Cost78")

        If Not dtProPerformanceST34 Is Nothing And Not dtProPerformanceST78 Is Nothing Then
            For Each item In cboSpacing.Items
                strSpacing = Trim(Split(item, "|")(0))
                strFilter = "[Series/Depth] = '" & strProduct & "' AND Spacing = '" & strSpacing & "'"
                row34 = dtProPerformanceST34.Select(strFilter)
                row78 = dtProPerformanceST78.Select(strFilter)
                If row34.Length > 0 Or row78.Length > 0 Then
                    newRow = dtComparison.NewRow
                    newRow.ItemArray = New Object() {strSpacing, "", "", "", ""}
                    If row34.Length > 0 Then
                        newRow("Rating34") = row34(0)("TJP")
                        newRow("Cost34") = row34(0)("$")
                    End If
                    If row78.Length > 0 Then
                        newRow("Rating78") = row78(0)("TJP")
                        newRow("Cost78") = row78(0)("$")
                    End If
                    dtComparison.Rows.Add(newRow)
                End If
            Next
        End If

        dtComparison.DefaultView.AllowNew = False
        dgFSComparison.DataSource = dtComparison
        Label_Data1.Visible = (dtComparison.Rows.Count = 0)
    End Sub

    ''' <summary>
    ''' A new empty table that allows no new rows, for a grid that shows nothing. Under Mono a
    ''' click on a read-only grid bound to Nothing ends the program (see FillComparisionGrid).
    ''' </summary>
    Private Function EmptyGridTable() As DataTable
        Dim dtEmpty As New DataTable
        dtEmpty.DefaultView.AllowNew = False
        Return dtEmpty
    End Function

    Private Sub FillSubstitutionGrid()
        dgPPlus1.DataSource = SelectSubstitutionRows(dtProPerformanceST34, Label_Data2)
        dgPPlus2.DataSource = SelectSubstitutionRows(dtProPerformanceST78, Label_Data3)
    End Sub

    ''' <summary>
    ''' The systems whose rating reaches the chosen product's rating (txtTjPro), cheapest first;
    ''' none when the chosen product has no rating at that spacing. The result allows no new rows
    ''' (see FillComparisionGrid).
    ''' </summary>
    Private Function SelectSubstitutionRows(ByVal dtSubstitution As DataTable, ByVal lblNoData As Label) As DataTable
        Dim dtResult As New DataTable("Substitution")
        Dim row As DataRow

        If Not dtSubstitution Is Nothing Then
            dtResult = dtSubstitution.Clone()
            If txtTjPro.Text <> "" Then
                For Each row In dtSubstitution.Select("", "[$] ASC")
                    If Val(row("TJP")) >= Val(txtTjPro.Text) Then dtResult.ImportRow(row)
                Next
            End If
        End If
        lblNoData.Visible = (dtResult.Rows.Count = 0)
        dtResult.DefaultView.AllowNew = False
        Return dtResult
    End Function

    Private Sub GetSpanLength()
        'The span shows its length and carries its ID after the "|".
        strSpanID = Split(cboSpan.Text, "|")
        strSpanLen = Trim(strSpanID(0))
    End Sub

    Private Sub SetSpanPicture()
        PicSpan01.Visible = False
        PicSpan02.Visible = False
        If optSimple.Checked Then
            PicSpan = PicSpan01
            lblSpanX.Text = strSpanLen
        Else
            PicSpan = PicSpan02
            lblLen.Text = strSpanLen
        End If
        PicSpan.Visible = True
        lblSpanX.Visible = optSimple.Checked
        lblLen.Visible = Not optSimple.Checked
        Label_Span4a.Visible = Not optSimple.Checked
    End Sub

    Private Sub ShowMessage(ByVal screenID As MsgScrID)
        Select Case screenID
            Case MsgScrID.MsgEstimator
                displayLoad = False
                displayRating = False
            Case MsgScrID.MsgComparision
                displayLoad = True
                displayRating = True
            Case MsgScrID.MsgPerformancePlus
                displayLoad = True
                displayRating = False
        End Select
        footer.EstimatorLoadMessage.Visible = displayLoad
        footer.EstimatorRatingMessage.Visible = displayRating
        footer.GeneralMessage.Visible = False
    End Sub

    Private Sub ShowGridDescription()
        Dim strDescription As String

        strDescription = "Clear Span Length: " & Trim(Split(cboSpan.Text, "|")(0)) & _
            "     Span Type: " & IIf(optSimple.Checked, optSimple.Text, optContinuous.Text) & _
            "     Loading PSF: " & IIf(optLoad1.Checked, optLoad1.Text, optLoad2.Text) & vbCrLf & _
            "Floor Panel Type: " & Trim(Split(cboType.Text, "|")(0)) & _
            "     Floor Panel Thickness: " & Trim(Split(cboThickness.Text, "|")(0))
        Label_Description.Text = strDescription
        Label_Description2.Text = strDescription
        Label_Description3.Text = strDescription
    End Sub

    Private Sub CheckDeckPerformanceSetting()
        If cboType.Text.IndexOf("Performance") >= 0 Then
            optDeck1.Checked = True
        End If
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        'Reset the grids' flags when the floor panel type changes.
        blnEstimatorFlag = False
        blnComparisonFlag = False
        blnSubStituteFlag = False

        CheckDeckPerformanceSetting()
    End Sub
End Class
