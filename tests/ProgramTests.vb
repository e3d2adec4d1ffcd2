Imports System.Reflection
Imports PelneTix

Public Class ProgramTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own data copy; only the
    ''' tests that set mstrPath make the forms use it.
    ''' </summary>
    Private ReadOnly folder As String = ShippedDataCopy()

    ' Runs action while a timer hands the first shown T to use, then closes it.
    Private Shared Sub WhileShown(Of T As Form)(ByVal use As Action(Of T), ByVal action As Action)
        Dim done As Boolean = False
        WhileTicking(Sub()
                         For Each f As Form In Application.OpenForms
                             If Not done AndAlso TypeOf f Is T AndAlso f.Visible Then
                                 done = True
                                 use(CType(f, T))
                                 f.Close()
                                 Exit For
                             End If
                         Next
                     End Sub, action)
    End Sub

    ''' <summary>
    ''' The code is typed and Authorize is clicked while each box is answered; answer defaults to
    ''' OK, and callers pass Yes for the confirmation prompts.
    ''' </summary>
    Private Shared Function Register(ByVal auth As frmAuthenticate, ByVal code As String, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        auth.TextBox_AuthorizationCode.Text = code
        Return AnswerBoxes(answer, AddressOf auth.Button_Authorize.PerformClick)
    End Function

    <Fact>
    Public Sub LicenceCheckRefusesAndMainWindowStopsAtRegistration()
        ' mainFormX is cleared first, so the final Null assert reflects this run alone.
        mainFormX = Nothing
        Dim main As New frmMain
        Dim siteCode As String = Nothing
        Dim boxes As List(Of String) = AnswerBoxes(DialogResult.OK,
            Sub() WhileShown(Of frmAuthenticate)(Sub(f) siteCode = f.TextBox_SiteCode.Text,
                Sub()
                    main.Show()
                    ' DoEvents pumps messages until main is disposed. If main never closes, the
                    ' loop gives up after 20 seconds and the IsDisposed assert fails.
                    Dim until As Date = Date.Now.AddSeconds(20)
                    Do Until main.IsDisposed OrElse Date.Now > until
                        Application.DoEvents()
                    Loop
                End Sub))
        Assert.Equal(1, boxes.Count) ' the check's refusal
        ' The site code must be three groups of four upper-case hex digits joined by hyphens.
        Assert.Matches("^[0-9A-F]{4}-[0-9A-F]{4}-[0-9A-F]{4}$", siteCode)
        Assert.False(main.authForm.boolAuthenticated)
        Assert.True(main.IsDisposed) ' closed, and the estimator never opened
        Assert.Null(mainFormX)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesEmptyAndUnknownCodes()
        Dim auth As New frmAuthenticate
        auth.Show()
        Assert.Equal({"Please enter a Valid Registration Code"}, Register(auth, ""))
        ' A well-formed but unknown code gets its own message, distinct from the one for an empty
        ' code.
        Assert.Equal({"You have entered an Invalid Registration Code"}, Register(auth, "1234-5678-9ABC"))
        Assert.False(auth.boolAuthenticated)
        Assert.Equal("Please provide a Registration Code.", auth.Label_Status.Text)
        auth.Close()
    End Sub

    <Fact>
    Public Sub CodesScrambleAndUnscrambleEveryDataFile()
        ' The codes act on the files under mstrPath, so it is pointed at this test's copy.
        mstrPath = folder
        Dim plain As String = File.ReadAllText(folder & "SpanList.xsd")
        Dim auth As New frmAuthenticate
        auth.Show()
        Assert.Equal({"Do you wish to Encrypt XML Files", "Files have been Encrypted"}, Register(auth, "encryptallxmlfiles", DialogResult.Yes))
        For Each f As String In Directory.GetFiles(folder)
            If f.EndsWith(".xml") Or f.EndsWith(".xsd") Then Assert.True(File.ReadAllBytes(f)(0) >= 123, f)
        Next
        Assert.Equal({"Do you wish to Decrypt XML Files", "Files have been Decrypted"}, Register(auth, "DECRYPTALLXMLFILES", DialogResult.Yes))
        ' Decryption must give back the exact original text, byte for byte as read.
        Assert.Equal(plain, File.ReadAllText(folder & "SpanList.xsd"))
        auth.Close()
    End Sub

    <Fact>
    Public Sub RemovingTheRegistrationClosesTheProgram()
        Dim main As New frmMain
        ' Main is never shown. Its Registration item opens the dialog, the removal code is typed
        ' there, and the first box's confirmation is answered OK.
        Dim boxes As List(Of String) = AnswerBoxes(DialogResult.OK,
            Sub() WhileShown(Of frmAuthenticate)(Sub(f)
                                                     f.TextBox_AuthorizationCode.Text = "KILLBALLPARKAUTHORIZATION"
                                                     f.Button_Authorize.PerformClick()
                                                 End Sub, AddressOf main.mnuRegistration.PerformClick))
        Assert.Equal("Do you wish to Remove Registration Code ?", boxes(0))
        Assert.StartsWith("Confirmation No.", boxes(1))
        Assert.True(main.IsDisposed)
    End Sub

    ' Email File's text, as the button writes it from the template and UserInfo.xml, both read from
    ' the working folder. The button then opens the file, which a test leaves out.
    Private Function EmailText(ByVal userInfo As String) As String
        ' The template and UserInfo.xml are read relative to the working folder. Finally restores
        ' the folder even when an assert fails, so later tests still resolve paths as before.
        Dim current As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            File.WriteAllText("UserInfo.xml", "<UserInfo><ContactInfo>" & userInfo & "</ContactInfo></UserInfo>")
            Dim auth As New frmAuthenticate
            auth.Show()
            ' UpdateEMailFile is private and is called by reflection. Its boxed result must be
            ' True, and request.txt is read only after that.
            Dim fill As MethodInfo = GetType(frmAuthenticate).GetMethod("UpdateEMailFile", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.True(fill.Invoke(auth, {"blankFile1.txg", "request.txt"}))
            auth.Close()
            Return File.ReadAllText("request.txt")
        Finally
            Environment.CurrentDirectory = current
        End Try
    End Function

    <Fact>
    Public Sub EmailFileIsFilledFromUserInfo()
        Dim text As String = EmailText("<CompanyName>Acme Floors</CompanyName><Name>Jo Smith</Name><Phone>555-1234</Phone><Fax>555-9999</Fax>" &
            "<City>Calgary</City><State>AB</State><Email>jo@acme.test</Email><Address>1 Main St</Address><ZipCode>T2P 1J9</ZipCode>")
        For Each filled As String In {"Acme Floors", "Jo Smith", "1 Main St", "555-1234", "555-9999", "Calgary", "AB", "T2P 1J9", "jo@acme.test"}
            Assert.Contains(filled, text)
        Next
        Assert.Matches("Site Code: +[0-9A-F]{4}-", text)
        Assert.DoesNotContain("COMPANY", text)
        Assert.DoesNotContain("_XX", text)
    End Sub

    <Fact>
    Public Sub UserInfoStopsReadingAtAMissingElement()
        ' Email is left out while Address and ZipCode follow it, so the test shows whether reading
        ' stops at the first missing element.
        Dim text As String = EmailText("<CompanyName>Acme Floors</CompanyName><Name>Jo Smith</Name><Phone>1</Phone><Fax>2</Fax>" &
            "<City>Calgary</City><State>AB</State><Address>1 Main St</Address><ZipCode>T2P 1J9</ZipCode>")
        Assert.Contains("Calgary", text)
        Assert.DoesNotContain("1 Main St", text) ' no Email: Address and Zip stay empty
        Assert.DoesNotContain("T2P", text)
    End Sub

    <Fact>
    Public Sub InformationPageLoadsItsRtf()
        mstrPath = folder
        Dim main As New frmMain
        Dim page As String = Nothing
        ' Joining the title and the box text with "|" lets one StartsWith check both. Main is
        ' disposed rather than closed because it was never shown.
        WhileShown(Of frmViewInfo1)(Sub(f) page = f.Text & "|" & f.RichTextBox1.Text, AddressOf main.mnuInformation.PerformClick)
        Assert.StartsWith("Using the Estimator|Using the Estimator", page)
        Assert.Contains("19.2""", page)
        main.Dispose()
    End Sub

End Class
