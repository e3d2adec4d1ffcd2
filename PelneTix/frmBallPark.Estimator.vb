' Drives an estimating form whose tab index 0 holds the inputs (span, floor panel type, thickness
' and option buttons) and whose tabs 1 to 3 show an estimate grid, a comparison grid and two
' substitution grids. On load, the combos are filled from XML files that are decrypted first and
' encrypted again in a Finally block. Switching tabs calls ExecuteSelectedIndexChange, which
' builds the estimate through FillGridEstimator into dgSpan and the shared dtEstimator. For the
' later tabs it also fetches two extra tables with fixed type and thickness codes. Three flags
' (blnEstimatorFlag, blnComparisonFlag, blnSubStituteFlag) mark each tab's data as current, and
' the input handlers at the end of the file reset all three, so the next tab visit rebuilds from
' the current inputs. The comparison and substitution steps read dtEstimator, so the estimate must
' exist first.
Imports System.Data.OleDb


Partial Public Class frmBallPark
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every activation, not only the first, so mainForm and the footer message visibility
    ''' are set again each time the user returns to this child window, and the general message is
    ''' hidden each time.
    ''' </summary>
    Private Sub frmBallPark_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        'For navigation of data available on the main window
        mainForm = CType(Me.ParentForm, frmMain)

        footer.EstimatorLoadMessage.Visible = displayLoad
        footer.EstimatorRatingMessage.Visible = displayRating
        footer.GeneralMessage.Visible = False
    End Sub


    Private Sub frmBallPark_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '**************************************************************
        'Footer displayed on main window
        footer.EstimatorLoadMessage.Visible = displayLoad
        footer.EstimatorRatingMessage.Visible = displayRating
        footer.GeneralMessage.Visible = False
        '**************************************************************

        dgFSComparison.RowHeadersVisible = False
        dgPPlus1.RowHeadersVisible = False
        dgPPlus2.RowHeadersVisible = False
        dgSpan.RowHeadersVisible = False

        ' All three cover labels get the same 744 by 408 rectangle at 8,8. Each one hides a
        ' results tab until tabBallPark_SelectedIndexChanged makes it invisible after that tab is
        ' filled, and selecting tab 0 makes all three visible again.
        Label_ClearScreen1.Top = 8
        Label_ClearScreen1.Left = 8
        Label_ClearScreen1.Width = 744
        Label_ClearScreen1.Height = 408

        Label_ClearScreen2.Top = 8
        Label_ClearScreen2.Left = 8
        Label_ClearScreen2.Width = 744
        Label_ClearScreen2.Height = 408


        Label_ClearScreen3.Top = 8
        Label_ClearScreen3.Left = 8
        Label_ClearScreen3.Width = 744
        Label_ClearScreen3.Height = 408

        'Screen resolution.
        Dim width As Integer = Screen.PrimaryScreen.Bounds.Width * 0.8
        Dim height As Integer = Screen.PrimaryScreen.Bounds.Height * 0.85

        ' The fixed 1024 by 768 values replace the screen-derived ones, so the width > height test
        ' below is true and the three grids are widened by 75 on every load.
        width = 1024
        height = 768

        Dim clsEnc As Encryption.clsEncryption
        Dim objBallPark As BallParkEstimator.clsBallParkEstimator = New BallParkEstimator.clsBallParkEstimator

        clsEnc = New Encryption.clsEncryption

        'Initial picturebox initialization
        PicSpan01.BringToFront()
        PicSpan02.BringToFront()
        lblSpanX.BringToFront()
        lblLen.BringToFront()
        Label_Span3a.BringToFront()
        Label_Span4a.BringToFront()
        Label10.BringToFront()

        Try


            PicSpan = PicSpan01

            ' objrdr1 is a single reader from the resource, passed to both the span fill and the
            ' sheathing fill; the thickness fill gets a fresh reader from a second call.
            Dim objrdr1 As System.Xml.XmlReader
            objrdr1 = BallParkEstimator.XMLReaderUtil.GetReferenceXMLReaderFromResource
            ' The span list and the two schema files are decrypted before FillCombo reads them.
            ' The Finally block encrypts the same three files again, whether the fills succeed or
            ' throw.
            clsEnc.Decrypt(mstrPath & "SpanList.xml")
            clsEnc.Decrypt(mstrPath & "ReferenceList.xsd")
            clsEnc.Decrypt(mstrPath & "SpanList.xsd")
            ' The last string before the Boolean is a row filter that picks which reference
            ' entries fill each combo; the span combo gets an empty filter.
            objBallPark.FillCombo(1, 0, mstrPath & "SpanList.xml", cboSpan, "", False, objrdr1)
            objBallPark.FillCombo(1, 2, mstrPath & "ReferenceList.xml", cboType, "Reference='Sheathing'", False, objrdr1)
            objBallPark.FillCombo(1, 2, mstrPath & "ReferenceList.xml", cboThickness, "Reference='Thickness'", False, BallParkEstimator.XMLReaderUtil.GetReferenceXMLReaderFromResource)

            'Set the Flag when the Form loads.
            blnProRatingFlag = True

            'Widen the grids when the width exceeds the height.
            If width > height Then
                dgFSComparison.Width = dgFSComparison.Width + 75
                dgPPlus1.Width = dgPPlus1.Width + 75
                dgPPlus2.Width = dgPPlus2.Width + 75
            End If

            ' Default select index for the span and the other combos.

            showDeFaults()

            'Set default value for Sheathing
            If cboSpan.Items.Count > 0 Then
                cboSpan.SelectedIndex = 0
            End If
            ' The type and thickness defaults are applied only when the type list has items; an
            ' empty type list leaves both combos unselected.
            If cboType.Items.Count > 0 Then

                cboType.SelectedIndex = 0
                ' Defaults are set whenever the type list has an item. The thickness default is
                ' the first item containing "23/32".
                cboThickness.SelectedIndex = selectedSheathingThickness(cboThickness, "23/32")
            End If

            'Hide the textbox that displays the "39PA/75TL" on the
            'Pro Performance screens.
            SetTextBoxesVisible(False)


            objBallPark = Nothing
        Catch ex As Exception
            ' Any failure in the fills or the defaults skips the rest of the Try, including
            ' SetTextBoxesVisible, and the Finally still runs.
            MsgBox(initConstant.strAppErrorMsg & ex.Message, MsgBoxStyle.Information, initConstant.strMessageTitle)
            objBallPark = Nothing
        Finally
            clsEnc.Encrypt(mstrPath & "SpanList.xml")
            clsEnc.Encrypt(mstrPath & "ReferenceList.xsd")
            clsEnc.Encrypt(mstrPath & "SpanList.xsd")
            clsEnc = Nothing
            ' Set in the Finally so the label is applied even when loading failed.
            optLoad2.Text = "40LL/30DL"
        End Try
    End Sub

    ''' <summary>
    ''' Returns the index of the first combo item whose text contains thickness as a substring.
    ''' Example: with items "A", "B 23/32" and "C" and the search "23/32", the loop exits at 1. With
    ''' no match the loop runs to the end and index equals Items.Count, here 3. That is not a valid
    ''' SelectedIndex, so the caller's assignment throws and lands in frmBallPark_Load's Catch. An
    ''' empty list returns 0. objCtr must be a ComboBox, or the CType throws.
    ''' </summary>
    Public Function selectedSheathingThickness( _
ByVal objCtr As Control, _
ByVal thickness As String) As Integer

        ' Create an object variable of type ComboBox.Set the object 
        ' variable equal to the ComboBox control.
        Dim cmbBox As ComboBox
        cmbBox = CType(objCtr, ComboBox)

        Dim index As Integer
        For index = 0 To cmbBox.Items.Count - 1

            If CStr(cmbBox.Items(index)).Contains(thickness) Then
                Exit For
            End If
        Next
        Return index
    End Function

    ''' <summary>
    ''' Builds positional query arguments from the input controls and fetches the estimate. With
    ''' "ESTIMATOR" it copies the result into dtEstimator, binds dgSpan with a fixed column layout
    ''' and sets blnEstimatorFlag. With "SUBSTITUTION1" or "SUBSTITUTION2" it returns the table
    ''' right after the fetch, leaving dgSpan, dtEstimator and the flag untouched. The ESTIMATOR
    ''' path, a missing input and any exception all end without a Return, so the caller receives
    ''' Nothing.
    ''' </summary>
    Public Function FillGridEstimator(ByVal strIsPerformancePlusInfo As String) As DataTable
        Dim objBallPark As BallParkEstimator.clsBallParkEstimator = New BallParkEstimator.clsBallParkEstimator
        ' Only slots 0 to 10 of args1 and 0 to 5 of args2 are filled below, so the last slot of
        ' each stays Nothing.
        Dim args1(11) As String ' indicate that the array can hold 12 elements
        Dim args2(6) As String ' indicate that the array can hold 7 elements
        Dim strIsOptimum, strSpanNum, strLoadNum, strCeiling, strDeck, strFlooringT, strType As String
        Dim strPerD As String = "0"
        Dim strPerC As String = "0"
        Dim strPerB As String = "0"
        Dim dtSpan As DataTable
        Dim ds As DataSet
        Dim strStrap As String


        Try

            ' These checks match the ones in ExecuteSelectedIndexChange case 1. Exit Function
            ' yields Nothing, which the substitution callers treat as a failed fetch.
            If cboSpan.Text = "" Then
                MsgBox("Please enter Span length information first  ", MsgBoxStyle.Information, "Additional Info required")
                cboSpan.Focus()
                Exit Function
            End If

            If cboType.Text = "" Then
                MsgBox("Please enter Floor Panel Type information first  ", MsgBoxStyle.Information, "Additional Info required")
                cboType.Focus()
                Exit Function
            End If

            If cboThickness.Text = "" Then
                MsgBox("Please enter Floor Panel Thickness information first  ", MsgBoxStyle.Information, "Additional Info required")
                cboThickness.Focus()
                Exit Function
            End If

            'Load the Span Variables
            If optSimple.Checked = True Then
                strIsOptimum = "1"
            Else
                strIsOptimum = "2"
            End If

            If optDeck1.Checked = True Then
                strDeck = "1"
            Else
                strDeck = "2"
            End If

            Dim spanarr() As String
            ' Combo texts are split on "|" and the second field is sent as the code. A span text
            ' without a bar makes spanarr(1) throw, which the Catch turns into a message.
            ' Thickness or type text without a bar leaves that code as Nothing.
            spanarr = Split(cboSpan.Text, "|")
            strSpanNum = Trim(spanarr(1))

            If optLoad1.Checked = True Then
                strLoadNum = "1"
            Else
                strLoadNum = "2"
            End If

            Dim arr() As String
            arr = Split(cboThickness.Text, "|")
            If arr.Length > 1 Then
                strFlooringT = Trim(arr(1))
            End If

            arr = Split(cboType.Text, "|")
            If arr.Length > 1 Then
                strType = Trim(arr(1))
            End If

            ' Ceiling and strapping each send "2" when their button is checked and "0" otherwise,
            ' so with the third button chosen both are "0".
            If RadioButton_Ceiling.Checked Then
                strCeiling = "2"
            Else
                strCeiling = "0"
            End If

            If RadioButton_Strapping.Checked Then
                strStrap = "2"
            Else
                strStrap = "0"
            End If


            ' The three checkbox codes start at "0" and become "1" only when checked.
            If chkPerPart.Checked Then
                strPerD = "1"
            End If
            If chkOverlay.Checked Then
                strPerC = "1"
            End If
            If chkBlocking.Checked Then
                strPerB = "1"
            End If

            'Load the Array 
            args1(0) = strIsOptimum
            args1(1) = strSpanNum
            args1(2) = strLoadNum
            args1(3) = strFlooringT
            args1(4) = strType
            args1(5) = strDeck
            args1(6) = strStrap
            args1(7) = strPerD
            args1(8) = strPerC
            args1(9) = strPerB
            args1(10) = strCeiling

            ' args2 carries the raw combo texts, the data path and the option states as strings
            ' ("True" or "False") for CheckValidProductSpanLength.
            args2(0) = mstrPath
            args2(1) = optSimple.Checked.ToString
            args2(2) = optLoad1.Checked.ToString
            args2(3) = cboSpan.Text
            args2(4) = cboType.Text
            args2(5) = cboThickness.Text

            ' The substitution modes overwrite the type code with "2" and the thickness code with
            ' "2" or "3". The two extra tables therefore share the estimate's span, load and
            ' option inputs but use fixed panel codes.
            If strIsPerformancePlusInfo = "SUBSTITUTION1" Then
                args1(4) = "2"
                args1(3) = "2"
            ElseIf strIsPerformancePlusInfo = "SUBSTITUTION2" Then
                args1(4) = "2"
                args1(3) = "3"
            End If

            'Load data into the grid
            ds = objBallPark.GetEstimatorInfo(args1, mstrPath)

            objBallPark.CheckValidProductSpanLength(ds, args2)

            dtSpan = RemoveBlankDataGridRows(ds.Tables(0))

            'Setting the table for Calculation
            If strIsPerformancePlusInfo = "ESTIMATOR" Then
                ' Copy gives dtEstimator its own rows, so later changes to dtSpan do not reach the
                ' table the other tabs read.
                dtEstimator = dtSpan.Copy()
            End If

            If strIsPerformancePlusInfo = "SUBSTITUTION1" Or strIsPerformancePlusInfo = "SUBSTITUTION2" Then
                Return dtSpan
            End If


            dgSpan.DataSource = dtSpan


            ' The style below maps by dtEstimator's table name and column captions, which match
            ' dtSpan because dtEstimator was just copied from it. A DataGrid applies a table style
            ' only when its MappingName equals the bound table's name.
            dtEstimator.DefaultView.ApplyDefaultSort = False

            ' Clearing first keeps a repeated call from adding a second style with the same
            ' MappingName, which the style collection rejects.
            dgSpan.TableStyles.Clear()

            'use DataGrid.AllowSorting property to allow sorting the records
            Dim TableStyle As New DataGridTableStyle
            TableStyle.MappingName = dtEstimator.TableName
            TableStyle.AllowSorting = True
            TableStyle.AlternatingBackColor = Color.FromArgb(230, 230, 230)

            Dim ProductName As New DataGridTextBoxColumn
            ' Columns are bound by position: column 0 is the product name and columns 1 to 8 form
            ' four rating/cost pairs. The fetched table needs at least nine columns, or a
            ' Columns(n) lookup throws into the Catch.
            ProductName.MappingName = dtEstimator.Columns(0).Caption
            ProductName.Width = 148
            TableStyle.GridColumnStyles.Add(ProductName)

            Dim Col1FSRat As New DataGridTextBoxColumn
            Dim Col1FSMat As New DataGridTextBoxColumn
            Dim Col2FSRat As New DataGridTextBoxColumn
            Dim Col2FSMat As New DataGridTextBoxColumn
            Dim Col3FSRat As New DataGridTextBoxColumn
            Dim Col3FSMat As New DataGridTextBoxColumn
            Dim Col4FSRat As New DataGridTextBoxColumn
            Dim Col4FSMat As New DataGridTextBoxColumn


            'Column 1-FS Products
            Col1FSRat.MappingName = dtEstimator.Columns(1).Caption
            Col1FSRat.HeaderText = "VELMENEX-Pro™ Rating"
            Col1FSRat.Alignment = HorizontalAlignment.Center
            Col1FSRat.Width = 101
            TableStyle.GridColumnStyles.Add(Col1FSRat)

            Col1FSMat.MappingName = dtEstimator.Columns(2).Caption
            Col1FSMat.HeaderText = "Cost/Sq ft"
            Col1FSMat.Alignment = HorizontalAlignment.Center
            Col1FSMat.Width = 73
            TableStyle.GridColumnStyles.Add(Col1FSMat)

            'Column 2-T&G Products
            Col2FSRat.MappingName = dtEstimator.Columns(3).Caption
            Col2FSRat.HeaderText = "VELMENEX-Pro™ Rating"
            Col2FSRat.Alignment = HorizontalAlignment.Center
            Col2FSRat.Width = 102
            TableStyle.GridColumnStyles.Add(Col2FSRat)

            Col2FSMat.MappingName = dtEstimator.Columns(4).Caption
            Col2FSMat.HeaderText = "Cost/Sq ft"
            Col2FSMat.Alignment = HorizontalAlignment.Center
            Col2FSMat.Width = 74
            TableStyle.GridColumnStyles.Add(Col2FSMat)

            'Column 3-Ribroof Products
            Col3FSRat.MappingName = dtEstimator.Columns(5).Caption
            Col3FSRat.HeaderText = "VELMENEX-Pro™ Rating"
            Col3FSRat.Alignment = HorizontalAlignment.Center
            Col3FSRat.Width = 101
            TableStyle.GridColumnStyles.Add(Col3FSRat)

            Col3FSMat.MappingName = dtEstimator.Columns(6).Caption
            Col3FSMat.HeaderText = "Cost/Sq ft"
            Col3FSMat.Alignment = HorizontalAlignment.Center
            Col3FSMat.Width = 73
            TableStyle.GridColumnStyles.Add(Col3FSMat)

            'Column 4-Attic Plank Products
            Col4FSRat.MappingName = dtEstimator.Columns(7).Caption
            Col4FSRat.HeaderText = "VELMENEX-Pro™ Rating"
            Col4FSRat.Alignment = HorizontalAlignment.Center
            Col4FSRat.Width = 101
            TableStyle.GridColumnStyles.Add(Col4FSRat)

            Col4FSMat.MappingName = dtEstimator.Columns(8).Caption
            Col4FSMat.HeaderText = "Cost/Sq ft"
            Col4FSMat.Alignment = HorizontalAlignment.Center
            Col4FSMat.Width = 73
            TableStyle.GridColumnStyles.Add(Col4FSMat)

            TableStyle.RowHeadersVisible = False
            dgSpan.TableStyles.Add(TableStyle)


            dgSpan.AllowSorting = True
            dgSpan.RowHeadersVisible = False
            dgSpan.Refresh()

            'Sets the Estimator Flag to true when the Grid gets populated
            blnEstimatorFlag = True

            objBallPark = Nothing

        Catch ex As Exception
            MsgBox(initConstant.strAppErrorMsg & ex.Message, MsgBoxStyle.Information, initConstant.strMessageTitle)
            objBallPark = Nothing
        End Try
    End Function

    Private Sub tabBallPark_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabBallPark.SelectedIndexChanged


        Dim blnExecuteP2 As Boolean = True

        ' Setting tabBallPark.SelectedIndex to 0 elsewhere in this file raises this handler again,
        ' which lands in Case 0 and covers all results tabs.
        Select Case tabBallPark.SelectedIndex
            Case 0
                Label_ClearScreen1.Visible = True
                Label_ClearScreen2.Visible = True
                Label_ClearScreen3.Visible = True

                'Hide the textbox that displays the "39PA/75TL" on the
                'Pro Performance screens.
                SetTextBoxesVisible(False)

                ' Printing is off on the input tab and turned on only after a results tab has been
                ' filled.
                PrintmenuItem.Enabled = False
                ShowMessage(MsgScrID.MsgEstimator)
            Case 1
                'Hide the textbox that displays the "39PA/75TL" on the
                'Pro Performance screens.
                SetTextBoxesVisible(False)

                ShowGridDescription()
                ' Missing inputs leave this tab covered, with printing off.
                If Not ExecuteSelectedIndexChange(1) Then Exit Sub
                Label_ClearScreen1.Visible = False
                PrintmenuItem.Enabled = True
                ShowMessage(MsgScrID.MsgComparision)
            Case 2
                ' When the type is a Performance panel, CheckPerformanceSelection has already
                ' switched back to tab 0, so Exit Sub stops the rest of this case.
                If CheckPerformanceSelection() Then
                    Exit Sub
                End If

                ShowGridDescription()
                ' A stale estimator is rebuilt first. A False result skips the rest of this case,
                ' so the tab stays covered.
                If blnEstimatorFlag = False Then
                    blnExecuteP2 = ExecuteSelectedIndexChange(1)
                End If
                If blnExecuteP2 = True Then
                    ExecuteSelectedIndexChange(2)
                Else
                    Exit Sub
                End If

                'Show the textbox that displays the "39PA/75TL" on the
                'Pro Performance screens.
                SetTextBoxesVisible(True)

                ' Tab 2 uncovers Label_ClearScreen2 and tab 3 uncovers Label_ClearScreen3, each
                ' after its ExecuteSelectedIndexChange call.
                Label_ClearScreen2.Visible = False
                PrintmenuItem.Enabled = True
                ShowMessage(MsgScrID.MsgPerformancePlus)
            Case 3
                If CheckPerformanceSelection() Then
                    Exit Sub
                End If

                ShowGridDescription()
                If blnEstimatorFlag = False Then
                    blnExecuteP2 = ExecuteSelectedIndexChange(1)
                End If
                If blnExecuteP2 = True Then
                    ExecuteSelectedIndexChange(3)
                Else
                    Exit Sub
                End If

                'Show the textbox that displays the "39PA/75TL" on the
                'Pro Performance screens.
                SetTextBoxesVisible(True)

                Label_ClearScreen3.Visible = False
                PrintmenuItem.Enabled = True
                ShowMessage(MsgScrID.MsgPerformancePlus)
        End Select
    End Sub

    ''' <summary>
    ''' Returns True when the type text contains "Performance" at any position, compared
    ''' case-sensitively. In that case it first clears the comparison and substitution grids, shows
    ''' a message and moves back to tab 0. Otherwise it returns False and changes nothing.
    ''' </summary>
    Private Function CheckPerformanceSelection() As Boolean
        If cboType.Text.IndexOf("Performance") >= 0 Then


            ClearDataGrids("SUBSTITUTION")
            ClearDataGrids("COMPARISON")

            MsgBox("This selection is not required for VELMENEX-Performance Plus Panel® ", MsgBoxStyle.Information, "VELMENEX-Performance Plus Panel® - Selection is not Valid")
            tabBallPark.SelectedIndex = 0

            Return True
        End If

        Return False

    End Function


    ''' <summary>
    ''' Brings the data behind one tab up to date: 1 is the estimate, 2 the comparison and 3 the
    ''' substitution. Each case works only while its flag is False. Cases 2 and 3 set their flag
    ''' last, and case 1 relies on FillGridEstimator to set blnEstimatorFlag. Returns False when
    ''' case 1 finds an empty input or any case throws, and True otherwise, including for an index
    ''' that matches no case.
    ''' </summary>
    Private Function ExecuteSelectedIndexChange(ByVal index As Integer) As Boolean
        Try

            Select Case index
                Case 1
                    'An addition condition added to fetch the base Datatable
                    If blnEstimatorFlag = False Then

                        'Clear the DataGrid 
                        ClearDataGrids("ESTIMATOR")

                        ' A missing span or thickness sends the user back to tab 0. A missing type
                        ' only shows the message and leaves the current tab selected and still
                        ' covered.
                        If cboSpan.Text = "" Then
                            MsgBox("Please enter Span Length information first  ", MsgBoxStyle.Information, "Additional Info required")
                            tabBallPark.SelectedIndex = 0
                            cboSpan.Focus()
                            Return False
                        End If

                        If cboType.Text = "" Then
                            MsgBox("Please enter Floor Panel Type information first  ", MsgBoxStyle.Information, "Additional Info required")
                            cboType.Focus()
                            Return False
                        End If

                        If cboThickness.Text = "" Then
                            ' A missing thickness also clears every grid before returning.
                            ClearDataGrids("ALL")
                            MsgBox("Please enter Floor Panel Thickness information first  ", MsgBoxStyle.Information, "Additional Info required")
                            tabBallPark.SelectedIndex = 0
                            cboThickness.Focus()
                            Return False
                        End If

                        ' Hide the data labels
                        Label_Data1.Visible = False
                        Label_Data2.Visible = False
                        Label_Data3.Visible = False

                        'Reset the Performance Deck radiobutton when
                        'Flooring type = VELMENEX-performance plus panel
                        CheckDeckPerformanceSetting()

                        Me.Cursor = Cursors.WaitCursor

                        ' FillGridEstimator handles its own errors, so a failed fetch still
                        ' returns True from here and leaves blnEstimatorFlag False.
                        FillGridEstimator("ESTIMATOR")

                        Me.Cursor = Cursors.Default

                        'When Estimator Changes clear the 
                        'Performance plus tables 3/4 and 7/8 also Set flag boolProPerformanceTables to false.
                        ClearProPerformanceTables(True)
                        boolProPerformanceTables = False
                    End If


                Case 2
                    'An addition condition added to fetch the base Datatable
                    If dtEstimator.Rows.Count <= 1 Then
                        TabPage3.Enabled = False
                        dgFSComparison.DataSource = EmptyGridTable()
                        dgFSComparison.Refresh()
                    Else
                        TabPage3.Enabled = True
                    End If

                    If blnComparisonFlag = False Then

                        'Clear the DataGrid 
                        ClearDataGrids("COMPARISON")

                        Label_Data1.Visible = False
                        Label_Data2.Visible = False
                        Label_Data3.Visible = False

                        If boolProPerformanceTables = False Then

                            Me.Cursor = Cursors.WaitCursor

                            'When the Comparision tab is clicked after clicking on
                            'Performance Plus set the values of 3/4 and 7/8 = Nothing
                            ClearProPerformanceTables(False)
                            ' These calls read the same input controls as the estimate, with the
                            ' type and thickness codes overridden. Substitution tables tagged
                            ' "3/4" and "7/8" are then built from the results.
                            dtProPerformance34 = FillGridEstimator("SUBSTITUTION1")
                            dtProPerformance78 = FillGridEstimator("SUBSTITUTION2")
                            dtProPerformanceST34 = CreateSubstitutionDataset(dtProPerformance34, "3/4")
                            dtProPerformanceST78 = CreateSubstitutionDataset(dtProPerformance78, "7/8")
                            ' A failed fetch (Nothing) is tried again the next time a tab opens.
                            boolProPerformanceTables = Not (dtProPerformance34 Is Nothing Or dtProPerformance78 Is Nothing)

                            Me.Cursor = Cursors.Default
                        End If

                        dgFSComparison.DataSource = EmptyGridTable()
                        dgFSComparison.Refresh()

                        Dim objBallPark As BallParkEstimator.clsBallParkEstimator = New BallParkEstimator.clsBallParkEstimator

                        ' Both depth combos are filled from the product master with dtEstimator
                        ' passed in, so they depend on the estimate built in case 1.
                        ModCommon.FillProductCombo(0, 3, mstrPath & "ProductMaster.xml", cboDepth, "", dtEstimator)

                        objBallPark.FillCombo(1, 2, mstrPath & "ReferenceList.xml", cboSpacing, "Reference='Spacing'", True, BallParkEstimator.XMLReaderUtil.GetReferenceXMLReaderFromResource)

                        'Set proRating and Cost Price Box to empty.
                        txtSqftPrice.Text = ""
                        txtSqft.Text = ""

                        txtTjPro.Text = ""
                        txtTjProRating.Text = ""

                        objBallPark = Nothing
                        ' Set last, so an exception earlier in this case leaves the flag False and
                        ' the next visit repeats the work.
                        blnComparisonFlag = True
                    End If


                Case 3

                    'An addition condition added to fetch the base Datatable
                    If dtEstimator.Rows.Count <= 1 Then
                        ' Same one-row rule as case 2, applied to tab page 4 and both substitution
                        ' grids.
                        TabPage4.Enabled = False
                        dgPPlus1.DataSource = EmptyGridTable()
                        dgPPlus1.Refresh()
                        dgPPlus2.DataSource = EmptyGridTable()
                        dgPPlus2.Refresh()
                    Else
                        TabPage4.Enabled = True
                    End If

                    If blnSubStituteFlag = False Then

                        'Clear all the Grids in the "Substitution tab"
                        ClearDataGrids("SUBSTITUTION")

                        Label_Data1.Visible = False
                        Label_Data2.Visible = False
                        Label_Data3.Visible = False

                        If boolProPerformanceTables = False Then

                            Me.Cursor = Cursors.WaitCursor


                            'When the Substitution tab is clicked after clicking on
                            '"Comparison" tab  set the the Rating and Price Textbox for 3/4 and 7/8 = Nothing
                            ClearProPerformanceTables(True)
                            dtProPerformance34 = FillGridEstimator("SUBSTITUTION1")
                            dtProPerformance78 = FillGridEstimator("SUBSTITUTION2")
                            dtProPerformanceST34 = CreateSubstitutionDataset(dtProPerformance34, "3/4")
                            dtProPerformanceST78 = CreateSubstitutionDataset(dtProPerformance78, "7/8")
                            ' A failed fetch (Nothing) is tried again the next time a tab opens.
                            boolProPerformanceTables = Not (dtProPerformance34 Is Nothing Or dtProPerformance78 Is Nothing)

                            Me.Cursor = Cursors.Default
                        End If

                        'Sometimes the PP+1 or 2 tab is clicked directly, then the comparison tab, and again the PP+1 or 2 tab.
                        'Rebuild the substitution tables when coming back to the PP+ tab.
                        If boolProPerformanceTables = True Then
                            ' This test is True only when a substitution table was never built or
                            ' was assigned Nothing, because clearing keeps the table objects.
                            If dtProPerformanceST34 Is Nothing Or dtProPerformanceST78 Is Nothing Then
                                ClearProPerformanceTables(True)
                                dtProPerformanceST34 = CreateSubstitutionDataset(dtProPerformance34, "3/4")
                                dtProPerformanceST78 = CreateSubstitutionDataset(dtProPerformance78, "7/8")
                            End If
                        End If

                        dgPPlus1.DataSource = EmptyGridTable()
                        dgPPlus1.Refresh()
                        dgPPlus2.DataSource = EmptyGridTable()
                        dgPPlus2.Refresh()

                        Dim objBallPark As BallParkEstimator.clsBallParkEstimator = New BallParkEstimator.clsBallParkEstimator
                        ModCommon.FillProductCombo(0, 3, mstrPath & "ProductMaster.xml", cboSubDepth, "", dtEstimator)

                        objBallPark.FillCombo(1, 2, mstrPath & "ReferenceList.xml", cboSubSpacing, "Reference='Spacing'", True, BallParkEstimator.XMLReaderUtil.GetReferenceXMLReaderFromResource)


                        'Set proRating and Cost Price Box to empty.
                        txtSqftPrice.Text = ""
                        txtSqft.Text = ""

                        txtTjPro.Text = ""
                        txtTjProRating.Text = ""

                        objBallPark = Nothing
                        ' Set last, as in case 2, so a failure earlier in the case makes the next
                        ' visit to this tab rebuild.
                        blnSubStituteFlag = True
                    End If

            End Select
        Catch ex As Exception
            ' Failures from every case end here: the error is shown and False is returned.
            MsgBox(initConstant.strAppErrorMsg & ex.Message, MsgBoxStyle.Information, initConstant.strMessageTitle)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' sType picks what to clear; "ALL" clears all three groups and any other unmatched value
    ''' clears nothing. Setting SelectedIndex to -1 on the depth and spacing combos can raise their
    ''' SelectedIndexChanged handlers, which return early once a text is empty.
    ''' </summary>
    Public Sub ClearDataGrids(ByVal sType As String)
        If sType = "ESTIMATOR" Or sType = "ALL" Then
            dgSpan.DataSource = EmptyGridTable()
        End If
        If sType = "COMPARISON" Or sType = "ALL" Then
            dgFSComparison.DataSource = EmptyGridTable()
            txtTjProRating.Text = ""
            txtSqftPrice.Text = ""
            cboDepth.SelectedIndex = -1
            cboSpacing.SelectedIndex = -1
        End If
        If sType = "SUBSTITUTION" Or sType = "ALL" Then
            dgPPlus1.DataSource = EmptyGridTable()
            dgPPlus2.DataSource = EmptyGridTable()
            txtTjPro.Text = ""
            txtSqft.Text = ""
            cboSubDepth.SelectedIndex = -1
            cboSubSpacing.SelectedIndex = -1
        End If
    End Sub

    Private Sub ClearProPerformanceTables(ByVal boolClearSubstitution As Boolean)

        ' The fetched tables are emptied whenever they exist; the substitution tables only when
        ' boolClearSubstitution is True.
        If dtProPerformance34 Is Nothing Then
        Else
            ' Rows are removed in place rather than the variable being set to Nothing, so any
            ' other reference to the same table sees it empty, and Is Nothing tests elsewhere stay
            ' False.
            dtProPerformance34.Rows.Clear()
        End If

        If dtProPerformance78 Is Nothing Then
        Else
            dtProPerformance78.Rows.Clear()
        End If

        If dtProPerformanceST34 Is Nothing Then
        ElseIf boolClearSubstitution Then
            dtProPerformanceST34.Rows.Clear()
        End If

        If dtProPerformanceST78 Is Nothing Then
        ElseIf boolClearSubstitution Then
            dtProPerformanceST78.Rows.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Handles both buttons of the simple/continuous pair, so it runs for the button losing its
    ''' check and again for the one gaining it. Only the simple state changes the picture boxes and
    ''' labels here; for continuous this handler only resets the flags and calls SetSpanPicture.
    ''' </summary>
    Private Sub optSimple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSimple.CheckedChanged, optContinuous.CheckedChanged

        Try
            If optSimple.Checked Then
                PicSpan01.Visible = True
                PicSpan02.Visible = False
                PicSpan = PicSpan01
                lblSpanX.Visible = True
                lblLen.Visible = False
                ' lblSpanX text is updated only when a span is selected; SelectedIndex -1 leaves
                ' it as it was.
                If cboSpan.SelectedIndex <> -1 Then
                    lblSpanX.Text = Trim(strSpanID(0))
                End If
            End If

            'Reset the grids' flags.
            blnEstimatorFlag = False
            blnComparisonFlag = False
            blnSubStituteFlag = False

            SetSpanPicture()

        Catch ex As Exception
            MsgBox(initConstant.strAppErrorMsg & ex.Message, MsgBoxStyle.Information, initConstant.strMessageTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Handles clicks on either button. With continuous checked and a span chosen, lblSpanX gets
    ''' the same trimmed strSpanID(0) value the simple case uses.
    ''' </summary>
    Private Sub optContinuous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optContinuous.Click, optSimple.Click

        If optContinuous.Checked = True And cboSpan.SelectedIndex <> -1 Then
            lblSpanX.Text = Trim(strSpanID(0))
        End If

        'Reset the grids' flags when the span type changes.
        blnEstimatorFlag = False
        blnComparisonFlag = False
        blnSubStituteFlag = False
    End Sub
    ''' <summary>
    ''' Shared by the comparison tab's depth and spacing combos. Nothing is computed until both have
    ''' text; then the rating and price boxes are filled before FillComparisionGrid runs under a
    ''' wait cursor.
    ''' </summary>
    Private Sub cboDepth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDepth.SelectedIndexChanged, cboSpacing.SelectedIndexChanged

        ' The data label is hidden on every change, even when the inputs are still incomplete.
        Label_Data1.Visible = False
        If cboDepth.Text = "" Then Exit Sub
        If cboSpacing.Text = "" Then Exit Sub

        PopulateProRatingPriceBoxes(cboDepth, cboSpacing, txtTjProRating, txtSqftPrice)

        Me.Cursor = Cursors.WaitCursor

        FillComparisionGrid()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Substitution counterpart of the comparison handler: it applies the same two-combo guard,
    ''' hides both data labels, fills txtTjPro and txtSqft, then calls FillSubstitutionGrid without
    ''' changing the cursor.
    ''' </summary>
    Private Sub cboSubDepth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSubDepth.SelectedIndexChanged
        Label_Data2.Visible = False
        Label_Data3.Visible = False
        If cboSubDepth.Text = "" Then Exit Sub
        If cboSubSpacing.Text = "" Then Exit Sub

        PopulateProRatingPriceBoxes(cboSubDepth, cboSubSpacing, txtTjPro, txtSqft)

        FillSubstitutionGrid()

    End Sub

    ''' <summary>
    ''' Repeats cboSubDepth_SelectedIndexChanged's steps, so changing either substitution combo
    ''' recomputes once both have text.
    ''' </summary>
    Private Sub cboSubSpacing_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSubSpacing.SelectedIndexChanged

        Label_Data2.Visible = False
        Label_Data3.Visible = False
        If cboSubDepth.Text = "" Then Exit Sub
        If cboSubSpacing.Text = "" Then Exit Sub

        PopulateProRatingPriceBoxes(cboSubDepth, cboSubSpacing, txtTjPro, txtSqft)

        FillSubstitutionGrid()

    End Sub

    Private Sub cboSpan_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSpan.SelectedIndexChanged

        'Reset the grids' flags when the Span length changes and set the picture.
        blnEstimatorFlag = False
        blnComparisonFlag = False
        blnSubStituteFlag = False

        GetSpanLength()
        SetSpanPicture()
    End Sub

    ''' <summary>
    ''' One handler covers the load and deck options, the three ceiling/strapping buttons and the
    ''' thickness combo. Radio buttons raise CheckedChanged for both the button losing and the one
    ''' gaining the check, so it can run twice per click; it only clears flags, so the repeat
    ''' changes nothing.
    ''' </summary>
    Private Sub optLoad1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLoad1.CheckedChanged, optDeck1.CheckedChanged, RadioButton_Ceiling.CheckedChanged, RadioButton_Strapping.CheckedChanged, RadioButton_CeilingStrapping_None.CheckedChanged, cboThickness.SelectedIndexChanged
        'Reset the grids' flags when the load type or another input changes.
        blnEstimatorFlag = False
        blnComparisonFlag = False
        blnSubStituteFlag = False
    End Sub

    ''' <summary>
    ''' optLoad2 has its own handler with the same effect; selecting it also changes optLoad1, which
    ''' runs the shared handler above.
    ''' </summary>
    Private Sub optLoad2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLoad2.CheckedChanged
        'Reset the grids' flags when the load type changes.
        blnEstimatorFlag = False
        blnComparisonFlag = False
        blnSubStituteFlag = False
    End Sub
End Class
