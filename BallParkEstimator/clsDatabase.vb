' Reads and writes a small database kept as XML files, each with a matching .xsd schema, and moves
' price data from an Excel workbook into those files. Before reading, most methods call the
' Encryption library's Decrypt on the .xml file and on its .xsd, found by swapping ".xml" for
' ".xsd"; afterwards they call Encrypt on both. The record data always sits in the second table of
' a loaded data set (Tables(1)). The Excel import runs in three steps: GetProductExcelData or
' GetFloorPanelExcelData reads a sheet, LoadProductExcelData walks its rows, and
' UpdateLoadedExcelDataRow passes each row through the Save*_FromExcelFile helpers into
' ProcessData. The shared backup routines copy the data files to and from a MASTER subfolder of
' the application path.
Imports Encryption

Public Class clsDatabase


    ''' <summary>
    ''' Returns a new data set holding one table named vstrTableName with the rows that match
    ''' vstrCriteria, a DataTable.Select filter expression. If no row matches, the data set has no
    ''' tables. If anything throws, the user sees a message and the function returns Nothing.
    ''' </summary>
    Public Function GetData(ByVal vstrCriteria As String, ByVal vstrFilename As String, ByVal vstrTableName As String) As DataSet

        'Purpose:   This function returns all records from a DB depending on the criteria.
        '           Returns a DataSet

        Dim dsTable As DataSet = New DataSet()
        Dim iCtr, ColumnCount As Integer
        Dim dsTable2 As DataSet = New DataSet()
        Dim dc As DataColumnCollection
        Dim rows() As DataRow
        Dim i As Integer
        Dim col As DataColumn
        Dim dt As DataTable
        Dim dr As DataRow
        Dim objEncryption As New Encryption.clsEncryption

        Try
            ' Both files are decrypted before ReadXml, and the same pair is re-encrypted on the
            ' success path and in the Catch block.
            objEncryption.Decrypt(vstrFilename)
            objEncryption.Decrypt(vstrFilename.Replace(".xml", ".xsd"))

            dsTable.ReadXml(vstrFilename)

            ' vstrTableName must name a table in the file; otherwise Tables(...) returns Nothing
            ' and the Catch block handles the error.
            rows = dsTable.Tables(vstrTableName).Select(vstrCriteria)
            dc = dsTable.Tables(vstrTableName).Columns
            ColumnCount = dsTable.Tables(vstrTableName).Columns.Count

            If rows.Length > 0 Then
                i = 0

                ' The new table copies only the column names, so every column is untyped text
                ' whatever the source schema says.
                dt = New DataTable()
                dt = dsTable2.Tables.Add(vstrTableName)

                col = New DataColumn()
                For iCtr = 0 To ColumnCount - 1
                    col = dt.Columns.Add(dc(iCtr).ColumnName)
                Next

                While i < rows.Length
                    dr = dt.NewRow()
                    For iCtr = 0 To ColumnCount - 1
                        ' Each value is copied as text by position, so the copy keeps the source
                        ' column order.
                        dr(iCtr) = rows(i)(iCtr).ToString()
                    Next
                    dt.Rows.Add(dr)
                    i = i + 1
                End While
            End If

            objEncryption.Encrypt(vstrFilename)
            objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))

            objEncryption = Nothing

            ' Only the loaded source is cleared; the returned copy is a separate data set and
            ' keeps its rows.
            dsTable.Clear()
            Return dsTable2

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            objEncryption.Encrypt(vstrFilename)
            objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))

            objEncryption = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Shortcut overload: the record-update flag is discarded and bDecryptFile is True, so the
    ''' files are decrypted around the call.
    ''' </summary>
    Public Function ProcessData(ByVal Arr() As Object, _
                                ByVal blnSavEdt As Boolean, _
                                ByVal vstrFilename As String, _
                                ByVal vstrCriteria As String, _
                                ByVal vstrTablename As String, _
                                ByVal arrColName() As String) As Boolean
        Return ProcessData(Arr, blnSavEdt, vstrFilename, vstrCriteria, vstrTablename, arrColName, False, True)
    End Function
    ''' <summary>
    ''' With blnSavEdt True, adds Arr as a new row unless its first value already exists in the
    ''' first column. With False, it overwrites the first row matching vstrCriteria. The return
    ''' value reports success; bRecordUpdate reports whether an edit changed anything. Values are
    ''' placed by position, so Arr must follow the table's column order.
    ''' </summary>
    Public Function ProcessData(ByVal Arr() As Object, _
                                ByVal blnSavEdt As Boolean, _
                                ByVal vstrFilename As String, _
                                ByVal vstrCriteria As String, _
                                ByVal vstrTablename As String, _
                                ByVal arrColName() As String, _
                                ByRef bRecordUpdate As Boolean, _
                                ByVal bDecryptFile As Boolean) As Boolean

        'Purpose:   This function saves or edits a record in a DB.

        Dim dsTable As New DataSet
        Dim iCtr As Integer
        Dim Flag As Integer = 0
        Dim objEncryption As New Encryption.clsEncryption

        Try

            ' The flag is reset first, so an add, a duplicate or a failure all leave it False.
            bRecordUpdate = False
            If bDecryptFile Then
                ' ProductMaster.xml itself is never decrypted or encrypted here, only its .xsd.
                ' Callers that pass bDecryptFile False, such as the Excel import, must already
                ' have decrypted the files.
                If Not vstrFilename.Contains("ProductMaster.xml") Then objEncryption.Decrypt(vstrFilename)
                objEncryption.Decrypt(vstrFilename.Replace(".xml", ".xsd"))
            End If

            dsTable.ReadXml(vstrFilename)

            ' A file holding only one table gets a second, empty table named vstrTablename, with
            ' the columns in arrColName. Later steps always work on Tables(1), so they then have a
            ' table to use.
            If dsTable.Tables.Count = 1 Then

                Dim table As DataTable = New DataTable(vstrTablename)
                table = dsTable.Tables.Add(vstrTablename)

                For iCtr = 0 To UBound(arrColName)
                    dsTable.Tables(1).Columns.Add(arrColName(iCtr))
                Next
            End If


            If blnSavEdt Then

                Dim rows() As DataRow
                ' The duplicate check compares Arr(0) with the first column. Single quotes are
                ' doubled so that a value such as O'Brien stays one quoted literal in the filter
                ' expression.
                rows = dsTable.Tables(1).Select(dsTable.Tables(1).Columns(0).ColumnName & "='" & Replace(Arr(0), "'", "''") & "'")

                If rows.Length > 0 Then
                    ' A duplicate returns False. Finally still re-encrypts the files.
                    MsgBox("Duplicate Record")
                    Return False
                Else
                    Dim dt As DataTable = New DataTable()
                    dt = dsTable.Tables(1)
                    Dim dr As DataRow = dt.NewRow
                    ' Arr must not have more elements than the table has columns, or the indexer
                    ' throws and the Catch block returns False.
                    For iCtr = 0 To UBound(Arr)
                        dr(iCtr) = Arr(iCtr)
                    Next
                    dt.Rows.Add(dr)

                    dsTable.AcceptChanges()
                    dsTable.WriteXml(vstrFilename)
                    dsTable.Clear()
                End If

            ElseIf Not blnSavEdt Then
                Dim rowsEa() As DataRow
                ' If the criteria match nothing, rowsEa(0) throws, and the Catch block shows the
                ' message and returns False.
                rowsEa = dsTable.Tables(1).Select(vstrCriteria)

                ' The loop skips index 0, the key, and the last element. With an 8-element Arr
                ' (UBound 7), it covers indexes 1 to 6. Each field that differs raises Flag and is
                ' then overwritten.
                For iCtr = 1 To UBound(Arr) - 1
                    If rowsEa(0)(iCtr) <> Arr(iCtr) Then
                        Flag = Flag + 1
                    End If
                    rowsEa(0)(iCtr) = Arr(iCtr)

                Next

                ' The file is rewritten only when at least one field changed, so an edit that sets
                ' the same values leaves the file untouched and bRecordUpdate False.
                If Flag > 0 Then
                    dsTable.AcceptChanges()
                    dsTable.WriteXml(vstrFilename)
                    bRecordUpdate = True
                End If
            End If

            dsTable.Clear()
            dsTable = Nothing

            ' True covers a successful add and any edit, whether or not it changed a field.
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        Finally
            ' Finally re-encrypts on every exit, including the duplicate return and the error
            ' path, but only when this call did the decrypting.
            If bDecryptFile Then
                If Not vstrFilename.Contains("ProductMaster.xml") Then objEncryption.Encrypt(vstrFilename)
                objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
                objEncryption = Nothing
            End If
        End Try


    End Function

    ''' <summary>
    ''' Treats the named column in the first row of Tables(1) as a counter. It adds one, saves the
    ''' file and returns the new value. For example, a stored 41 becomes 42 in the file and in the
    ''' result. On an error the function returns 0.
    ''' </summary>
    Public Function UpdateIndexNumber(ByVal vstrFilename As String, ByVal vstrColumnName As String) As Integer

        'Purpose:   This function Will increase the record number by 1.

        Dim dsTable As DataSet = New DataSet()
        Dim ID As Integer
        Dim objEncryption As New Encryption.clsEncryption

        Try
            objEncryption.Decrypt(vstrFilename)
            objEncryption.Decrypt(vstrFilename.Replace(".xml", ".xsd"))

            dsTable.ReadXml(vstrFilename)

            ' Val reads the leading number from the stored text, and returns 0 when the text holds
            ' no number, so the first ID would then be 1.
            ID = Val(dsTable.Tables(1).Rows(0).Item(vstrColumnName)) + 1
            dsTable.Tables(1).Rows(0).Item(vstrColumnName) = ID
            dsTable.AcceptChanges()
            dsTable.WriteXml(vstrFilename)

            objEncryption.Encrypt(vstrFilename)
            objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))

            dsTable = Nothing
            objEncryption = Nothing

            Return ID
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            objEncryption.Encrypt(vstrFilename)
            objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
            objEncryption = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks at most one row for deletion: the first row in Tables(1) that matches strCriteria.
    ''' Returns True even when nothing matched.
    ''' </summary>
    Public Function Delete(ByVal vstrFilename As String, ByVal strCriteria As String) As Boolean

        'Purpose:   This function deletes a record from a DB

        Dim ds As DataSet = New DataSet()
        Dim objEncryption As New Encryption.clsEncryption

        Try
            objEncryption.Decrypt(vstrFilename)
            objEncryption.Decrypt(vstrFilename.Replace(".xml", ".xsd"))

            ds.ReadXml(vstrFilename)

            Dim rows() As DataRow
            rows = ds.Tables(1).Select(strCriteria)
            If rows.Length > 0 Then
                rows(0).Delete()
            End If

            ' The file is rewritten in every case. A row marked deleted is left out of the written
            ' XML, because WriteXml writes current row versions.
            ds.WriteXml(vstrFilename)
            objEncryption.Encrypt(vstrFilename)
            objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
            objEncryption = Nothing
            ds = Nothing
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            objEncryption.Encrypt(vstrFilename)
            objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
            objEncryption = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Appends arrRef as a new row in Tables(1), by position, unless a row already has an ID equal
    ''' to arrRef(1). Note that this checks arrRef(1), not the first element.
    ''' </summary>
    Public Function ProcessReference(ByVal vstrFilename As String, ByVal arrRef() As String) As Boolean

        'Purpose:   This function saves or edits a record in a DB for the references.

        Dim dsTable As DataSet = New DataSet()
        Dim iCtr As Integer
        Dim objEncryption As New Encryption.clsEncryption

        Try
            objEncryption.Decrypt(vstrFilename)
            objEncryption.Decrypt(vstrFilename.Replace(".xml", ".xsd"))

            dsTable.ReadXml(vstrFilename)

            Dim rows() As DataRow
            rows = dsTable.Tables(1).Select("ID ='" & Replace(arrRef(1), "'", "''") & "'")

            If rows.Length > 0 Then
                MsgBox("Duplicate Record")
                objEncryption.Encrypt(vstrFilename)
                objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
                ' Exit Function returns the default value False, after re-encrypting the files.
                Exit Function
            Else
                Dim dt As DataTable = New DataTable()
                dt = dsTable.Tables(1)
                Dim dr As DataRow = dt.NewRow
                For iCtr = 0 To UBound(arrRef)
                    dr(iCtr) = arrRef(iCtr)
                Next

                dt.Rows.Add(dr)
                dsTable.AcceptChanges()
                dsTable.WriteXml(vstrFilename)
                objEncryption.Encrypt(vstrFilename)
                objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))

                dsTable.Clear()
                objEncryption = Nothing
                dsTable = Nothing
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            objEncryption.Encrypt(vstrFilename)
            objEncryption.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
            objEncryption = Nothing
            Return False
        End Try

    End Function

#Region "Excel Spreadsheet Product Master Data"

    ''' <summary>
    ''' Fills the eight product fields and saves them to ProductMaster.xml. In add mode it takes a
    ''' new ID from index.xml; in edit mode it overwrites the record with the given ID. The result
    ''' is the edit's record-update flag, so an add always returns False.
    ''' </summary>
    Public Function SaveProductMaster_FromExcelFile(ByVal strProductID As String, _
                                                    ByVal strProduct As String, _
                                                    ByVal strSeries As String, _
                                                    ByVal strDepth As String, _
                                                    ByVal strPrice As String, _
                                                    ByVal mstrPath As String, _
                                                    ByVal mblnProductAddMode As Boolean) As Boolean
        Dim strCriteria As String
        Dim arrField(7) As String
        Dim arrColName(7) As String
        Dim RecordExists As Boolean
        Dim blnRecordUpdate As Boolean = False
        Dim bOverLenghtProd As Boolean = False
        Dim strSKU As String = ""

        Try
            ' The length minus one leaves the last element uncleared, but every element is
            ' assigned below anyway.
            Array.Clear(arrField, 0, arrField.Length - 1)

            arrField(0) = strProductID
            arrField(1) = Trim(strSeries)
            arrField(2) = Trim(strDepth)
            arrField(3) = Trim(strProduct)
            ' bOverLenghtProd is never set to True here, so a new product's Inventory value is
            ' always 0.
            If bOverLenghtProd Then
                arrField(4) = 1
            Else
                arrField(4) = 0
            End If

            ' The price is rounded to two decimals and formatted as text, for example "12.5"
            ' becomes "12.50". Text that is not numeric throws, and the Catch block reports it.
            arrField(5) = FormatNumber(strPrice, 2)
            arrField(6) = strSKU
            ' The last element sits outside the edit loop in ProcessData, so its value is never
            ' compared or written on an edit.
            arrField(7) = 0

            arrColName(0) = "ID"
            arrColName(1) = "Series"
            arrColName(2) = "Depth"
            arrColName(3) = "ProductName"
            arrColName(4) = "Inventory"
            arrColName(5) = "LFPrice"
            arrColName(6) = "SKUNumber"
            arrColName(7) = ""

            If mblnProductAddMode Then
                ' The counter in index.xml is advanced even if the add then fails as a duplicate.
                strProductID = Me.UpdateIndexNumber(mstrPath & "index.xml", "ProductID")
                arrField(0) = strProductID
                RecordExists = Me.ProcessData(arrField, _
                                              True, _
                                              mstrPath & "ProductMaster.xml", _
                                              "", _
                                              "Products", _
                                              arrColName, _
                                              blnRecordUpdate, False)
            Else
                strCriteria = "ID='" & arrField(0) & "'"
                ' An edit keeps the record's own inventory flag and SKU number.
                Dim dsProduct As New DataSet
                ' ProductMaster.xml is read here without a Decrypt call, matching the way
                ' ProcessData leaves that file alone. Select(...)(0) throws if the ID is missing,
                ' and the Catch block turns that into False.
                dsProduct.ReadXml(mstrPath & "ProductMaster.xml")
                Dim rowProduct As DataRow = dsProduct.Tables(1).Select(strCriteria)(0)
                arrField(4) = rowProduct("Inventory").ToString
                arrField(6) = rowProduct("SKUNumber").ToString
                RecordExists = Me.ProcessData(arrField, _
                                              False, _
                                              mstrPath & "ProductMaster.xml", _
                                              strCriteria, _
                                              "Products", _
                                              arrColName, _
                                              blnRecordUpdate, False)
            End If

            Return blnRecordUpdate

        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Information, "Error Uploading Data")
            Return False
        End Try

    End Function

#End Region

#Region "Excel Spreadsheet SubFloor Data"
    ''' <summary>
    ''' Updates an existing Sheathing.xml record, keyed by strSheathingID, with panel ID, thickness
    ''' ID and a two-decimal price. Add mode is not handled and returns False at once. The result is
    ''' True only when a stored field changed.
    ''' </summary>
    Public Function SaveSheathing_FromExcelFile(ByVal strPanelNameID As String, _
                                                ByVal strSheathingID As String, _
                                                ByVal strThicknessID As String, _
                                                ByVal strSubPrice As String, _
                                                ByVal mstrPath As String, _
                                                ByVal mblnSheathingAddMode As Boolean) As Boolean
        Dim strCriteria As String
        Dim arrField(4) As String
        Dim arrColName(4) As String
        Dim RecordExists As Boolean
        Dim blnRecordUpdate As Boolean = False

        Try
            Array.Clear(arrField, 0, arrField.Length - 1)

            arrField(0) = strSheathingID
            arrField(1) = Trim(strPanelNameID)
            arrField(2) = Trim(strThicknessID)
            arrField(3) = FormatNumber(Trim(strSubPrice), 2)
            ' With five elements, the ProcessData edit loop covers indexes 1 to 3 (panel,
            ' thickness, price), so this trailing 0 is never written.
            arrField(4) = 0

            arrColName(0) = "ID"
            arrColName(1) = "SubFloorID"
            arrColName(2) = "ThicknessID"
            arrColName(3) = "SubfloorPrice"
            arrColName(4) = ""


            If mblnSheathingAddMode Then
                Return False
            Else
                strCriteria = "ID='" & arrField(0) & "'"
                RecordExists = Me.ProcessData(arrField, _
                                              False, _
                                              mstrPath & "Sheathing.xml", _
                                              strCriteria, _
                                              "Sheathing", _
                                              arrColName, _
                                              blnRecordUpdate, False)
            End If

            Return blnRecordUpdate

        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Information, "Error Uploading Data")
            Return False
        End Try

    End Function

#End Region

#Region "Helper function for Open Bid Improt"

    ''' <summary>
    ''' Splits a joist description into depth and series, for example 11 7/8" TJI 210 Joist.
    ''' Removing the quote gives "11 7/8 TJI 210 Joist", and "TJI" is found at index 7. The depth
    ''' becomes "11 7/8", which maps to "11.8750", and the series becomes "210". Returns False with
    ''' both outputs empty when "TJI" is absent.
    ''' </summary>
    Public Function GetProductSeriesValues(ByVal strProduct As String, ByRef strSeries As String, ByRef strDepth As String)
        'GET SERIES AND DEPTH FROM STRPRODUCT
        Dim sDepthString As String = strProduct
        Dim lTJIPostion As Integer = 0
        lTJIPostion = 0
        ' Chr(34) is the double-quote character, used as the inch mark. It is removed so it does
        ' not stay attached to the depth text.
        sDepthString = sDepthString.Replace(Chr(34), "")
        lTJIPostion = sDepthString.IndexOf("TJI")

        If lTJIPostion < 0 Then
            strSeries = ""
            strDepth = ""
            Return False
        End If

        strDepth = Trim(sDepthString.Substring(0, lTJIPostion))

        ' Only the six listed depths are turned into four-decimal numbers; any other depth text is
        ' returned trimmed but unchanged.
        If strDepth.Trim = "9 1/2" Then
            strDepth = "9.5000"
        ElseIf strDepth.Trim = "11 7/8" Then
            strDepth = "11.8750"
        ElseIf strDepth.Trim = "14" Then
            strDepth = "14.0000"
        ElseIf strDepth.Trim = "16" Then
            strDepth = "16.0000"
        ElseIf strDepth.Trim = "18" Then
            strDepth = "18.0000"
        ElseIf strDepth.Trim = "20" Then
            strDepth = "20.0000"
        End If

        ' The offset 3 skips the letters "TJI" themselves.
        strSeries = Trim(sDepthString.Substring(lTJIPostion + 3))
        strSeries = strSeries.Replace(" Joist", String.Empty)

        Return True
    End Function

#End Region

#Region "Excel Spreadsheet"

    ''' <summary>
    ''' Builds an empty table whose columns match one worksheet. Brackets, as in [Products], are
    ''' removed and the name is matched without regard to case. A name other than Products or
    ''' FloorPanels gives a table with no columns.
    ''' </summary>
    Public Function CreateEXCELDataTable(ByVal tablename As String) As DataTable

        tablename = tablename.Replace("[", "").Trim
        tablename = tablename.Replace("]", "").Trim

        Dim oDT As DataTable = New DataTable(tablename)

        Select Case tablename.ToUpper

            Case "PRODUCTS"
                Dim obj As System.Type
                obj = GetType(String)

                Dim dcID As DataColumn = New DataColumn("ROW_ID", obj)
                Dim dcProduct As DataColumn = New DataColumn("PRODUCT", obj)

                ' PRICE is Decimal, so a cell value that cannot be converted makes the row
                ' assignment in GetExcelData throw.
                obj = GetType(Decimal)
                Dim dcPrice As DataColumn = New DataColumn("PRICE", obj)

                oDT.Columns.Add(dcID)
                oDT.Columns.Add(dcProduct)
                oDT.Columns.Add(dcPrice)

            Case "FLOORPANELS"
                Dim obj As System.Type

                obj = GetType(String)
                Dim dcID As DataColumn = New DataColumn("ROW_ID", obj)
                Dim dcProduct As DataColumn = New DataColumn("PRODUCT", obj)
                Dim dcPricePerThickness As DataColumn = New DataColumn("PRICE/THICK", obj)

                obj = GetType(Decimal)
                Dim dcThousand As DataColumn = New DataColumn("THOUSAND", obj)
                Dim dcSheet As DataColumn = New DataColumn("SHEET", obj)

                oDT.Columns.Add(dcID)
                oDT.Columns.Add(dcProduct)
                oDT.Columns.Add(dcPricePerThickness)
                oDT.Columns.Add(dcThousand)
                oDT.Columns.Add(dcSheet)
        End Select

        Return oDT


    End Function

    ''' <summary>
    ''' Opens the workbook through Excel automation and reads the given range of the named sheet
    ''' into a table from CreateEXCELDataTable. Cells are addressed relative to the range, so
    ''' oRng(1, 1) is its top-left cell.
    ''' </summary>
    Private Function GetExcelData(ByVal filename As String, ByVal strRange As String, ByVal intColumns As Integer, ByVal tablename As String) As DataTable

        Dim oXL As New Excel.Application
        Dim oWB As Excel._Workbook
        Dim oSheet As Excel.Worksheet = New Excel.WorksheetClass
        Dim oRng As Excel.Range
        Dim oDT As DataTable
        Dim rowCtr As Integer
        Dim oRow As DataRow
        Dim I As Integer

        oWB = oXL.Workbooks.Open(filename)
        oSheet = oWB.Worksheets(tablename)

        oRng = oSheet.Range(strRange)

        oDT = CreateEXCELDataTable(tablename)
        ' The row count is the number of cells divided by the column count. For example,
        ' "A2..C100" holds 99 × 3 = 297 cells, and 297 / 3 gives 99 rows.
        rowCtr = oRng.Count / intColumns

        Select Case tablename.ToUpper
            Case "PRODUCTS"
                ' A Products row is kept only when its third cell, the price, has a value. Blank
                ' rows inside the fixed range are skipped.
                For I = 1 To rowCtr
                    If oRng(I, 3).value IsNot Nothing Then
                        oRow = oDT.NewRow
                        oRow("ROW_ID") = oRng(I, 1).value
                        oRow("PRODUCT") = oRng(I, 2).value
                        oRow("PRICE") = oRng(I, 3).value

                        oDT.Rows.Add(oRow)
                    End If
                Next
            Case "FLOORPANELS"
                For I = 1 To rowCtr
                    ' A FloorPanels row needs both the thousand price and the sheet price. And
                    ' evaluates both sides, which is harmless here because reading an empty cell
                    ' does not throw.
                    If oRng(I, 4).value IsNot Nothing And oRng(I, 5).value IsNot Nothing Then
                        oRow = oDT.NewRow
                        oRow("ROW_ID") = oRng(I, 1).value
                        oRow("PRODUCT") = oRng(I, 2).value
                        oRow("PRICE/THICK") = oRng(I, 3).value
                        oRow("THOUSAND") = oRng(I, 4).value
                        oRow("SHEET") = oRng(I, 5).value

                        oDT.Rows.Add(oRow)
                    End If
                Next
        End Select


        ' This closes the workbooks but does not quit the Excel application object.
        oXL.Workbooks.Close()
        oXL = Nothing

        Return oDT

    End Function

    ''' <summary>
    ''' Returns False when a price cell that has a value is not numeric, or when anything throws
    ''' while scanning. It uses the same range and row rules as GetExcelData, so it can be run on a
    ''' file before that file is imported.
    ''' </summary>
    Private Function VerifyExcelData(ByVal filename As String, ByVal strRange As String, ByVal intColumns As Integer, ByVal tablename As String) As Boolean
        Dim oXL As New Excel.Application
        Dim oWB As Excel._Workbook
        Dim oSheet As Excel.Worksheet = New Excel.WorksheetClass
        Dim oRng As Excel.Range
        Dim rowCtr As Integer
        Dim I As Integer

        oWB = oXL.Workbooks.Open(filename)
        oSheet = oWB.Worksheets(tablename)
        oRng = oSheet.Range(strRange)
        rowCtr = oRng.Count / intColumns

        Try
            Select Case tablename.ToUpper
                Case "PRODUCTS"
                    For I = 1 To rowCtr
                        If oRng(I, 3).value IsNot Nothing Then
                            If Not IsNumeric(oRng(I, 3).value) Then
                                Return False
                            End If
                        End If
                    Next
                Case "FLOORPANELS"
                    For I = 1 To rowCtr
                        ' For floor panels only the fourth column, THOUSAND, is checked for a
                        ' number; the fifth, SHEET, is not.
                        If oRng(I, 4).value IsNot Nothing And oRng(I, 5).value IsNot Nothing Then
                            If Not IsNumeric(oRng(I, 4).value) Then
                                Return False
                            End If
                        End If
                    Next
            End Select

            Return True
        Catch ex As Exception
            Return False
        Finally

            ' Finally closes the workbooks on every return, including the early False results. The
            ' Open call above it is outside the Try, so a file that cannot be opened throws to the
            ' caller.
            oXL.Workbooks.Close()
            oXL = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The range and column count must stay the same as in GetProductExcelData, or the check and
    ''' the import would read different cells.
    ''' </summary>
    Public Function VerifyProductData(ByVal strDataFile As String) As Boolean
        Return VerifyExcelData(strDataFile, "A2..C100", 3, "Products")
    End Function

    Public Function VerifyFloorPanelData(ByVal strDataFile As String) As Boolean
        Return VerifyExcelData(strDataFile, "A5..E103", 5, "FloorPanels")
    End Function


    ''' <summary>
    ''' Returns the text in cell G1 of the FloorPanels sheet. Errors are not caught here.
    ''' </summary>
    Public Function GetFloorPanelPricingTypeDesc(ByVal strDataFile As String) As String
        Dim oXL As Excel.Application
        Dim oSheet As Excel.Worksheet = New Excel.WorksheetClass
        Dim oRng As Excel.Range

        Dim strPricingDesc As String = ""

        oXL = New Excel.Application

        oSheet = oXL.Workbooks.Open(strDataFile).Worksheets("FloorPanels")
        oRng = oSheet.Range("G1")
        strPricingDesc = oRng.Value

        oXL.Workbooks.Close()
        oRng = Nothing
        oSheet = Nothing
        oXL = Nothing

        Return strPricingDesc

    End Function

    ''' <summary>
    ''' On an error the message is shown and Nothing is returned, because the variable was never
    ''' assigned.
    ''' </summary>
    Public Function GetProductExcelData(ByVal strDataFile As String) As DataTable
        Dim dtECProducts As DataTable
        Try
            dtECProducts = Me.GetExcelData(strDataFile, "A2..C100", 3, "Products")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return dtECProducts
        End Try
        Return dtECProducts
    End Function

    Public Function GetFloorPanelExcelData(ByVal strDataFile As String) As DataTable
        Dim dtFloorPanels As DataTable

        Try
            dtFloorPanels = Me.GetExcelData(strDataFile, "A5..E103", 5, "FloorPanels")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return dtFloorPanels
        End Try

        Return dtFloorPanels

    End Function

    ''' <summary>
    ''' Imports every row of a table read from Excel. The needed files are decrypted once, the data
    ''' sets are loaded, and each row with a product name goes to UpdateLoadedExcelDataRow. Returns
    ''' the number of rows tried, not the number saved, and 0 after an error.
    ''' </summary>
    Public Function LoadProductExcelData(ByVal dataTable As DataTable, ByVal mstrPath As String) As Integer

        Dim I As Integer
        Dim dataRow As DataRow
        Dim RecordCount As Object = 0

        Dim dsProductMaster As New DataSet
        Dim dsSheathing As New DataSet
        Dim dsReferenceList As New DataSet

        Dim dbService As New clsDatabase

        Dim objEncryption As New Encryption.clsEncryption
        Dim blnResult As Boolean

        Try
            ' ProductMaster.xml is not in this list, consistent with ProcessData never decrypting
            ' it. The rows below call ProcessData with bDecryptFile False, which relies on these
            ' files staying decrypted until Finally.
            objEncryption.Decrypt(mstrPath & "Sheathing.xml")
            objEncryption.Decrypt(mstrPath & "index.xml")
            objEncryption.Decrypt(mstrPath & "Sheathing.xsd")
            objEncryption.Decrypt(mstrPath & "ProductMaster.xsd")
            objEncryption.Decrypt(mstrPath & "index.xsd")
            objEncryption.Decrypt(mstrPath & "ReferenceList.xsd")

            ' The lookups use these in-memory snapshots, while each save rereads and rewrites the
            ' file on disk. A row saved earlier in the loop is therefore not seen by later
            ' lookups.
            dsProductMaster.ReadXml(mstrPath & "ProductMaster.xml")
            dsSheathing.ReadXml(mstrPath & "Sheathing.xml")
            dsReferenceList.ReadXml(XMLReaderUtil.GetReferenceXMLReaderFromResource)

            For I = 0 To dataTable.Rows.Count - 1
                dataRow = dataTable.Rows(I)
                If Not IsDBNull(dataRow.Item(1)) Then
                    ' A row is counted whenever its name cell holds text, whatever blnResult says.
                    If Len(Trim(dataRow.Item(1))) > 0 Then
                        blnResult = Me.UpdateLoadedExcelDataRow(dataRow, dsProductMaster, dsSheathing, dsReferenceList, mstrPath)
                        RecordCount = RecordCount + 1
                    End If
                End If
            Next

            Return RecordCount

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Finally re-encrypts the same six files on success and on error.
            objEncryption.Encrypt(mstrPath & "Sheathing.xml")
            objEncryption.Encrypt(mstrPath & "index.xml")
            objEncryption.Encrypt(mstrPath & "Sheathing.xsd")
            objEncryption.Encrypt(mstrPath & "ProductMaster.xsd")
            objEncryption.Encrypt(mstrPath & "index.xsd")
            objEncryption.Encrypt(mstrPath & "ReferenceList.xsd")
            objEncryption = Nothing

        End Try


    End Function

    ''' <summary>
    ''' Sorts one spreadsheet row into a product row or a floor panel row and updates the matching
    ''' stored record. Returns False for header rows, blank IDs, missing prices, or products and
    ''' panels not found in the data.
    ''' </summary>
    Private Function UpdateLoadedExcelDataRow(ByVal dataRow As DataRow, _
                                                      ByVal dsProductMaster As DataSet, _
                                                      ByVal dsSheathing As DataSet, _
                                                      ByVal dsReferenceList As DataSet, _
                                                      ByVal mstrPath As String) As Boolean


        Dim Rows() As DataRow
        Dim strID As String
        Dim strPrice As String = ""
        Dim strProduct As String
        Dim strSeries As String
        Dim strDepth As String
        Dim blnResult As Boolean = False
        Dim blnAddMode As Boolean = False
        Dim sSubFloorID As String
        Dim sThickID As String
        Dim strCriteria As String
        Dim strSubfloorPrice As String

        Try
            strProduct = Trim(dataRow.Item(1))
            strID = Trim(dataRow.Item(0))
            ' The literal "ID" in the first column marks a header row.
            If strID = "ID" Or strID = "" Then Return False
            ' A product row must contain " TJI " after its first character and must contain an
            ' inch mark, the format that GetProductSeriesValues expects.
            If strProduct.IndexOf(" TJI ") > 0 And strProduct.IndexOf("""") > 0 Then
                'PROCESS ROW AS PRODUCT LISTING
                If IsDBNull(dataRow.Item(2)) Then Return False
                strID = dataRow.Item(0)
                strProduct = dataRow.Item(1)
                strPrice = dataRow.Item(2)
                Me.GetProductSeriesValues(strProduct, strSeries, strDepth)

                If Len(strPrice) = 0 Or Len(strID) = 0 Then
                    Return False
                End If

                ' Products are matched by exact ProductName, so the spreadsheet text must equal
                ' the stored name, quote mark included.
                Rows = dsProductMaster.Tables(1).Select("ProductName = '" & Replace(strProduct, "'", "''") & "'")

                If Rows.Length = 0 Then
                    Return False
                End If
                blnAddMode = False
                ' blnAddMode False selects edit mode, so the price is written onto the existing
                ' record, found by the ID of the product matched above.
                blnResult = Me.SaveProductMaster_FromExcelFile(Rows(0)("ID"), strProduct, strSeries, strDepth, strPrice, mstrPath, blnAddMode)

            ElseIf strProduct.Length > 0 Then
                'PROCESS ROW AS FLOORPANEL
                If IsDBNull(dataRow.Item(3)) Then Return False

                sSubFloorID = dataRow.Item(0)
                strProduct = dataRow.Item(1)
                sThickID = dataRow.Item(2)

                strSubfloorPrice = dataRow.Item(4)
                If Len(strSubfloorPrice) = 0 Then
                    Return False
                End If
                ' strPrice and strDepth are reused here to hold reference-list IDs: the panel's
                ' sheathing ID and the thickness ID taken from the PRICE/THICK column.
                strPrice = Me.GetMasterReferenceIDNumber(dsReferenceList, "Sheathing", strProduct)
                strDepth = Me.GetMasterReferenceIDNumber(dsReferenceList, "Thickness", sThickID)


                ' A missing reference gives an empty ID, and the filter then matches no Sheathing
                ' row, so the row is skipped below.
                strCriteria = "SubFloorID = '" & strPrice & "' AND ThicknessID = '" & strDepth & "'"
                Rows = dsSheathing.Tables(1).Select(strCriteria)

                If Rows.Length = 0 Then
                    Return False
                End If

                blnAddMode = False
                ' The Sheathing record matched above is written by its own ID, whatever the
                ' spreadsheet's ROW_ID.
                blnResult = Me.SaveSheathing_FromExcelFile(strPrice, Rows(0)("ID"), strDepth, strSubfloorPrice, mstrPath, blnAddMode)

            End If
            Return blnResult
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the ID column of the first reference entry whose Reference equals strReferenceType
    ''' and whose Value equals strValue. Returns an empty string when there is no match or the data
    ''' set has no tables.
    ''' </summary>
    Private Function GetMasterReferenceIDNumber(ByVal dsReferenceList As DataSet, ByVal strReferenceType As String, ByVal strValue As String) As String
        Dim sRow() As DataRow
        Dim strCriteria As String
        Dim strID As String = ""


        If dsReferenceList.Tables.Count > 0 Then
            strCriteria = "Reference = '" & strReferenceType & "' AND Value = '" & Replace(strValue, "'", "''") & "'"
            sRow = dsReferenceList.Tables(1).Select(strCriteria)

            If sRow.Length > 0 Then
                strID = sRow(0).Item("ID")
            End If

        End If

        Return strID
    End Function

#End Region

#Region "SAVE AND REPLACE CURRENT DATABASE ROUTINE"

    ''' <summary>
    ''' Copies each .xml data file that has a matching .xsd, plus its .xsx file if present, into
    ''' appPath\MASTER. Files whose names contain "ContactInfo" are skipped. appPath must end with a
    ''' path separator, because "MASTER\" is appended directly.
    ''' </summary>
    Public Shared Sub CreateDatabaseBackup(ByVal appPath As String)

        Dim sDataPaths As String = ""
        Dim sMasterBackupPath As String = appPath & "MASTER\"
        Dim sMasterDataPath As String = appPath
        Dim sFIlenameXml As String
        Dim sFilenameXsd As String
        Dim sFilenameXsx As String
        Dim fiDatabaseFile As System.IO.FileInfo = Nothing

        If System.IO.Directory.Exists(sMasterBackupPath) = False Then
            System.IO.Directory.CreateDirectory(sMasterBackupPath)
        End If

        Dim diData As New System.IO.DirectoryInfo(sMasterDataPath)
        For Each fiDatabaseFile In diData.GetFiles("*.xml")
            sFIlenameXml = fiDatabaseFile.FullName
            sFilenameXsd = fiDatabaseFile.FullName.Replace(".xml", ".xsd")
            sFilenameXsx = fiDatabaseFile.FullName.Replace(".xml", ".xsx")

            If System.IO.File.Exists(sFIlenameXml) And System.IO.File.Exists(sFilenameXsd) And sFIlenameXml.IndexOf("ContactInfo") < 0 Then
                ' File.Copy without overwrite throws if MASTER already holds the file.
                ' DatabasesCopied reports whether the folder already has files.
                System.IO.File.Copy(sFIlenameXml, sMasterBackupPath & System.IO.Path.GetFileName(sFIlenameXml))
                System.IO.File.Copy(sFilenameXsd, sMasterBackupPath & System.IO.Path.GetFileName(sFilenameXsd))
                If System.IO.File.Exists(sFilenameXsx) Then
                    System.IO.File.Copy(sFilenameXsx, sMasterBackupPath & System.IO.Path.GetFileName(sFilenameXsx))
                End If


            End If
        Next


        diData = Nothing
        fiDatabaseFile = Nothing
    End Sub

    ''' <summary>
    ''' Copies everything in MASTER back over the data files, overwriting them, then empties MASTER.
    ''' The folder itself is kept. Does nothing if MASTER does not exist.
    ''' </summary>
    Public Shared Sub RestoreInitialDatabases(ByVal appPath As String)

        Dim sDataPaths As String = ""
        Dim sMasterBackupPath As String = appPath & "MASTER\"
        Dim sMasterDataPath As String = appPath
        Dim fiDatabaseFile As System.IO.FileInfo = Nothing

        If Not System.IO.Directory.Exists(sMasterBackupPath) Then Exit Sub

        Dim diData As New System.IO.DirectoryInfo(sMasterBackupPath)
        For Each fiDatabaseFile In diData.GetFiles("*.*")
            System.IO.File.Copy(fiDatabaseFile.FullName, appPath & System.IO.Path.GetFileName(fiDatabaseFile.FullName), True)
        Next

        ' Deleting the backup files after the restore means DatabasesCopied then returns False, so
        ' a new backup can be taken.
        DeleteDatabaseBackup(appPath)

    End Sub

    ''' <summary>
    ''' True only when the MASTER folder exists and contains at least one file.
    ''' </summary>
    Public Shared Function DatabasesCopied(ByVal appPath As String) As Boolean

        Dim sMasterBackupPath As String = appPath & "MASTER\"
        Dim diDir As New System.IO.DirectoryInfo(sMasterBackupPath)

        If System.IO.Directory.Exists(sMasterBackupPath) Then
            If diDir.GetFiles("*.*").Length > 0 Then
                diDir = Nothing
                Return True
            Else

                diDir = Nothing
                Return False
            End If
        Else

            Return False
        End If

    End Function

    ''' <summary>
    ''' Deletes every file in MASTER but keeps the folder. GetFiles throws if the folder is missing,
    ''' so RestoreInitialDatabases checks that it exists before calling this.
    ''' </summary>
    Public Shared Sub DeleteDatabaseBackup(ByVal appPath As String)

        Dim sMasterBackupPath As String = appPath & "MASTER\"
        Dim diDir As New System.IO.DirectoryInfo(sMasterBackupPath)
        Dim fileArr As System.IO.FileInfo() = diDir.GetFiles("*.*")
        Dim i As Integer = 0

        For i = 0 To fileArr.Length - 1
            fileArr(i).Delete()
        Next

    End Sub

#End Region

End Class
