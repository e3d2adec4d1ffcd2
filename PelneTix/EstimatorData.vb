''' <summary>
''' Class containing data to transmit between Estimator and Comparis
''' </summary>
Public Class EstimatorData

    ''' <summary>
    ''' String fields start as "" rather than Nothing, so GetDataAsDataSet can call IndexOf and Trim
    ''' on them without a null check. If a setter assigns Nothing, the export throws a
    ''' NullReferenceException on that field.
    ''' </summary>
    Private _clearspanlen As String = ""
    Private _spantype As String = ""
    Private _fptype As String = ""
    Private _fpthickness As String = ""
    Private _loadspf As String = ""
    ''' <summary>
    ''' Starts as Nothing, and GetDataAsDataSet writes no grid rows while it stays Nothing. An array
    ''' that contains a Nothing element fails when the export reads that element's properties.
    ''' </summary>
    Private _estgriditems() As EstimatorGridItem
    ''' <summary>
    ''' Both floor-system objects start as Nothing. Each is exported only once it is assigned and
    ''' its own HasData returns True.
    ''' </summary>
    Private _floorcomp As FloorSystemComparison
    Private _floorsub As FloorSystemSubstitution
    ''' <summary>
    ''' Created when the object is built, so every new EstimatorData runs the Customer constructor
    ''' and its contact lookup. The Client row is therefore written unless a caller sets this field
    ''' to Nothing.
    ''' </summary>
    Private _client As New Customer
    ''' <summary>
    ''' Comments and RatingInformation are copied into the DataSet exactly as stored. Unlike the
    ''' other string fields, they get no pipe truncation and no trimming.
    ''' </summary>
    Private _comments As String = ""
    Private _ratinginfo As String = ""

    ' PROPERTIES
    Public Property ClearSpanLength() As String
        Get
            Return _clearspanlen
        End Get
        Set(ByVal Value As String)
            _clearspanlen = Value
        End Set
    End Property

    Public Property SpanType() As String
        Get
            Return _spantype
        End Get
        Set(ByVal Value As String)
            _spantype = Value
        End Set
    End Property

    Public Property FPType() As String
        Get
            Return _fptype
        End Get
        Set(ByVal Value As String)
            _fptype = Value
        End Set
    End Property

    Public Property FPThickness() As String
        Get
            Return _fpthickness
        End Get
        Set(ByVal Value As String)
            _fpthickness = Value
        End Set
    End Property

    Public Property LoadSPF() As String
        Get
            Return _loadspf
        End Get
        Set(ByVal Value As String)
            _loadspf = Value
        End Set
    End Property

    Public Property RatingInformation() As String
        Get
            Return _ratinginfo
        End Get
        Set(ByVal Value As String)
            _ratinginfo = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the array reference it is given. Changes the caller later makes to the
    ''' array's elements show up in the next export.
    ''' </summary>
    Public Property EstimatorGridItems() As EstimatorGridItem()
        Get
            Return _estgriditems
        End Get
        Set(ByVal Value As EstimatorGridItem())
            _estgriditems = Value
        End Set
    End Property

    Public Property FloorSystem() As FloorSystemComparison
        Get
            Return _floorcomp
        End Get
        Set(ByVal Value As FloorSystemComparison)
            _floorcomp = Value
        End Set
    End Property

    Public Property FloorSystemSubstitutionData() As FloorSystemSubstitution
        Get
            Return _floorsub
        End Get
        Set(ByVal Value As FloorSystemSubstitution)
            _floorsub = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing here is the only way to leave the Client table empty on export.
    ''' </summary>
    Public Property Client() As Customer
        Get
            Return _client
        End Get
        Set(ByVal Value As Customer)
            _client = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _comments
        End Get
        Set(ByVal Value As String)
            _comments = Value
        End Set
    End Property

    ''// PARSE INPUT
    Public Function GetDataAsDataSet() As DataSet

        Dim drow As DataRow
        ' The DataSet's tables all come from the schema read below. Every table name used later
        ' must exist in that schema, or Tables(name) returns Nothing and the following NewRow call
        ' fails.
        Dim objds As New DataSet("NewDataSet")

        ' The schema is loaded from EstimatorData.xsd in the executable's startup folder. If that
        ' file is missing, ReadXmlSchema throws before any data is copied.
        objds.ReadXmlSchema(Application.StartupPath & "\EstimatorData.xsd")

        drow = objds.Tables("EstimatorData").NewRow()

        ' Only the text before the first pipe is kept, then trimmed. For example, "24 | x" has
        ' IndexOf 3, Substring(0, 3) gives "24 ", and "24" is stored. A value with no pipe, such
        ' as " 24 ", is only trimmed, and "" stays "".
        If ClearSpanLength.IndexOf("|") > -1 Then
            drow("ClearSpanLength") = ClearSpanLength.Substring(0, ClearSpanLength.IndexOf("|")).Trim()
        Else
            drow("ClearSpanLength") = ClearSpanLength.Trim
        End If

        ' This uses the same first-pipe rule. A value that starts with a pipe, such as "|abc",
        ' gives Substring(0, 0) and stores an empty string.
        If SpanType.IndexOf("|") > -1 Then
            drow("SpanType") = SpanType.Substring(0, SpanType.IndexOf("|")).Trim()
        Else
            drow("SpanType") = SpanType.Trim
        End If

        If FPType.IndexOf("|") > -1 Then
            drow("FPType") = FPType.Substring(0, FPType.IndexOf("|")).Trim()
        Else
            drow("FPType") = FPType.Trim
        End If

        If FPThickness.IndexOf("|") > -1 Then
            drow("FPThickness") = FPThickness.Substring(0, FPThickness.IndexOf("|")).Trim()
        Else
            drow("FPThickness") = FPThickness.Trim
        End If

        If LoadSPF.IndexOf("|") > -1 Then
            drow("LoadSPF") = LoadSPF.Substring(0, LoadSPF.IndexOf("|")).Trim()
        Else
            drow("LoadSPF") = LoadSPF.Trim
        End If

        drow("Comments") = _comments
        drow("RatingInformation") = _ratinginfo

        ' Each call adds exactly one EstimatorData row to a freshly built DataSet, so rows never
        ' pile up across repeated calls.
        objds.Tables("EstimatorData").Rows.Add(drow)

        '' get client, if it exits
        If Not _client Is Nothing Then
            ' The Client row is written whenever the customer object exists. That includes the
            ' case where its fields are still the empty strings left after Customer.New found no
            ' contact data.
            drow = objds.Tables("Client").NewRow()
            drow("Name") = _client.Name
            drow("CompanyName") = _client.CompanyName
            drow("Address") = _client.Address
            drow("FaxNumber") = _client.FaxNumber
            drow("PhoneNumber") = _client.PhoneNumber
            drow("ZipCode") = _client.ZipCode
            drow("State") = _client.State
            drow("City") = _client.City
            drow("Email") = _client.Email
            objds.Tables("Client").Rows.Add(drow)
        End If

        '' estimator data
        If Not EstimatorGridItems Is Nothing Then
            ' Writes one row per array element, in array order, and an empty array writes none.
            ' Each property goes to the column of the same name as an unconverted string, so the
            ' schema's column types decide whether a value is accepted.
            For Each egd As EstimatorGridItem In EstimatorGridItems
                drow = objds.Tables("EstimatorGridItem").NewRow()
                drow("Product") = egd.Product
                drow("R12") = egd.R12
                drow("C12") = egd.C12
                drow("R16") = egd.R16
                drow("C16") = egd.C16
                drow("R19") = egd.R19
                drow("C19") = egd.C19
                drow("R24") = egd.R24
                drow("C24") = egd.C24
                objds.Tables("EstimatorGridItem").Rows.Add(drow)
            Next
        End If
        '' get Floor System for Comparis
        If Not _floorcomp Is Nothing AndAlso _floorcomp.HasData Then

            ' This point is reached only when HasData is True, which needs a non-empty
            ' ProductDepth and ProductSpacing. That also guarantees neither is Nothing before
            ' IndexOf is called on it below.
            drow = objds.Tables("FloorSystem").NewRow()

            ' Depth and spacing get the same first-pipe truncation as the top-level fields.
            ' TJProRating and SquareFeetPrice are copied unchanged.
            If _floorcomp.ProductDepth.IndexOf("|") > -1 Then
                drow("ProductDepth") = _floorcomp.ProductDepth.Substring(0, _floorcomp.ProductDepth.IndexOf("|")).Trim()
            Else
                drow("ProductDepth") = _floorcomp.ProductDepth.Trim
            End If

            If _floorcomp.ProductSpacing.IndexOf("|") > -1 Then
                drow("ProductSpacing") = _floorcomp.ProductSpacing.Substring(0, _floorcomp.ProductSpacing.IndexOf("|")).Trim()
            Else
                drow("ProductSpacing") = _floorcomp.ProductSpacing.Trim
            End If
            drow("TJProRating") = _floorcomp.TJProRating
            drow("SquareFeetPrice") = _floorcomp.SquareFeetPrice

            objds.Tables("FloorSystem").Rows.Add(drow)

            '' get Comparis Comparison Performance
            If Not _floorcomp.ComparisonPerformances Is Nothing AndAlso _floorcomp.ComparisonPerformances.Length > 0 Then
                ' Performance rows sit inside the floor-system check. If the floor system lacks a
                ' depth or a spacing, its performances are dropped even when they hold data.
                For Each comp As FloorSystemComparison.ComparisonPerformance In _floorcomp.ComparisonPerformances
                    ' An entry counts as filled once any rating or cost property has been
                    ' assigned, even with "". An entry where only Spacing was set is skipped.
                    If comp.HasData Then
                        drow = objds.Tables("ComparisonPerformance").NewRow()
                        drow("Spacing") = comp.Spacing
                        drow("Rating34") = comp.Rating34
                        drow("Cost34") = comp.Cost34
                        drow("Rating78") = comp.Rating78
                        drow("Cost78") = comp.Cost78
                        objds.Tables("ComparisonPerformance").Rows.Add(drow)
                    End If
                Next
            End If
        End If

        ' Substitution data is exported separately from the comparison block above, so either,
        ' both or neither may appear in the result.
        If Not _floorsub Is Nothing AndAlso _floorsub.HasData Then
            '' floor system substitution information
            drow = objds.Tables("FloorSystemSubstitutionData").NewRow()
            ' This uses the same pipe handling as the comparison floor system. HasData again
            ' guarantees that both strings are non-empty at this point.
            If _floorsub.ProductDepth.IndexOf("|") > -1 Then
                drow("ProductDepth") = _floorsub.ProductDepth.Substring(0, _floorsub.ProductDepth.IndexOf("|")).Trim()
            Else
                drow("ProductDepth") = _floorsub.ProductDepth.Trim
            End If

            If _floorsub.ProductSpacing.IndexOf("|") > -1 Then
                drow("ProductSpacing") = _floorsub.ProductSpacing.Substring(0, _floorsub.ProductSpacing.IndexOf("|")).Trim()
            Else
                drow("ProductSpacing") = _floorsub.ProductSpacing.Trim
            End If

            drow("TJProRating") = _floorsub.TJProRating
            drow("SquareFeetPrice") = _floorsub.SquareFeetPrice

            objds.Tables("FloorSystemSubstitutionData").Rows.Add(drow)

            '' get floor substitution performance
            If Not _floorsub.FloorSubstitutionPerformance34 Is Nothing AndAlso _floorsub.FloorSubstitutionPerformance34.Length > 0 Then
                ' Unlike comparison performances, every substitution entry is written with no
                ' per-entry filter. An entry whose fields are all empty still produces a row of
                ' empty strings.
                For Each perf As FloorSystemSubstitution.SubstitutionPerformance34 In _floorsub.FloorSubstitutionPerformance34
                    drow = objds.Tables("SubstitutionPerformance34").NewRow()
                    drow("Series") = perf.Series
                    drow("Spacing") = perf.Spacing
                    drow("TJProRating") = perf.TJProRating
                    drow("CostPerSquareFeet") = perf.CostPerSquareFeet
                    objds.Tables("SubstitutionPerformance34").Rows.Add(drow)
                Next
            End If

            ' The 78 list is handled just like the 34 list but is written to its own table. Either
            ' list may be exported without the other.
            If Not _floorsub.FloorSubstitutionPerformance78 Is Nothing AndAlso _floorsub.FloorSubstitutionPerformance78.Length > 0 Then
                For Each perf As FloorSystemSubstitution.SubstitutionPerformance78 In _floorsub.FloorSubstitutionPerformance78
                    drow = objds.Tables("SubstitutionPerformance78").NewRow()
                    drow("Series") = perf.Series
                    drow("Spacing") = perf.Spacing
                    drow("TJProRating") = perf.TJProRating
                    drow("CostPerSquareFeet") = perf.CostPerSquareFeet
                    objds.Tables("SubstitutionPerformance78").Rows.Add(drow)
                Next
            End If
        End If

        ' The returned DataSet holds at most one row in each of EstimatorData, Client, FloorSystem
        ' and FloorSystemSubstitutionData. The detail tables can hold any number of rows.
        Return objds

    End Function

End Class

''' <summary>
''' Grid for viewing many Floor Systems at once
''' </summary>
Public Class EstimatorGridItem
    Private _griddata As DataSet
    Private _product As String = ""
    Private _r12 As String = ""
    Private _c12 As String = ""
    Private _r16 As String = ""
    Private _c16 As String = ""
    Private _c19 As String = ""
    Private _r19 As String = ""
    Private _r24 As String = ""
    Private _c24 As String = ""

    ''' <summary>
    ''' Each R/C property is a plain string holder. GetDataAsDataSet copies it to the column of the
    ''' same name, and nothing here validates or converts the value.
    ''' </summary>
    Public Property R12() As String
        Get
            Return _r12
        End Get
        Set(ByVal Value As String)
            _r12 = Value
        End Set
    End Property
    Public Property C12() As String
        Get
            Return _c12
        End Get
        Set(ByVal Value As String)
            _c12 = Value
        End Set
    End Property

    Public Property R16() As String
        Get
            Return _r16
        End Get
        Set(ByVal Value As String)
            _r16 = Value
        End Set
    End Property
    Public Property C16() As String
        Get
            Return _c16
        End Get
        Set(ByVal Value As String)
            _c16 = Value
        End Set
    End Property


    Public Property R19() As String
        Get
            Return _r19
        End Get
        Set(ByVal Value As String)
            _r19 = Value
        End Set
    End Property
    Public Property C19() As String
        Get
            Return _c19
        End Get
        Set(ByVal Value As String)
            _c19 = Value
        End Set
    End Property


    Public Property R24() As String
        Get
            Return _r24
        End Get
        Set(ByVal Value As String)
            _r24 = Value
        End Set
    End Property
    Public Property C24() As String
        Get
            Return _c24
        End Get
        Set(ByVal Value As String)
            _c24 = Value
        End Set
    End Property

    ''' <summary>
    ''' Written to the Product column of the same export row as the eight R/C values.
    ''' </summary>
    Public Property Product() As String
        Get
            Return _product
        End Get
        Set(ByVal Value As String)
            _product = Value
        End Set
    End Property

End Class

''// informatio necessary for Comparis Performance
Public Class FloorSystemComparison

    ''' <summary>
    ''' With these empty defaults, HasData is False on a new instance, so an unfilled comparison is
    ''' not exported.
    ''' </summary>
    Private _depth As String = ""
    Private _spacing As String = ""
    Private _prorating As String = ""
    Private _sqftprice As String = ""
    ''' <summary>
    ''' Starts as Nothing. The export checks for both Nothing and zero length before looping over
    ''' it.
    ''' </summary>
    Private _compperform() As ComparisonPerformance

    Public Class ComparisonPerformance
        Private _spacing As String = ""
        Private _rating34 As String = ""
        Private _cost34 As String = ""
        Private _rating78 As String = ""
        Private _cost78 As String = ""
        ''' <summary>
        ''' Becomes True on the first assignment to any rating or cost property and is never reset.
        ''' Clearing a value back to "" still leaves the entry marked as filled.
        ''' </summary>
        Private _hasdata As Boolean = False

        ''' <summary>
        ''' Assigning Spacing alone does not mark the entry as filled, so an entry with only a
        ''' spacing is left out of the export.
        ''' </summary>
        Public Property Spacing() As String
            Get
                Return _spacing
            End Get
            Set(ByVal Value As String)
                _spacing = Value
            End Set
        End Property

        Public Property Rating34() As String
            Get
                Return _rating34
            End Get
            Set(ByVal Value As String)
                _rating34 = Value
                _hasdata = True
            End Set
        End Property

        Public Property Cost34() As String
            Get
                Return _cost34
            End Get
            Set(ByVal Value As String)
                _cost34 = Value
                _hasdata = True
            End Set
        End Property

        Public Property Rating78() As String
            Get
                Return _rating78
            End Get
            Set(ByVal Value As String)
                _rating78 = Value
                _hasdata = True
            End Set
        End Property

        Public Property Cost78() As String
            Get
                Return _cost78
            End Get
            Set(ByVal Value As String)
                _cost78 = Value
                _hasdata = True
            End Set
        End Property

        Public ReadOnly Property HasData() As Boolean
            Get
                Return _hasdata
            End Get
        End Property

    End Class

    Public Property ProductDepth() As String
        Get
            Return _depth
        End Get
        Set(ByVal Value As String)
            _depth = Value
        End Set
    End Property

    Public Property ProductSpacing() As String
        Get
            Return _spacing
        End Get
        Set(ByVal Value As String)
            _spacing = Value
        End Set
    End Property

    Public Property TJProRating() As String
        Get
            Return _prorating
        End Get
        Set(ByVal Value As String)
            _prorating = Value
        End Set
    End Property

    Public Property SquareFeetPrice() As String
        Get
            Return _sqftprice
        End Get
        Set(ByVal Value As String)
            _sqftprice = Value
        End Set
    End Property

    Public Property ComparisonPerformances() As ComparisonPerformance()
        Get
            Return _compperform
        End Get
        Set(ByVal Value As ComparisonPerformance())
            _compperform = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses And rather than AndAlso, so both comparisons always run, and string comparison cannot
    ''' throw. In VB, a Nothing string equals String.Empty, so a depth or spacing set to Nothing
    ''' also gives False. Depth "12" with spacing "" gives False.
    ''' </summary>
    Public ReadOnly Property HasData() As Boolean
        Get
            Return Not (_spacing = String.Empty) And Not (_depth = String.Empty)
        End Get
    End Property

End Class

''// informatio necessary for Substitution Performance
Public Class FloorSystemSubstitution

    ''' <summary>
    ''' Uses the same empty-string defaults as FloorSystemComparison, so HasData is False on a new
    ''' instance and it is not exported.
    ''' </summary>
    Private _depth As String = ""
    Private _spacing As String = ""
    Private _prorating As String = ""
    Private _sqftprice As String = ""
    ''' <summary>
    ''' Both performance arrays start as Nothing. The export writes each one only when it is
    ''' non-empty, whatever the other holds.
    ''' </summary>
    Private _floorsubperf34() As SubstitutionPerformance34
    Private _floorsubperf78() As SubstitutionPerformance78


    ''' <summary>
    ''' Has no HasData flag, unlike ComparisonPerformance, so the export cannot tell a blank entry
    ''' from a filled one.
    ''' </summary>
    Public Class SubstitutionPerformance34
        Private _series As String = ""
        Private _spacing As String = ""
        Private _tjp As String = ""
        Private _cost As String = ""

        Public Property Series() As String
            Get
                Return _series
            End Get
            Set(ByVal Value As String)
                _series = Value
            End Set
        End Property

        Public Property Spacing() As String
            Get
                Return _spacing
            End Get
            Set(ByVal Value As String)
                _spacing = Value
            End Set
        End Property

        Public Property TJProRating() As String
            Get
                Return _tjp
            End Get
            Set(ByVal Value As String)
                _tjp = Value
            End Set
        End Property

        Public Property CostPerSquareFeet() As String
            Get
                Return _cost
            End Get
            Set(ByVal Value As String)
                _cost = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same shape as SubstitutionPerformance34. The separate type keeps each array typed on
    ''' its own and routed to its own table.
    ''' </summary>
    Public Class SubstitutionPerformance78
        Private _series As String = ""
        Private _spacing As String = ""
        Private _tjp As String = ""
        Private _cost As String = ""

        Public Property Series() As String
            Get
                Return _series
            End Get
            Set(ByVal Value As String)
                _series = Value
            End Set
        End Property

        Public Property Spacing() As String
            Get
                Return _spacing
            End Get
            Set(ByVal Value As String)
                _spacing = Value
            End Set
        End Property

        Public Property TJProRating() As String
            Get
                Return _tjp
            End Get
            Set(ByVal Value As String)
                _tjp = Value
            End Set
        End Property

        Public Property CostPerSquareFeet() As String
            Get
                Return _cost
            End Get
            Set(ByVal Value As String)
                _cost = Value
            End Set
        End Property
    End Class

    Public Property ProductDepth() As String
        Get
            Return _depth
        End Get
        Set(ByVal Value As String)
            _depth = Value
        End Set
    End Property

    Public Property ProductSpacing() As String
        Get
            Return _spacing
        End Get
        Set(ByVal Value As String)
            _spacing = Value
        End Set
    End Property

    Public Property TJProRating() As String
        Get
            Return _prorating
        End Get
        Set(ByVal Value As String)
            _prorating = Value
        End Set
    End Property

    Public Property SquareFeetPrice() As String
        Get
            Return _sqftprice
        End Get
        Set(ByVal Value As String)
            _sqftprice = Value
        End Set
    End Property

    Public ReadOnly Property HasData() As Boolean
        Get
            ' Both depth and spacing must be non-empty. Depth "9" with spacing "16" gives True,
            ' while either one empty or Nothing gives False.
            Return Not (_spacing = String.Empty) And Not (_depth = String.Empty)
        End Get
    End Property

    Public Property FloorSubstitutionPerformance34() As SubstitutionPerformance34()
        Get
            Return _floorsubperf34
        End Get
        Set(ByVal Value As SubstitutionPerformance34())
            _floorsubperf34 = Value
        End Set
    End Property

    Public Property FloorSubstitutionPerformance78() As SubstitutionPerformance78()
        Get
            Return _floorsubperf78
        End Get
        Set(ByVal Value As SubstitutionPerformance78())
            _floorsubperf78 = Value
        End Set
    End Property

End Class

''// Client information
Public Class Customer

    ''' <summary>
    ''' These defaults mean a Customer whose lookup returns Nothing still exposes empty strings
    ''' rather than Nothing.
    ''' </summary>
    Private _name As String = ""
    Private _companyname As String = ""
    Private _state As String = ""
    Private _zip As String = ""
    Private _phone As String = ""
    Private _fax As String = ""
    Private _address As String = ""
    Private _city As String = ""
    Private _email As String = ""

    ''' <summary>
    ''' Every new Customer, including the default client EstimatorData creates, calls
    ''' clsDatabase.GetData for the ContactInfo table. That call uses the ContactInfo.xml path built
    ''' from mstrPath.
    ''' </summary>
    Public Sub New()
        Dim dsInputData As New DataSet
        Dim objxml As New BallParkEstimator.clsDatabase
        ' Concatenating the integer 1 between quotes produces the filter "ContactID = '1'".
        dsInputData = objxml.GetData("ContactID = '" & 1 & "'", mstrPath & "ContactInfo.xml", "ContactInfo")
        ' Only a Nothing result is guarded here. A DataSet with no table or no row makes Tables(0)
        ' or Rows(0) below throw, and a DBNull column value cannot be converted to String.
        If Not dsInputData Is Nothing Then

            ' Only the first returned row is read. The source column names Fax and Phone differ
            ' from the FaxNumber and PhoneNumber properties that carry them into the export.
            Me._address = dsInputData.Tables(0).Rows(0)("Address")
            Me._companyname = dsInputData.Tables(0).Rows(0)("CompanyName")
            Me._fax = dsInputData.Tables(0).Rows(0)("Fax")
            Me._name = dsInputData.Tables(0).Rows(0)("Name")
            Me._phone = dsInputData.Tables(0).Rows(0)("Phone")
            Me._state = dsInputData.Tables(0).Rows(0)("State")
            Me._city = dsInputData.Tables(0).Rows(0)("City")
            Me._zip = dsInputData.Tables(0).Rows(0)("ZipCode")
            Me._email = dsInputData.Tables(0).Rows(0)("Email")
            ' Disposed only in this branch, after every value has been copied into the string
            ' fields.
            dsInputData.Dispose()
        End If
        dsInputData = Nothing
        objxml = Nothing
    End Sub

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            Return _companyname
        End Get
        Set(ByVal Value As String)
            _companyname = Value
        End Set
    End Property

    Public Property Address() As String
        Get
            Return _address
        End Get
        Set(ByVal Value As String)
            _address = Value
        End Set
    End Property

    Public Property State() As String
        Get
            Return _state
        End Get
        Set(ByVal Value As String)
            _state = Value
        End Set
    End Property

    Public Property ZipCode() As String
        Get
            Return _zip
        End Get
        Set(ByVal Value As String)
            _zip = Value
        End Set
    End Property

    Public Property PhoneNumber() As String
        Get
            Return _phone
        End Get
        Set(ByVal Value As String)
            _phone = Value
        End Set
    End Property

    Public Property FaxNumber() As String
        Get
            Return _fax
        End Get
        Set(ByVal Value As String)
            _fax = Value
        End Set
    End Property

    Public Property City() As String
        Get
            Return _city
        End Get
        Set(ByVal Value As String)
            _city = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(ByVal Value As String)
            _email = Value
        End Set
    End Property

End Class
