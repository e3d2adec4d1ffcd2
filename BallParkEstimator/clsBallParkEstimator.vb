' Builds a ball-park table of floor ratings and costs per product for four joist spacings, from
' data files kept encrypted on disk. GetEstimatorInfo first calls GetSheathing for the waste
' factor and subfloor price. It then loops over product-master rows and conversion-list rows,
' calling CalculateProRating (backed by the PAE floor performance library) and CalculatePrice for
' each pair, and fills rows shaped by CreateEstimator, sorted on the "16C" column.
' CheckValidProductSpanLength then edits that table in place, blanking or flagging cells that fail
' span checks against an embedded span table. It resolves product IDs through GetProductID, which
' reads strDirPath, so GetEstimatorInfo must have run first on the same instance. Files are
' decrypted just before they are read and re-encrypted afterwards, and the reference, deck and
' joist data sets are cached in fields once loaded.
Imports System.Xml
Imports System.IO
Imports JalraRix
Imports JalraRix.PAE


Public Class clsBallParkEstimator

    ''' <summary>
    ''' Set by GetSheathing from GeneralSetting; it is only assigned when that data set has more
    ''' than one table, so otherwise it keeps its previous value and still decides whether the
    ''' sheathing price is read.
    ''' </summary>
    Public blnIncludeSubFloorPrice As Boolean
    ''' <summary>
    ''' Waste percentage; GetEstimatorInfo passes this field ByRef into GetSheathing, so the value
    ''' read from GeneralSetting lands here and is then handed to CalculatePrice.
    ''' </summary>
    Public intWasteFactor As Integer
    Public dblSubFloorPrice As Double

    ''' <summary>
    ''' Product master kept on the instance so GetProductID can look up IDs by ProductName in table
    ''' 1; GetEstimatorInfo reads into it, and GetProductID loads it from strDirPath only while it
    ''' has no tables.
    ''' </summary>
    Private DataSet_ProductMaster As New DataSet
    ''' <summary>
    ''' Cached by CalculateProRating from an embedded resource the first time it has no tables;
    ''' table 1 holds rows keyed by Reference and Id.
    ''' </summary>
    Private ds_ReferenceList As New DataSet
    ''' <summary>
    ''' Loaded by CalculateProRating from the DeckProperties.xml path only while empty, so the file
    ''' must be readable (decrypted) at that first call; later calls reuse the cached rows even if
    ''' the file changes.
    ''' </summary>
    Private ds_DeckProperties As New DataSet
    ''' <summary>
    ''' Same caching rule as the deck properties: read from JoistProperties.xml once, then rows are
    ''' found by Product name on every rating call.
    ''' </summary>
    Private ds_JoistProperties As New DataSet

    ''' <summary>
    ''' Folder prefix set by GetEstimatorInfo; file names are appended with no separator, so it must
    ''' end with one.
    ''' </summary>
    Private strDirPath As String

    ''' <summary>
    ''' A zero rating or zero linear-foot price short-circuits to 0, which GetEstimatorInfo treats
    ''' as "no price". Otherwise the price is LF price × conversion factor plus subfloor price
    ''' grossed up by waste, e.g. 2.50 × 0.75 = 1.875 plus 1.20 × 1.10 = 1.32 gives 3.195. The
    ''' rating itself only gates the zero case.
    ''' </summary>
    Public Function CalculatePrice(ByVal vdblTJProRating As Double, ByVal vdblLFPrice As Double, ByVal vDblConversionFactor As Double, ByVal vintSheathing As Integer, ByVal vintThickness As Integer, ByVal vintWasteFactor As Integer, ByVal vdblSubFloorPrice As Double) As Double

        Dim dblTotal As Double

        If vdblTJProRating = 0 Then Return 0
        If vdblLFPrice = 0 Then Return 0


        Try
            With Me
                Dim dblTmpPrice As Double = vdblLFPrice * vDblConversionFactor
                ' VB's "/" divides in floating point, so a waste factor of 10 gives 1.10 rather
                ' than the 1 that integer division would give.
                dblTmpPrice += (vdblSubFloorPrice * (1 + (vintWasteFactor / 100)))
                dblTotal = dblTmpPrice
            End With
        Catch ex As System.Exception
            ' After an error the method still returns dblTotal, which is 0 when the assignment
            ' above was not reached.
            MsgBox("Application Error - " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Return dblTotal

    End Function

    ''' <summary>
    ''' vParamArray holds the caller's inputs in a fixed order (pro rating, span length, span type,
    ''' thickness, sheathing, floor, ceiling, strapping, strapping spacing, metric, ceiling value),
    ''' and vstrPath is the data folder with trailing separator. Returns a data set with one
    ''' "dataTableEstimator" table; on error the message is shown and whatever was built so far is
    ''' returned.
    ''' </summary>
    Public Function GetEstimatorInfo(ByVal vParamArray() As String, ByVal vstrPath As String) As DataSet
        Dim ds_ProductMaster As New DataSet
        Dim ds_ConversionList As New DataSet
        Dim ds_Generic As New DataSet
        Dim intConvRow As Integer
        Dim intProduct As Integer
        Dim intCount As Integer
        Dim ds_returnEstimatorData As New DataSet
        Dim encryptionTmp As New Encryption.clsEncryption
        ' Fourteen slots that CalculateProRating reads by position: 5 as product, 6 as spacing, 7
        ' as structural system, 8 as strapping type, 9 as imperial flag, 10 as floor flag, 11 as
        ' ceiling flag and 13 as span value; the labels below name the caller's inputs, not the
        ' slots they feed.
        Dim strConvLookupValues(13) As String
        Dim dblSubFloorEstimator As Double
        Dim intProRating As Integer
        Dim dblCost As Double


        Try
            ' ************************************************
            ' This section of code will be used to re-arange the params
            ' order so that the sort is in order.
            ' ************************************************
            strConvLookupValues(0) = vParamArray(0) 'Pro Rating Value
            strConvLookupValues(1) = vParamArray(2) 'IsSimpleSpanValue
            strConvLookupValues(2) = vParamArray(10) 'Ceiling Value
            strConvLookupValues(3) = vParamArray(4) 'Sheathing Type
            strConvLookupValues(4) = vParamArray(3) 'Sheath Thickness
            strConvLookupValues(7) = vParamArray(5)  'Include Floor Pro Value
            strConvLookupValues(8) = vParamArray(6)  'Include Ceiling Pro Value
            strConvLookupValues(10) = vParamArray(7) 'Strapping Value
            strConvLookupValues(11) = vParamArray(8) 'Strapping Spacing

            strConvLookupValues(9) = vParamArray(9)  ' Is Metric Value


            Dim strSpanLength As String = vParamArray(1)
            Dim strPath As String = vstrPath
            ' get the WasteFactor value
            strDirPath = strPath
            ' Runs before anything else so intWasteFactor and dblSubFloorEstimator are set for
            ' every CalculatePrice call; strDirPath is assigned just before so GetProductID can
            ' later find the product master.
            GetSheathing(strPath, vParamArray(4), vParamArray(3), intWasteFactor, dblSubFloorEstimator)
            encryptionTmp.Decrypt(strPath & "ProductMaster.xsd")
            ' Read twice: the field copy serves GetProductID after this method returns, while the
            ' local copy drives the loop and is discarded at the end.
            DataSet_ProductMaster.ReadXml(strPath & "ProductMaster.xml")
            ds_ProductMaster.ReadXml(strPath & "ProductMaster.xml")

            encryptionTmp.Decrypt(strPath & "ConversionList.xml")
            encryptionTmp.Decrypt(strPath & "ConversionList.xsd")
            ds_ConversionList.ReadXml(strPath & "ConversionList.xml")
            ' Rows are built in this scratch table and copied into a fresh table after sorting.
            Dim dtEstimator As DataTable = CreateEstimator("tempDataTableEstimator")
            ' Deck and joist files are decrypted here because CalculateProRating reads them by
            ' path the first time its caches are empty.
            encryptionTmp.Decrypt(vstrPath & "DeckProperties.xml")
            encryptionTmp.Decrypt(vstrPath & "JoistProperties.xml")
            encryptionTmp.Decrypt(vstrPath & "ReferenceList.xsd")
            encryptionTmp.Decrypt(vstrPath & "DeckProperties.xsd")
            encryptionTmp.Decrypt(vstrPath & "JoistProperties.xsd")
            Dim rowEstimator As DataRow
            Dim blnStrapping As Boolean = False
            ' Table 1 of the product master holds the product rows; column 1 is series, 2 is
            ' depth, 3 is the product name and "LFPrice" the price per linear foot.
            If ds_ProductMaster.Tables.Count > 1 Then
                For intProduct = 0 To ds_ProductMaster.Tables(1).Rows.Count - 1
                    rowEstimator = dtEstimator.NewRow
                    rowEstimator(0) = ds_ProductMaster.Tables(1).Rows(intProduct)(3)
                    '-- Add Series and Depth to the list
                    rowEstimator(9) = ds_ProductMaster.Tables(1).Rows(intProduct)(1)
                    ' Series and depth also go into slots 12 and 13, and slot 13 is what
                    ' CalculateProRating uses as its span value.
                    rowEstimator(10) = ds_ProductMaster.Tables(1).Rows(intProduct)(2)
                    strConvLookupValues(12) = ds_ProductMaster.Tables(1).Rows(intProduct)(1)
                    strConvLookupValues(13) = ds_ProductMaster.Tables(1).Rows(intProduct)(2)
                    ' Each conversion row fills one rating/cost column pair starting at column 1,
                    ' so rows map to 12R/12C, 16R/16C, 19.2R/19.2C and 24R/24C in
                    ' CreateEstimator's order; conversion rows are expected in that order, four at
                    ' most, to stay within those columns.
                    intCount = 1
                    For intConvRow = 0 To ds_ConversionList.Tables(1).Rows.Count - 1
                        strConvLookupValues(5) = ds_ProductMaster.Tables(1).Rows(intProduct)(3)  ' vProduct
                        ' Drops the last six characters of the trimmed conversion name;
                        ' CalculateProRating applies CSng to the result as joist spacing, so it
                        ' must be numeric. A name shorter than six characters makes Left raise,
                        ' which ends the whole method in its Catch.
                        strConvLookupValues(6) = Left(Trim(ds_ConversionList.Tables(1).Rows(intConvRow)(0)), Len(Trim(ds_ConversionList.Tables(1).Rows(intConvRow)(0))) - 6) 'Product_ConversionList

                        ' blnStrapping is passed as the ByRef error-prompt flag; once it turns
                        ' True under a debugger, later calls in this loop stop prompting.
                        intProRating = CalculateProRating(strConvLookupValues, strPath, strSpanLength, blnStrapping)


                        dblCost = CalculatePrice(intProRating, CDbl(ds_ProductMaster.Tables(1).Rows(intProduct)("LFPrice")), _
                          CDbl(ds_ConversionList.Tables(1).Rows(intConvRow)("ConversionFactor")), CInt(vParamArray(4)), _
                          CInt(vParamArray(3)), intWasteFactor, dblSubFloorEstimator)

                        ' make sure the value is more than 0 or empty 
                        If intProRating <> 0 Then
                            ' Ratings and costs are written as values the string columns hold; the
                            ' cost is pre-formatted to two decimals.
                            rowEstimator(intCount) = intProRating
                            rowEstimator(intCount + 1) = FormatNumber(dblCost, 2)
                        Else
                            ' A zero rating leaves both cells blank so the grid shows no value for
                            ' that spacing.
                            rowEstimator(intCount) = ""
                            rowEstimator(intCount + 1) = ""
                        End If
                        intCount = intCount + 2
                    Next
                    ' 2.0.1187.03 - removed check for intProRating so that empty data rows were not added to the table
                    If dblCost <> 0 Then
                        ' The test reads dblCost as left by the last conversion row, so a product
                        ' is dropped only when that final pair prices to 0, even if earlier pairs
                        ' had costs.
                        dtEstimator.Rows.Add(rowEstimator)
                    End If
                Next
            End If

            Dim dv As New DataView(dtEstimator)
            ' Every rating/cost column is a string column, so this sort is textual: "10.50" sorts
            ' before "9.00", and blank cells sort first.
            dv.Sort = "16C"

            ' The sorted view is copied into a new table with the same schema, because a DataView
            ' sort does not reorder the rows of the underlying table.
            Dim newTable As DataTable = CreateEstimator("dataTableEstimator")
            ds_returnEstimatorData.Tables.Add(newTable)
            Dim newRow As DataRow
            For Each rowView As DataRowView In dv
                newRow = newTable.NewRow
                For intProduct = 0 To newRow.ItemArray.Length - 1
                    ' Values are copied as text; the Depth column is Decimal, so its text converts
                    ' back on assignment.
                    newRow(intProduct) = rowView.Row.Item(intProduct).ToString
                Next
                newTable.Rows.Add(newRow)
            Next
            ' Marks every copied row Unchanged so callers see no pending changes.
            ds_returnEstimatorData.AcceptChanges()

            ds_ProductMaster.Clear()
            ds_ProductMaster = Nothing

            ds_ConversionList.Clear()
            ds_ConversionList = Nothing

        Catch ex As Exception
            MsgBox("Application Error - " & ex.Message, MsgBoxStyle.OkOnly)
        Finally
            ' Runs on success and on failure, re-encrypting the same eight files decrypted above
            ' so nothing is left decrypted after the call.
            encryptionTmp.Encrypt(vstrPath & "ConversionList.xml")
            encryptionTmp.Encrypt(vstrPath & "DeckProperties.xml")
            encryptionTmp.Encrypt(vstrPath & "JoistProperties.xml")
            encryptionTmp.Encrypt(vstrPath & "ProductMaster.xsd")
            encryptionTmp.Encrypt(vstrPath & "ConversionList.xsd")
            encryptionTmp.Encrypt(vstrPath & "ReferenceList.xsd")
            encryptionTmp.Encrypt(vstrPath & "DeckProperties.xsd")
            encryptionTmp.Encrypt(vstrPath & "JoistProperties.xsd")
            encryptionTmp = Nothing
        End Try
        Return ds_returnEstimatorData
    End Function

    ''' <summary>
    ''' Column positions matter: 0 is Product, 1–8 are rating (R) and cost (C) pairs for 12, 16,
    ''' 19.2 and 24 inch spacing, 9 is Series and 10 is Depth. GetEstimatorInfo and
    ''' CheckValidProductSpanLength index them by number. Columns added without a type are String.
    ''' </summary>
    Public Function CreateEstimator(ByVal tableName As String) As DataTable
        Dim tbl As DataTable

        tbl = New DataTable(tableName)

        With tbl.Columns
            .Add("Product")
            .Add("12R")
            .Add("12C")
            .Add("16R")
            .Add("16C")
            .Add("19.2R")
            .Add("19.2C")
            .Add("24R")
            .Add("24C")
            '-- 2.0.1187.01 - Add new Series and Depth
            .Add("Series")
            .Item("Series").DataType = System.Type.GetType("System.String")
            .Add("Depth")
            .Item("Depth").DataType = System.Type.GetType("System.Decimal")

        End With
        Return tbl
    End Function

    ''' <summary>
    ''' Reads the include-subfloor flag and waste factor from row 0 of GeneralSetting's table 1.
    ''' Only when the flag is True does it look up the SubfloorPrice matching both sheathing and
    ''' thickness IDs in the Sheathing table. Results come back through the ByRef parameters; with
    ''' no matching sheathing row, dblSubFloorPrice keeps the caller's value.
    ''' </summary>
    Public Sub GetSheathing(ByVal vstrPath As String, ByVal vintSheathingId As String, ByVal vdblThickness As String, ByRef intWasteFactor As Integer, ByRef dblSubFloorPrice As Double)
        ' here we will be reading the GeneralSettings.xml
        ' check for calculation of subfloor and will read the value.
        Dim drSelSheathingRows() As DataRow
        Dim ds_Sheathing As New DataSet
        Dim encryptionTmp As New Encryption.clsEncryption
        Try

            ds_Sheathing = New DataSet("GeneralSetting")
            encryptionTmp.Decrypt(vstrPath & "GeneralSetting.xml")
            encryptionTmp.Decrypt(vstrPath & "GeneralSetting.xsd")
            ds_Sheathing.ReadXml(vstrPath & "\GeneralSetting.XML")
            If ds_Sheathing.Tables.Count > 1 Then
                blnIncludeSubFloorPrice = CBool(ds_Sheathing.Tables(1).Rows(0).Item("IncludeSubfloorPrice"))
                ' Val reads the leading number and ignores the rest, so "12abc" gives 12 and
                ' non-numeric text gives 0 instead of raising.
                intWasteFactor = CInt(Val(ds_Sheathing.Tables(1).Rows(0).Item("SheathingWasteFactor")))
            End If
            ds_Sheathing.Clear()
            ds_Sheathing = Nothing

            ' The settings files are re-encrypted before the optional sheathing read, so only the
            ' sheathing pair stays decrypted during that lookup.
            encryptionTmp.Encrypt(vstrPath & "GeneralSetting.xml")
            encryptionTmp.Encrypt(vstrPath & "GeneralSetting.xsd")
            If blnIncludeSubFloorPrice Then
                ds_Sheathing = New DataSet("Sheathing")
                encryptionTmp.Decrypt(vstrPath & "Sheathing.xml")
                encryptionTmp.Decrypt(vstrPath & "Sheathing.xsd")
                ds_Sheathing.ReadXml(vstrPath & "\Sheathing.XML")
                If ds_Sheathing.Tables.Count > 1 Then
                    ' Both IDs are compared as quoted strings; only the first matching row's price
                    ' is used.
                    drSelSheathingRows = ds_Sheathing.Tables(1).Select("SubfloorID= '" & vintSheathingId & "' AND ThicknessID = '" & vdblThickness & "'")
                    If drSelSheathingRows.Length > 0 Then
                        dblSubFloorPrice = CDbl(drSelSheathingRows(0)("SubfloorPrice"))
                    End If
                End If
                ds_Sheathing.Clear()
                encryptionTmp.Encrypt(vstrPath & "Sheathing.xml")
                encryptionTmp.Encrypt(vstrPath & "Sheathing.xsd")
                ds_Sheathing = Nothing
            End If
            encryptionTmp = Nothing
        Catch ex As Exception
            ' On error all four files are re-encrypted whether or not the sheathing pair was
            ' decrypted, then the message is shown; the ByRef outputs keep whatever was assigned
            ' before the failure.
            encryptionTmp.Encrypt(vstrPath & "GeneralSetting.xml")
            encryptionTmp.Encrypt(vstrPath & "Sheathing.xml")
            encryptionTmp.Encrypt(vstrPath & "GeneralSetting.xsd")
            encryptionTmp.Encrypt(vstrPath & "Sheathing.xsd")
            MsgBox("Application Error - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a ComboBox with the rows of the file's table 1 that match vstrCriteria. Each item
    ''' shows the intShow column, then fifty spaces, "| " and the intHide column, so callers split
    ''' on "|" to recover the hidden value. ReferenceList.xml is read from the supplied reader
    ''' rather than from disk, and only its schema file is decrypted.
    ''' </summary>
    Public Function FillCombo(ByVal intHide As Integer, _
                              ByVal intShow As Integer, _
                              ByVal vstrFilename As String, _
                              ByVal objCtr As System.Windows.Forms.Control, _
                              ByVal vstrCriteria As String, _
                              ByVal boolDecryptFile As Boolean, _
                              ByVal ReferenceListReader As Xml.XmlReader) As Object

        ' this function will fill the combo boxes from the .XML file
        Dim cboCtr As System.Windows.Forms.ComboBox
        Dim intCount As Integer
        Dim drSec() As DataRow
        Dim ds_Temp As New DataSet
        Dim encryptionTmp As New Encryption.clsEncryption
        Dim dtSAdlFtr As DataTable
        Try
            If boolDecryptFile Then
                ' ReferenceList.xml itself is never decrypted or encrypted here because its data
                ' comes from ReferenceListReader.
                If (Not (vstrFilename.Contains("ReferenceList.xml"))) Then
                    encryptionTmp.Decrypt(vstrFilename)
                End If
                ' The schema name is derived by replacing ".xml" with ".xsd"; the replace is
                ' case-sensitive, so the name must use lower-case ".xml".
                encryptionTmp.Decrypt(vstrFilename.Replace(".xml", ".xsd"))
            End If

            If vstrFilename.Contains("ReferenceList.xml") Then
                ds_Temp.ReadXml(ReferenceListReader)
            Else
                ds_Temp.ReadXml(vstrFilename)
            End If

            If ds_Temp.Tables.Count > 1 Then
                dtSAdlFtr = ds_Temp.Tables(1)
                ' objCtr must be a ComboBox; any other control fails the conversion and lands in
                ' the Catch.
                cboCtr = objCtr
                cboCtr.Items.Clear()
                drSec = dtSAdlFtr.Select(vstrCriteria)
                ' Items are added in the order Select returns them.
                For intCount = 0 To drSec.Length - 1
                    cboCtr.Items.Add(drSec(intCount)(intShow) & _
                                     "                                                  | " & _
                                     drSec(intCount)(intHide))
                Next
            End If
            If boolDecryptFile Then
                If (Not (vstrFilename.Contains("ReferenceList.xml"))) Then
                    encryptionTmp.Encrypt(vstrFilename)
                End If
                encryptionTmp.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
            End If
            ds_Temp = Nothing
            drSec = Nothing
            encryptionTmp = Nothing
        Catch ex As Exception
            MsgBox("Application Error - " & ex.Message, MsgBoxStyle.Critical)
            ' The error path re-encrypts the same files the success path would, so a failed fill
            ' leaves them encrypted.
            If boolDecryptFile Then
                If (Not (vstrFilename.Contains("ReferenceList.xml"))) Then
                    encryptionTmp.Encrypt(vstrFilename)
                End If
                encryptionTmp.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
            End If
            encryptionTmp = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Turns slot values into the arguments of PAE's GetTJProRating_TJI and returns its solution
    ''' value as an integer. Building code, member type and product group are fixed. Returns 0 when
    ''' the library raises TJAppsProbsException; other exceptions, such as non-numeric strapping,
    ''' ceiling or spacing, propagate to the caller. boolErrorMsg is shared across calls to suppress
    ''' repeated error prompts.
    ''' </summary>
    Public Function CalculateProRating(ByVal vParamArray() As String, ByVal vstrPath As String, ByVal vstrSpanLength As String, ByRef boolErrorMsg As Boolean) As Integer

        Dim strSpanParts() As String
        Dim boolJoistProduct As Boolean
        Dim booFloor As Boolean
        Dim booCeiling As Boolean
        Dim booStrapping As Boolean
        Dim booFblocking As Boolean
        Dim booWebStiffener As Boolean
        Dim booFStiffeners As Boolean
        Dim sngFbStiff As Single
        Dim intRating As Integer
        Dim blnIsImperial As Boolean
        Dim booErrorMsg As Boolean

        Dim rowList() As DataRow
        Dim sngDeckThickness As Single  'deckthickness

        Dim bytVibration As Byte
        Dim bytFjLats As Byte
        Dim decTjiLength As Single
        Dim sngTjiDLLive As Single
        Dim sngSafetyFactor As Single
        Dim sngJoistSpacing As Single
        Dim sngSPanL As Single

        Dim sngCLat As Single
        Dim sngALat As Single
        Dim sngLatAdjustment As Single
        Dim sngJoistCLL As Single
        Dim sngCDb As Single
        Dim sngALL As Single
        Dim sngADb As Single
        Dim sngALL2 As Single
        Dim sngADb2 As Single
        Dim sngJoistClL2 As Single
        Dim sngJoistSPACm As Single

        Dim tjSecurity As TJPubLib.Security.TJBusinessPrincipal

        'Products declared to retrieve row from product master
        Dim strProductMaster As String
        Dim strSpanType As String
        Dim strCeiling As String
        Dim strSpacing As String
        Dim strSheathing As String
        Dim strThickness As String
        Dim sProduct As String
        Dim strStructuralSystem As String
        Dim strStrapping As String

        Dim STP_floorRatingMultiple As New PAE.FloorPerformanceSolution
        Dim refBuildingCode As TJPubLib.TJEnums.Factors.BuildingCode
        Dim refCeiling As TJPubLib.TJEnums.FloorPerformance.CeilingType
        Dim refMember As TJPubLib.TJEnums.Factors.MemberType
        Dim refProductGroup As TJPubLib.TJEnums.Factors.ProductGroup
        Dim refStrapping As TJPubLib.TJEnums.FloorPerformance.StrappingType
        Dim refStructuralSystem As TJPubLib.TJEnums.Factors.StructuralSystem

        sProduct = vParamArray(0)
        strSpanType = vParamArray(1)
        strCeiling = vParamArray(2)
        strSheathing = vParamArray(3)
        strThickness = vParamArray(4)
        strProductMaster = vParamArray(5)
        strSpacing = vParamArray(6)
        strStructuralSystem = vParamArray(7)
        strStrapping = vParamArray(8)

        ' Replaced by the Split result below; it only gives the array a value before the Try.
        strSpanParts = New String(2) {}
        booStrapping = False
        booFblocking = False
        booWebStiffener = False
        booFStiffeners = False
        sngFbStiff = 1

        Try
            ' Each flag becomes True only for the exact text "1"; anything else leaves the default
            ' False.
            If vParamArray(9) = "1" Then
                blnIsImperial = True
            End If
            If vParamArray(10) = "1" Then
                booFloor = True
            End If

            If vParamArray(11) = "1" Then
                booCeiling = True
            End If

            Try
                ' An authentication failure is reported and the method continues with tjSecurity
                ' left Nothing, leaving the outcome to the library call.
                tjSecurity = TJPubLib.Security.TJBusinessPrincipal.Authenticate("YOUR_USER_NAME", "YOUR_PASSWORD")
            Catch ex As Exception
                MsgBox("Application Error - " & ex.Message, MsgBoxStyle.OkOnly)
            End Try


            ' De normalized Ceiling 
            'CEILING OPTIONS LISTED BELOW
            '1 NONE
            '2 1/2 DRYWALL
            '3 5/8 TYPE X
            '4 1 PLASTER

            'Translate Strapping Type(s) and send to Report
            '1=solid
            '2=wood
            '3=metal

            refBuildingCode = 8
            'residential
            refMember = 1
            refStructuralSystem = 1
            refProductGroup = 1
            ' These enums are set from Integers, so strStrapping and strCeiling must be numeric
            ' strings.
            refStrapping = CInt(strStrapping)
            refCeiling = CInt(strCeiling)

            ' Slot 0 decides the joist-product flag: "1" means not a joist product, anything else
            ' means a joist product.
            If (sProduct = "1") Then
                boolJoistProduct = False
            Else
                boolJoistProduct = True
            End If

            ' Calculate Joist Length
            strSpanParts = Split(vstrSpanLength, "-")
            If strSpanParts.Length > 1 Then
                decTjiLength = (Val(Right(strSpanParts(0), Len(strSpanParts(0)) - 1)) * 12) + Val(strSpanParts(1))
            Else
                decTjiLength = Val(Right(strSpanParts(0), Len(strSpanParts(0)) - 1)) * 12
            End If
            decTjiLength = decTjiLength + 2
            ' Slot 13 is the product depth put there by GetEstimatorInfo, converted implicitly
            ' from text.
            sngSPanL = vParamArray(13)
            sngJoistSpacing = CSng(strSpacing)
            bytFjLats = 1
            bytVibration = 0
            sngSafetyFactor = 1

            ' Structural system "1" selects a 0.45 ratio, any other value 0.25.
            If strStructuralSystem = "1" Then
                sngTjiDLLive = 0.45
            Else
                sngTjiDLLive = 0.25
            End If

            System.Diagnostics.Debug.WriteLine("Does DataSet_ReferenceList have tables? - " & ds_ReferenceList.Tables.Count)

            ' This will ensure that only one instance of the Reference List is open.
            If (Me.ds_ReferenceList.Tables.Count = 0) Then
                ds_ReferenceList.ReadXml(XMLReaderUtil.GetReferenceXMLReaderFromResource)
            End If
            ' When no thickness row matches, deck thickness stays 0 and is still passed to the
            ' library.
            rowList = ds_ReferenceList.Tables(1).Select("Reference='Thickness' and Id = '" & Trim(strThickness) & "'")
            If rowList.Length > 0 Then
                sngDeckThickness = CSng(Val(rowList(0)("AValue")))
            End If
            rowList = Nothing

            ' open DeckProperties.xml
            ' This will ensure that only one instance of the Deck Propoerties is open.
            If (Me.ds_DeckProperties.Tables.Count = 0) Then
                ds_DeckProperties.ReadXml(vstrPath & "DeckProperties.xml")
            End If

            ' Deck columns are read by position: 2 is C-lat, 3 is A-lat and 4 the lateral
            ' adjustment; no match leaves all three at 0.
            rowList = ds_DeckProperties.Tables(1).Select("SheathingId='" & strSheathing & "' and ThicknessId = '" & strThickness & "'")
            If rowList.Length > 0 Then
                sngCLat = CSng(rowList(0)(2))
                sngALat = CSng(rowList(0)(3))
                sngLatAdjustment = CSng(rowList(0)(4))
            End If
            rowList = Nothing


            ' Open JoistProperties.xml

            If ds_JoistProperties.Tables.Count = 0 Then
                ds_JoistProperties.ReadXml(vstrPath & "JoistProperties.xml")
            End If
            ' Single quotes in product names are doubled for the filter syntax, so "A'B" becomes
            ' "A''B".
            rowList = ds_JoistProperties.Tables(1).Select("Product='" & Replace(strProductMaster, "'", "''") & "'")

            If rowList.Length > 0 Then
                ' Joist columns 1–8 are read by position in the order the library call expects; no
                ' matching product leaves them all 0.
                sngJoistCLL = CSng(rowList(0)(1))
                sngCDb = CSng(rowList(0)(2))
                sngALL = CSng(rowList(0)(3))
                sngADb = CSng(rowList(0)(4))
                sngALL2 = CSng(rowList(0)(5))
                sngADb2 = CSng(rowList(0)(6))
                sngJoistClL2 = CSng(rowList(0)(7))
                sngJoistSPACm = CSng(rowList(0)(8))

            End If
            rowList = Nothing

            booErrorMsg = False
            ' The structural-system argument is the literal 1, the same value held in
            ' refStructuralSystem.
            STP_floorRatingMultiple = PAE.TJFloorPerformance.FloorPerformance.GetTJProRating_TJI(tjSecurity, refBuildingCode, refMember, _
            CType(1, TJPubLib.TJEnums.Factors.StructuralSystem), refProductGroup, refStrapping, refCeiling, blnIsImperial, booFloor, booStrapping, _
            booFblocking, boolJoistProduct, booCeiling, booWebStiffener, booFStiffeners, decTjiLength, sngSPanL, sngJoistSpacing, bytFjLats, _
            bytVibration, sngSafetyFactor, sngTjiDLLive, sngCLat, sngALat, sngLatAdjustment, sngDeckThickness, CByte(sngFbStiff), sngJoistCLL, _
            sngALL2, sngADb2, sngCDb, sngJoistClL2, sngJoistSPACm, sngALL, sngADb, booErrorMsg)

            ' CInt rounds any fractional solution to the nearest integer, with halves going to
            ' even: 42.5 gives 42 and 43.5 gives 44.
            intRating = CInt(STP_floorRatingMultiple.SolutionValue)


        Catch ex As TJPubLib.TJAppsProbsException
            ' Prompts only when a debugger is attached and prompts have not been declined;
            ' choosing Cancel sets the shared flag so later calls skip the prompt.
            If Debugger.IsAttached And Not boolErrorMsg Then
                If MsgBox("Application Error - Do you wish to View Each Error? - " & ex.Message, MsgBoxStyle.OkCancel, "Error Encountered") = MsgBoxResult.Ok Then
                    boolErrorMsg = False
                Else
                    boolErrorMsg = True
                End If
            End If
            intRating = 0
        Finally
            ' Resetting these locals has no effect on the returned rating.
            rowList = Nothing
            refBuildingCode = Nothing
            refMember = Nothing
            refProductGroup = Nothing
            refStrapping = Nothing
            refCeiling = Nothing
            refStructuralSystem = Nothing


        End Try

        Return intRating

    End Function


    ''' <summary>
    ''' Returns the ID for a product name, or "" if none matches. When the product master is not yet
    ''' loaded, it reads from strDirPath.
    ''' </summary>
    Public Function GetProductID(ByVal sProduct As String)
        Dim rowList() As DataRow
        Dim strTmp As String
        strTmp = ""
        ' Loads from strDirPath only while the field is empty, so it depends on GetEstimatorInfo
        ' having set strDirPath on this instance.
        If DataSet_ProductMaster.Tables.Count = 0 Then
            Dim encryptionTmp As New Encryption.clsEncryption
            encryptionTmp.Decrypt(strDirPath & "ProductMaster.xsd")
            DataSet_ProductMaster.ReadXml(strDirPath & "ProductMaster.xml")
            encryptionTmp.Decrypt(strDirPath & "ConversionList.xml")
            encryptionTmp.Decrypt(strDirPath & "ConversionList.xsd")
            encryptionTmp.Encrypt(strDirPath & "ProductMaster.xsd")
            encryptionTmp.Encrypt(strDirPath & "ConversionList.xml")
            encryptionTmp.Encrypt(strDirPath & "ConversionList.xsd")
        End If
        ' Only the first row whose ProductName matches is used; quotes are doubled as in
        ' CalculateProRating.
        rowList = DataSet_ProductMaster.Tables(1).Select("ProductName = '" & Replace(sProduct, "'", "''") & "'")
        If rowList.Length > 0 Then
            strTmp = CStr(rowList(0)("ID"))
        End If
        Return strTmp
    End Function

    '-- converts .ft-in" into double value
    Private Function ConvertFootInchValue(ByVal strValue As String) As Double
        Dim firstNum As Single
        Dim strFirstNum As String = strValue

        If strValue.IndexOf("-") >= 0 Then
            Dim tmpStr As String
            Dim strarr() As String
            strarr = Split(strValue, "-")
            strFirstNum = Trim(strarr(0))
            ' The inch mark is removed before conversion, so the inch part is divided by 12 here
            ' rather than inside ConvertFootOrInchValue.
            tmpStr = Trim(strarr(1)).Replace("""", "")
            firstNum = ConvertFootOrInchValue(strFirstNum) + ConvertFootOrInchValue(tmpStr) / 12
        Else
            firstNum = ConvertFootOrInchValue(strFirstNum)
        End If
        Return firstNum
    End Function

    ''' <summary>
    ''' Returns feet from one feet or inches token: "12'" gives 12 and "6\"" gives 0.5, while an
    ''' empty token gives 0.
    ''' </summary>
    Private Function ConvertFootOrInchValue(ByVal sNum As String) As Double
        Dim sngValue As Single = 0
        Dim blnInches As Boolean
        blnInches = False

        ' An inch mark counts only after the first character, so a token starting with a quote is
        ' not treated as inches.
        If sNum.IndexOf("""") > 0 Then
            sNum = sNum.Replace("""", "")
            blnInches = True
        End If

        sNum = sNum.Replace("'", "")
        sNum = sNum.Trim

        If sNum.Length > 0 Then
            ' Convert.ToSingle parses with the current culture and raises FormatException for text
            ' such as "12ft".
            sngValue = Convert.ToSingle(sNum)
        End If

        If blnInches Then
            sngValue = sngValue / 12
        End If

        Return sngValue
    End Function


    ''' <summary>
    ''' Edits ds1's first table, the estimator table, in place. vParamArray holds the data folder,
    ''' the CVC flag, the Deflect480 flag, the span-length combo text, and the sheathing and
    ''' thickness combo texts. For each product and spacing a cell pair is blanked when no span row
    ''' passes CVC, or when neither Deflect480 nor Deflect360 passes. A rating that passes only
    ''' Deflect360 gets " **" appended.
    ''' </summary>
    Public Sub CheckValidProductSpanLength(ByVal ds1 As DataSet, ByVal vParamArray() As String)

        Dim I As Integer
        Dim K As Integer
        Dim objStdCost As DataTable
        Dim dr As DataRow
        Dim rowDeflect() As DataRow
        Dim arrSpacing() As String
        Dim strProduct As String
        Dim strProductId As String
        Dim strSpanType As String
        Dim strLoading As String
        Dim strSheathing As String
        Dim strThickness As String
        Dim strCvcLoading As String
        Dim strDeflect480Loading As String
        Dim strDeflect360Loading As String
        Dim strSpanLengthList As String
        Dim strCVCFilter As String
        Dim dsProductSpanLength As DataSet
        Dim arrStr() As String
        Dim encryptionTmp As New Encryption.clsEncryption
        Dim I2 As Integer
        Dim resString As System.IO.MemoryStream
        Dim strPath As String
        Dim resDataElement As System.Byte()
        Dim ProductSpanLengthReader As Xml.XmlReader
        Dim strSchemaFile As String

        dsProductSpanLength = New DataSet
        strPath = vParamArray(0)
        strCvcLoading = vParamArray(1)
        strDeflect480Loading = vParamArray(2)

        strDeflect360Loading = vParamArray(3)
        ' Slot 3 feeds both variables; the span length is taken from its text before the "|"
        ' below.
        strSpanLengthList = vParamArray(3)
        strSheathing = ""
        strThickness = ""
        objStdCost = ds1.Tables(0)

        ' ASCII encoding turns any non-ASCII character in the embedded resource into "?", before
        ' the reader parses it.
        resDataElement = System.Text.Encoding.ASCII.GetBytes(My.Resources.ProductSpanLengthCheck)
        resString = New System.IO.MemoryStream(resDataElement)
        ProductSpanLengthReader = Xml.XmlReader.Create(resString)
        strSchemaFile = "ProductSpanLengthCheck.xsd"
        strSchemaFile = strPath & strSchemaFile
        Try
            encryptionTmp.Decrypt(strSchemaFile)
            ' The schema is read before the data so the SpanLen columns take the schema's types
            ' rather than inferred ones.
            dsProductSpanLength.ReadXmlSchema(strSchemaFile)
            dsProductSpanLength.ReadXml(ProductSpanLengthReader)
        Catch ex As Exception
            MsgBox("Application Error - " & ex.Message)
        Finally
            encryptionTmp.Encrypt(strSchemaFile)
        End Try

        K = 0
        ' Five slots with four used; the inch-marked texts must match the SPACING values in the
        ' span table, and index I2 pairs each spacing with columns I2 × 2 + 1 and I2 × 2 + 2.
        arrSpacing = New String(4) {}
        arrSpacing(0) = "12" & """"
        arrSpacing(1) = "16" & """"
        arrSpacing(2) = "19.2" & """"
        arrSpacing(3) = "24" & """"
        Dim strTableName_SpanLen As String
        strTableName_SpanLen = "SpanLen"

        ' The flags are compared with the text "True", so any other text selects the Continuous
        ' span type and the 40/30 loading.
        If strCvcLoading = "True" Then
            strSpanType = "Simple"
        Else
            strSpanType = "Continuous"
        End If

        If strDeflect480Loading = "True" Then
            strLoading = "40/10"
        Else
            strLoading = "40/30"
        End If

        arrStr = Split(vParamArray(4), "|")
        If arrStr.Length > 0 Then
            ' Split always returns at least one element, so this guard always passes; index 1
            ' needs a "|" in the text, as in FillCombo items, or an IndexOutOfRangeException
            ' escapes this method.
            strSheathing = Trim(arrStr(1))
        End If

        arrStr = Split(vParamArray(5), "|")
        If arrStr.Length > 0 Then
            strThickness = Trim(arrStr(0))
        End If

        Dim strSpanLength As String
        strSpanLength = strDeflect360Loading

        arrStr = Split(strSpanLengthList, "|")
        If arrStr.Length > 0 Then
            ' arrStr(1) is the description
            strSpanLength = Trim(arrStr(0))
        End If
        ' The span becomes decimal feet as text, e.g. "12'-6\"" becomes "12.5", and is spliced
        ' unquoted into the numeric comparisons below.
        strSpanLength = ConvertFootInchValue(strSpanLength).ToString

        ' Begin - TESTING MATERIAL ----------------------
        If System.Diagnostics.Debugger.IsAttached Then

            ' Under a debugger the first trace listener is replaced by one that also writes to a
            ' fixed log file, so each call repeats the swap.
            System.Diagnostics.Trace.Listeners.RemoveAt(0)
            Dim MyListener As New System.Diagnostics.DefaultTraceListener
            MyListener.LogFileName = "C:\bin\ComparisTrace.txt"
            System.Diagnostics.Trace.Listeners.Add(MyListener)

            System.Diagnostics.Trace.WriteLine("************************************")
            System.Diagnostics.Trace.WriteLine("Trace started on line 1048 of the clsBallParkEstimator class")
            System.Diagnostics.Trace.WriteLine("Prior to the trace, data was retrieved from the black box using the parameters passed in from the General Tab")
            System.Diagnostics.Trace.WriteLine("************************************" & vbCrLf & vbCrLf & vbCrLf)

        End If
        ' End - TESTING MATERIAL ------------------------------

        ' Begin looping through the data
        For I = 0 To objStdCost.Rows.Count - 1
            dr = objStdCost.Rows(I)
            strProduct = dr.Item("Product").ToString
            ' Rows with a blank product are skipped and left unchanged.
            If strProduct <> "" Then
                ' GetProductID may load ProductMaster from strDirPath, so GetEstimatorInfo must
                ' already have run on this instance.
                strProductId = GetProductID(strProduct)
                ' update the filter to accomomate the SheathType and ShtThick to Filter Deflect Value
                ' dont change the Deflect360Loading and CVCLoading, just update the SheathType and ShtThick
                For I2 = 0 To 3
                    ' K is the rating column for this spacing (1, 3, 5, 7) and K + 1 its cost
                    ' column.
                    K = I2 * 2 + 1
                    ' Hyphens in the thickness text become spaces to match the ShThick values;
                    ' repeating this on each pass changes nothing further.
                    strThickness = strThickness.Replace("-", " ")
                    strCVCFilter = "ProductID = '" & strProductId _
                            & "' AND SpanType = '" & strSpanType _
                            & "' AND Loading = '" & strLoading _
                    & "' AND SPACING = '" & arrSpacing(I2) _
                    & "' AND ShThick = '" _
                    & strThickness & _
                    "' AND CVC > " & strSpanLength
                    '-- if debug is in effect then print out the SQL
                    If System.Diagnostics.Debugger.IsAttached Then
                        System.Diagnostics.Trace.WriteLine("*************************************")
                        System.Diagnostics.Trace.WriteLine("CVC Check SQL: " & strCVCFilter)
                    End If
                    ' No CVC row above the span blanks both cells without trying the deflection
                    ' checks.
                    rowDeflect = dsProductSpanLength.Tables(strTableName_SpanLen).Select(strCVCFilter)
                    If rowDeflect.Length = 0 Then
                        dr(K) = ""
                        dr(K + 1) = ""
                    Else
                        strCVCFilter = "ProductID = '" & strProductId _
                        & "' AND SpanType = '" & strSpanType _
                        & "' AND Loading = '" & strLoading _
                        & "' AND SPACING = '" & arrSpacing(I2) _
                        & "' AND ShThick = '" _
                        & strThickness & _
                        "' AND Deflect480 > " & strSpanLength

                        '-- if debug is in effect then print out the SQL
                        If System.Diagnostics.Debugger.IsAttached Then
                            System.Diagnostics.Trace.WriteLine("*************************************")
                            System.Diagnostics.Trace.WriteLine("Deflect480 Check SQL: " & strCVCFilter)
                        End If
                        rowDeflect = dsProductSpanLength.Tables(strTableName_SpanLen).Select(strCVCFilter)
                        If System.Diagnostics.Debugger.IsAttached Then
                            System.Diagnostics.Trace.WriteLine("If the Deflect480 check returned nothing, then do the same for Deflect360.  Deflect480 row count: " & rowDeflect.Length.ToString)
                        End If

                        If rowDeflect.Length = 0 Then
                            ' The Deflect360 filter is the Deflect480 filter with only the column
                            ' name swapped, so all other conditions stay identical.
                            strCVCFilter = strCVCFilter.Replace("Deflect480", "Deflect360")
                            '-- if debug is in effect then print out the SQL
                            If System.Diagnostics.Debugger.IsAttached Then
                                System.Diagnostics.Trace.WriteLine("Deflect360 Check SQL: " & strCVCFilter)
                            End If

                            rowDeflect = dsProductSpanLength.Tables(strTableName_SpanLen).Select(strCVCFilter)
                            If System.Diagnostics.Debugger.IsAttached Then
                                System.Diagnostics.Trace.WriteLine("If the Deflect360 check returns data, add the ** to the data.  Deflect360 row count: " & rowDeflect.Length.ToString)
                            End If

                            If rowDeflect.Length > 0 Then
                                If System.Diagnostics.Debugger.IsAttached Then
                                    System.Diagnostics.Trace.WriteLine("- " & dr(K))
                                End If
                                ' With string operands "+" concatenates, so a rating of "42"
                                ' becomes "42 **"; a blank rating becomes " **".
                                dr(K) = dr(K) + " **"
                            End If

                        End If
                        If System.Diagnostics.Debugger.IsAttached Then
                            System.Diagnostics.Trace.WriteLine("If both Deflect480 and the Deflect360 check did not returned data set the cell data in the original data to blank")
                        End If

                        ' rowDeflect still holds the last query's result here, so cells are
                        ' blanked only when both deflection checks found nothing.
                        If rowDeflect.Length = 0 Then
                            If System.Diagnostics.Debugger.IsAttached Then
                                System.Diagnostics.Trace.WriteLine("Data blanked out - Rating: " & dr(K) & ", Cost/sqft: " & dr(K + 1))
                            End If

                            dr(K) = ""
                            dr(K + 1) = ""
                        End If
                    End If
                    '-- if debug is in effect then print out the SQL
                    If System.Diagnostics.Debugger.IsAttached = True Then
                        System.Diagnostics.Trace.WriteLine("**********************************" & vbCrLf & vbCrLf)
                    End If
                    '-- flush out the current trace to disk
                    If System.Diagnostics.Debugger.IsAttached Then
                        ' Flushing each pass keeps the trace file current if the run stops
                        ' partway.
                        System.Diagnostics.Trace.Flush()
                    End If
                    '-- end of debug use
                Next
            End If

        Next
        dsProductSpanLength.Clear()
        dsProductSpanLength = Nothing

    End Sub

    ''' <summary>
    ''' Encrypts the named file when boolEncrypt is True and decrypts it otherwise.
    ''' </summary>
    Public Sub EncryptFile_Testing(ByVal strFileName As String, ByVal boolEncrypt As Boolean)
        Dim encryptionTmp As New Encryption.clsEncryption
        If boolEncrypt Then
            encryptionTmp.Encrypt(strFileName)
        Else
            encryptionTmp.Decrypt(strFileName)
        End If
    End Sub

    ''' <summary>
    ''' Writes the path, span length and each parameter prefixed with its index ("0.  value")
    ''' between separator lines in the trace output.
    ''' </summary>
    Private Sub Temp_ShowCalculateProRatingValues(ByVal vParamArray() As String, ByVal vstrPath As String, ByVal vstrSpanLength As String)
        Dim line1 As String = "------------------------------------------------------"
        Dim temp_line As String = ""
        Dim i As Integer

        Diagnostics.Trace.WriteLine(temp_line)
        Diagnostics.Trace.WriteLine(temp_line)
        Diagnostics.Trace.WriteLine(line1)
        Diagnostics.Trace.WriteLine(temp_line)
        Dim value_line As String = "Path = " & vstrPath
        Diagnostics.Trace.WriteLine(value_line)
        value_line = "Span Length = " & vstrSpanLength
        Diagnostics.Trace.WriteLine(value_line)
        Diagnostics.Trace.WriteLine(temp_line)

        For i = 0 To vParamArray.Length - 1
            value_line = CStr(vParamArray.GetValue(i))
            value_line = i.ToString & ".  " & value_line
            Diagnostics.Trace.WriteLine(value_line)
        Next i

        Diagnostics.Trace.WriteLine(temp_line)
        Diagnostics.Trace.WriteLine(line1)
        Diagnostics.Trace.WriteLine(temp_line)
        Diagnostics.Trace.WriteLine(temp_line)
        Diagnostics.Trace.WriteLine(temp_line)
        Diagnostics.Trace.WriteLine(temp_line)

    End Sub

    '2.0.2924.02
    Public Function Test_CalculateProRating(ByVal vParamArray() As String, ByVal vstrPath As String, ByVal vstrSpanLength As String) As Integer
        Dim encryptionTmp As New Encryption.clsEncryption
        Dim result As Integer = 0
        Dim boolErrorMsg As Boolean = False

        encryptionTmp.Decrypt(vstrPath + "DeckProperties.xml")
        encryptionTmp.Decrypt(vstrPath + "JoistProperties.xml")

        result = CalculateProRating(vParamArray, vstrPath, vstrSpanLength, boolErrorMsg)

        encryptionTmp.Encrypt(vstrPath + "DeckProperties.xml")
        encryptionTmp.Encrypt(vstrPath + "JoistProperties.xml")

        Return result
    End Function

    '2.0.2924.02
    Public Function EncryptXMLFiles(ByVal vstrPath As String, ByVal bEncryptFiles As Boolean) As Boolean
        Dim encryptionTmp As New Encryption.clsEncryption
        Dim XMLFiles() As String
        Dim XMLDefFiles() As String
        Dim filename As String
        Dim strMsg As String = "Do you wish to Encrypt XML Files"
        Dim strTitle As String = "Encrypt Files"

        ' Set Msgbox parameters
        If Not bEncryptFiles Then
            ' The prompt and title words are swapped so the dialog names the action being taken.
            strMsg = strMsg.Replace("Encrypt", "Decrypt")
            strTitle = strTitle.Replace("Encrypt", "Decrypt")
        End If

        ' Returns False when the user answers No or the folder's files can't be listed.
        If MsgBox(strMsg, MsgBoxStyle.YesNo, strTitle) = MsgBoxResult.No Then Return False

        Try
            XMLFiles = IO.Directory.GetFiles(vstrPath, "*.xml")
            XMLDefFiles = IO.Directory.GetFiles(vstrPath, "*.xsd")

            ' Peform Desired Crypto
            If bEncryptFiles Then
                For Each filename In XMLFiles
                    encryptionTmp.Encrypt(filename)
                Next
                For Each filename In XMLDefFiles
                    encryptionTmp.Encrypt(filename)
                Next
            Else
                For Each filename In XMLFiles
                    encryptionTmp.Decrypt(filename)
                Next
                For Each filename In XMLDefFiles
                    encryptionTmp.Decrypt(filename)
                Next
            End If

        Catch ex As Exception
            ' Any failure during the file loops also returns False, leaving files processed before
            ' the failure in their new state.
            Return False
        End Try
        Return True
    End Function

End Class
