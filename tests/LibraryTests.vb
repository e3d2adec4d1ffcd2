Imports BallParkEstimator

''' <summary>
''' xUnit makes a new instance for each test, so each test gets its own folder from ShippedDataCopy
''' and may change files there freely.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' File names are appended straight to this path, so it ends with a separator.
    ''' </summary>
    Private ReadOnly folder As String = ShippedDataCopy()

    ' The estimator's inputs as frmBallPark builds them: simple span 14'-6", 40/10 load, 23/32"
    ' deck (thickness 2) on the tongue and groove panel (sheathing 2), glued and nailed.
    Private Function Estimate() As DataTable
        Dim estimator As New clsBallParkEstimator
        Dim args1() As String = {"1", "L14-6", "1", "2", "2", "1", "0", "0", "0", "0", "0", Nothing}
        Dim ds As DataSet = estimator.GetEstimatorInfo(args1, folder)
        ' The second array gives the span, panel type and thickness in the combos' "text | ID"
        ' form. The returned table is read after this call, so the span table is applied to ds in
        ' place.
        estimator.CheckValidProductSpanLength(ds, {folder, "True", "True", "14'-6""      | L14-6", "OSB Tongue and Groove Panel     | 2", "23/32""      | 2"})
        Return ds.Tables(0)
    End Function

    <Fact>
    Public Sub FileAndStringScramblingRoundTrip()
        Dim enc As New Encryption.clsEncryption
        Dim file As String = folder & "SpanList.xml"
        Dim plain As String = IO.File.ReadAllText(file)
        ' Encrypt returns True only when it changes the file. A second call finds the file already
        ' scrambled and returns False.
        Assert.True(enc.Encrypt(file))
        Assert.False(enc.Encrypt(file)) ' already scrambled: left alone
        Assert.DoesNotContain("<Span>", IO.File.ReadAllText(file))
        Assert.True(enc.Decrypt(file))
        Assert.False(enc.Decrypt(file)) ' plain: left alone
        Assert.Equal(plain, IO.File.ReadAllText(file))
        Assert.False(enc.Encrypt(folder & "missing.xml"))
        Assert.Equal("14'-6""", enc.DecryptString(enc.EncryptString("14'-6""")))
        ' A non-ASCII character comes back unchanged through the string pair.
        Assert.Equal("Québec", enc.DecryptString(enc.EncryptString("Québec")))
    End Sub

    <Fact>
    Public Sub DataSetXmlIsProtectedAndReadBack()
        Dim ds As New DataSet
        ds.ReadXml(folder & "ProductMaster.xml")
        Dim file As String = folder & "protected.xml"
        ' A method is called here on a new instance. EncryptXML both writes the file and empties
        ' the DataSet passed to it.
        Call New clsEncryption().EncryptXML(file, ds)
        Assert.Equal(0, ds.Tables(1).Rows.Count) ' the DataSet is cleared once written
        Assert.DoesNotContain("TJI", IO.File.ReadAllText(file))
        Dim back As New DataSet
        Call New clsEncryption().DecryptXML(file, back)
        ' Rows(1) is the second product row, the same record as ID 2 in the spreadsheet test.
        Assert.Equal("11 7/8"" TJI 210", back.Tables(1).Rows(1)("ProductName"))
    End Sub

    <Fact>
    Public Sub ValidateAcceptsLettersAndOneDecimalPoint()
        Dim v As New clsValidate
        Assert.True(v.CheckAlphabets("a"c))
        Assert.True(v.CheckAlphabets(" "c))
        Assert.False(v.CheckAlphabets("5"c))
        ' "{" is the character right after "z", so the letter check is a range check that ends at
        ' "z".
        Assert.False(v.CheckAlphabets("{"c)) ' above "z"
        Dim box As New TextBox With {.Text = "12"}
        Assert.True(v.CheckNumericDecimal("."c, box))
        Assert.False(v.CheckNumericDecimal("x"c, box))
        box.Text = "12.5"
        ' A decimal point is refused once the box already holds one.
        Assert.False(v.CheckNumericDecimal("."c, box))
    End Sub

    <Fact>
    Public Sub TablesAreReadAddedEditedAndDeleted()
        Dim db As New clsDatabase
        Dim file As String = folder & "Sheathing.xml"
        Dim cols() As String = {"ID", "SubFloorID", "ThicknessID", "SubfloorPrice", ""}
        ' True means add. The add passes four values against the five column names, while the edit
        ' below passes five.
        Assert.True(db.ProcessData(New Object() {"7", "2", "3", "1.10"}, True, file, "", "Sheathing", cols))
        ' A second add with the same ID 7 is refused and shows a single "Duplicate Record" box,
        ' answered OK.
        Dim shown As List(Of String) = AnswerBoxes(DialogResult.OK, Sub() Assert.False(db.ProcessData(New Object() {"7", "1", "1", "0.10"}, True, file, "", "Sheathing", cols)))
        Assert.Equal({"Duplicate Record"}, shown)
        ' False means edit, and the filter ID='7' picks the record to change.
        Assert.True(db.ProcessData(New Object() {"7", "2", "3", "1.25", "0"}, False, file, "ID='7'", "Sheathing", cols))
        Assert.Equal("1.25", db.GetData("ID='7'", file, "Sheathing").Tables(0).Rows(0)("SubfloorPrice"))
        ' A plain XML file opens with "<" (byte 60), so a first byte of 123 or more shows that the
        ' file was not left as plain XML.
        Assert.True(IO.File.ReadAllBytes(file)(0) >= 123) ' left scrambled between calls
        Assert.True(db.Delete(file, "ID='7'"))
        ' After the delete, the filtered read returns no table at all rather than an empty one.
        Assert.Equal(0, db.GetData("ID='7'", file, "Sheathing").Tables.Count)
        ' The shipped index holds ProductID 4, as the restore check below shows. Each call
        ' increments it and returns the new value, giving 5 and then 6.
        Assert.Equal(5, db.UpdateIndexNumber(folder & "index.xml", "ProductID"))
        Assert.Equal(6, db.UpdateIndexNumber(folder & "index.xml", "ProductID"))
    End Sub

    <Fact>
    Public Sub ProcessReferenceAddsARowAndRefusesADuplicateID()
        Dim db As New clsDatabase
        Dim file As String = folder & "ReferenceList.xml"
        Dim refs As New DataSet
        ' The reference list is written from the embedded resource into this test's folder, so the
        ' test changes only its own copy.
        refs.ReadXml(XMLReaderUtil.GetReferenceXMLReaderFromResource)
        refs.WriteXml(file)
        Assert.True(db.ProcessReference(file, {"Spacing", "9", "32""", "32"}))
        Assert.Equal("32""", db.GetData("ID='9'", file, "RefItem").Tables(0).Rows(0)("Value"))
        ' Reusing ID 9 with a different value is refused, and a single "Duplicate Record" box is
        ' shown.
        Dim shown As List(Of String) = AnswerBoxes(DialogResult.OK, Sub() db.ProcessReference(file, {"Spacing", "9", "48""", "48"}))
        Assert.Equal({"Duplicate Record"}, shown)
        Assert.True(IO.File.ReadAllBytes(file)(0) >= 123) ' scrambled again after the refusal
    End Sub

    <Fact>
    Public Sub EstimatorRatesAndPricesEachSpacingThenAppliesTheSpanTable()
        Dim grid As DataTable = Estimate()
        Assert.Equal(4, grid.Rows.Count)
        Dim row210 As DataRow = grid.Select("Product='11 7/8"" TJI 210'")(0)
        Dim estimator As New clsBallParkEstimator
        ' 2.75 per lineal foot x 0.75 at 16" plus 0.85 subfloor with 10% waste.
        Assert.Equal(FormatNumber(estimator.CalculatePrice(1, 2.75, 0.75, 2, 2, 10, 0.85), 2), row210("16C"))
        Assert.Equal("3.00", row210("16C"))
        ' A closer spacing rates higher: 12" beats 16".
        Assert.True(CInt(row210("12R")) > CInt(row210("16R")))
        Assert.EndsWith(" **", CStr(row210("19.2R"))) ' passes L/360 only
        ' At 24" the product fails the span table, so both its rating and its cost are blanked.
        Assert.Equal("", row210("24R"))
        Assert.Equal("", row210("24C"))
        Dim row110 As DataRow = grid.Select("Product='9 1/2"" TJI 110'")(0)
        ' 14'-6" is 14.5 ft: not under 9 1/2" TJI 110's L/480 limit at 12" nor its vibration limit at 16", both 14.5.
        Assert.EndsWith(" **", CStr(row110("12R")))
        Assert.Equal("", row110("16R"))
        Dim row560 As DataRow = grid.Select("Product='16"" TJI 560'")(0)
        ' The deeper, stiffer product rates higher at the same spacing.
        Assert.True(CInt(row560("16R")) > CInt(row210("16R")))
        Assert.True(IO.File.ReadAllBytes(folder & "DeckProperties.xml")(0) >= 123) ' scrambled again afterwards
    End Sub

    <Fact>
    Public Sub ProRatingIsZeroForAProductWithoutJoistProperties()
        Dim args() As String = {"0", "1", "1", "2", "2", "No such joist", "16", "1", "0", "0", "0", "0", "", "11.875"}
        ' The rating library throws when the joist values sum to zero. The estimator answers 0
        ' here rather than passing the exception on.
        Assert.Equal(0, New clsBallParkEstimator().Test_CalculateProRating(args, folder, "L14-6"))
        args(5) = "11 7/8"" TJI 210"
        Assert.True(New clsBallParkEstimator().Test_CalculateProRating(args, folder, "L14-6") > 0)
    End Sub

    <Fact>
    Public Sub SpreadsheetPricesAreVerifiedReadAndLoaded()
        Dim db As New clsDatabase
        ' The spreadsheets are only read, so they come from the shared data folder. The loads
        ' write into this test's folder.
        Dim book As String = TestSupport.DataFolder & "prices.xlsx"
        Assert.True(db.VerifyProductData(book))
        Assert.True(db.VerifyFloorPanelData(book))
        Assert.False(db.VerifyProductData(TestSupport.DataFolder & "badprices.xlsx"))
        ' The pricing-type text is read from the workbook itself.
        Assert.Equal("Price per 1000 sq ft", db.GetFloorPanelPricingTypeDesc(book))
        Dim products As DataTable = db.GetProductExcelData(book)
        Assert.Equal(3, products.Rows.Count)
        Assert.Equal("11 7/8"" TJI 210", products.Rows(0)("PRODUCT"))
        Dim panels As DataTable = db.GetFloorPanelExcelData(book)
        Assert.Equal(1, panels.Rows.Count) ' the row without a sheet price is left out
        ' The sheet numbers its rows 1, 2, 3: each price goes to the record of the same name,
        ' which keeps its SKU number and inventory flag.
        Dim ds As New DataSet
        ds.ReadXml(folder & "ProductMaster.xml")
        Dim row210 As DataRow = ds.Tables(1).Select("ID='2'")(0)
        ' The SKU and inventory values are set before the load, so the assertions below can show
        ' that the load keeps them.
        row210("SKUNumber") = "TJ210-118"
        row210("Inventory") = "1"
        ds.WriteXml(folder & "ProductMaster.xml")
        ' Each load returns the number of records it priced: three products from the first sheet
        ' and one panel from the second.
        Assert.Equal(3, db.LoadProductExcelData(products, folder))
        Assert.Equal(1, db.LoadProductExcelData(panels, folder))
        ds = New DataSet
        ds.ReadXml(folder & "ProductMaster.xml")
        row210 = ds.Tables(1).Select("ID='2'")(0)
        Assert.Equal({"2.95", "TJ210-118", "1"}, {row210("LFPrice"), row210("SKUNumber"), row210("Inventory")})
        ' The other records get their sheet prices as well: product 1, and Sheathing records 5 and
        ' 1.
        Assert.Equal("2.10", ds.Tables(1).Select("ID='1'")(0)("LFPrice"))
        Assert.Equal("0.90", db.GetData("ID='5'", folder & "Sheathing.xml", "Sheathing").Tables(0).Rows(0)("SubfloorPrice"))
        Assert.Equal("0.95", db.GetData("ID='1'", folder & "Sheathing.xml", "Sheathing").Tables(0).Rows(0)("SubfloorPrice"))
    End Sub

    <Fact>
    Public Sub BackupKeepsTablesWithASchemaAndRestoresThem()
        ' A fresh folder starts without a backup.
        Assert.False(clsDatabase.DatabasesCopied(folder))
        clsDatabase.CreateDatabaseBackup(folder)
        Assert.True(clsDatabase.DatabasesCopied(folder))
        Assert.True(IO.File.Exists(folder & "MASTER/ProductMaster.xsd"))
        ' ContactInfo is not copied, in line with the test's name, which says only tables with a
        ' schema are backed up.
        Assert.False(IO.File.Exists(folder & "MASTER/ContactInfo.xml"))
        ' The index is overwritten so that the restore has something to undo.
        IO.File.WriteAllText(folder & "index.xml", "changed")
        clsDatabase.RestoreInitialDatabases(folder)
        Assert.Contains("<ProductID>4</ProductID>", IO.File.ReadAllText(folder & "index.xml"))
        ' Restoring also removes the backup, so the folder reports none afterwards.
        Assert.False(clsDatabase.DatabasesCopied(folder))
        clsDatabase.CreateDatabaseBackup(folder)
        clsDatabase.DeleteDatabaseBackup(folder)
        Assert.False(clsDatabase.DatabasesCopied(folder))
    End Sub

End Class
