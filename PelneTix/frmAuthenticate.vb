Option Strict Off
Option Explicit On

Partial Public Class frmAuthenticate

	''' <summary>
	''' Field initializers run after MyBase.New() and before the rest of this body, so footer
	''' already holds a FooterControl when it is added here, after the designer controls exist.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Controls.Add(footer)

	End Sub

    ''' <summary>
    ''' Set by SaveNewSiteKey after each registration attempt; SetAuthentationTextBoxes and
    ''' SetInitialize1 read it to choose the status text.
    ''' </summary>
    Public boolAuthenticated As Boolean = False
    ''' <summary>
    ''' Becomes True only after Crypkey_Authentication_Kill has removed the license, so callers can
    ''' tell that registration was withdrawn.
    ''' </summary>
    Public boolKillSoftware As Boolean = False
    ''' <summary>
    ''' Passed as the first argument to every InitCrypKey call, so it must be set before the form
    ''' loads or any authorization call is made.
    ''' </summary>
    Public strRunFile As String = ""
    ''' <summary>
    ''' Counts registration attempts that reach SaveNewSiteKey; Button_Authorize_Click closes the
    ''' form once it passes 10.
    ''' </summary>
    Private intCount As Integer = 0
    Private MasterKey As String
    Private UserKey As String
    ''' <summary>
    ''' Set after a successful registration so that later Authorize clicks only report that the
    ''' program is registered.
    ''' </summary>
    Private boolSavedData As Boolean = False
    ''' <summary>
    ''' Used only together with an attached debugger; when both hold, each CrypKey wrapper returns
    ''' at once without calling the library.
    ''' </summary>
    Public boolDebugMode As Boolean = False
    ''' <summary>
    ''' Shared by Cryptkey_GetAuthorization and Cryptkey_GetSiteCode; the save and kill routines
    ''' create their own local instance instead.
    ''' </summary>
    Private objCrypkey As New CrypKey.CrypKeyNET2
    Private footer As New FooterControl
    ''' <summary>
    ''' Raised with the outcome of each attempt that reaches SaveNewSiteKey, not for the command
    ''' words or empty input.
    ''' </summary>
    Public Event RegistrationProcessed(ByVal registered As Boolean)

    ''' <summary>
    ''' Loads the keys, puts the controls into the unregistered state, then fills the site code box,
    ''' with a wait cursor during the library call.
    ''' </summary>
    Private Sub frmAuthenticate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Call GetMasterUserKeys(MasterKey, UserKey)

        Call SetAuthentationTextBoxes(False)

        TextBox_SiteCode.Text = Cryptkey_GetSiteCode()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the master key by concatenating its parts and sets both keys through the ByRef
    ''' arguments, so callers pass the form's own fields to refresh them.
    ''' </summary>
    Private Sub GetMasterUserKeys(ByRef MasterKey1 As String, ByRef UserKey1 As String)

        MasterKey1 = "MASTER_KEY_PART_1"
        MasterKey1 = MasterKey1 & "MASTER_KEY_PART_2"
        MasterKey1 = MasterKey1 & "MASTER_KEY_PART_3"
        MasterKey1 = MasterKey1 & "MASTER_KEY_PART_4"

        UserKey1 = "USER_KEY"

    End Sub

    ''' <summary>
    ''' Resets the attempt counter and flags for a new session; the status label is only changed
    ''' when already authenticated.
    ''' </summary>
    Sub SetInitialize1()
        intCount = 0
        boolSavedData = False
        boolKillSoftware = False

        If boolAuthenticated = True Then
            Label_Status.Text = "Status: Software is Registered"
        End If

    End Sub

    Private Sub Button_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Exit.Click
        TextBox_AuthorizationCode.Text = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the entered code, handles the special command words and empty input first, and only
    ''' then tries to save the code as a site key.
    ''' </summary>
    Private Sub Button_Authorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Authorize.Click
        Dim strAuthorizationCode As String = TextBox_AuthorizationCode.Text

        If boolSavedData = True Then
            MsgBox("This program is Registered")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Comparisons use ToUpper, so the command words match in any letter case.
        If (strAuthorizationCode.ToUpper = "KILLBALLPARKAUTHORIZATION") = True Then
            If MsgBox("Do you wish to Remove Registration Code ?", MsgBoxStyle.OkCancel, "Close Program and Remove Code ?") = MsgBoxResult.Cancel Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Call Crypkey_Authentication_Kill()
            Call SetAuthentationTextBoxes(True)
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf (strAuthorizationCode.ToUpper = "ENCRYPTALLXMLFILES") = True Then
            Me.Cursor = Cursors.Default
            Dim obj As New BallParkEstimator.clsBallParkEstimator
            ' The second argument picks the direction: True encrypts the files under mstrPath,
            ' False decrypts them.
            obj.EncryptXMLFiles(mstrPath, True)
            MessageBox.Show("Files have been Encrypted")
            Exit Sub

        ElseIf (strAuthorizationCode.ToUpper = "DECRYPTALLXMLFILES") = True Then
            Me.Cursor = Cursors.Default
            Dim obj As New BallParkEstimator.clsBallParkEstimator
            obj.EncryptXMLFiles(mstrPath, False)
            MessageBox.Show("Files have been Decrypted")
            Exit Sub

        ElseIf strAuthorizationCode.Length = 0 Then
            ' Empty input exits before the attempt counter, so it never counts toward closing the
            ' form.
            Me.Cursor = Cursors.Default
            MsgBox("Please enter a Valid Registration Code")
            Exit Sub
        End If
        '-------------------------
        boolAuthenticated = SaveNewSiteKey(strAuthorizationCode)
        ' SaveNewSiteKey also sets boolAuthenticated, so the assignment on the line above stores
        ' the same value twice.
        Me.Cursor = Cursors.Default

        If boolAuthenticated = True Then
            RaiseEvent RegistrationProcessed(True)
            Call SetAuthentationTextBoxes(True)
            MsgBox("Software has been Registered successfully", MsgBoxStyle.Information, "Registration Sucessfully !")
            boolSavedData = True
        Else
            RaiseEvent RegistrationProcessed(False)
            Call SetAuthentationTextBoxes(False)
        End If

        ' With the counter starting at 0, the eleventh failed or successful attempt makes it 11,
        ' which is over 10, and the form closes.
        intCount = intCount + 1
        If intCount > 10 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The first block sets input and button state from bValue; the second then sets label text and
    ''' colour from boolAuthenticated, overriding the colour chosen above.
    ''' </summary>
    Private Sub SetAuthentationTextBoxes(ByVal bValue As Boolean)
        If bValue = True Then
            Me.Label_Status.ForeColor = System.Drawing.Color.Black
            Me.TextBox_AuthorizationCode.Enabled = False
            Me.Button_Exit.Text = "OK"
        Else
            Me.Label_Status.ForeColor = System.Drawing.Color.Red
            Me.TextBox_AuthorizationCode.Enabled = True
            Me.Button_Exit.Text = "Cancel"
        End If

        If boolAuthenticated = True Then
            Me.Label_Status.Text = "Status: Software is Registered"
            Me.Label_Status.ForeColor = System.Drawing.Color.Black
        Else
            Me.Label_Status.Text = "Please provide a Registration Code."
            Me.Label_Status.ForeColor = System.Drawing.Color.Red
        End If
    End Sub

    ''' <summary>
    ''' An empty key skips the library and yields False, which is also written into
    ''' boolAuthenticated.
    ''' </summary>
    Function SaveNewSiteKey(ByVal strNewSiteKey As String) As Boolean
        Dim bValue As Boolean = False

        If Len(strNewSiteKey) > 0 Then
            bValue = Cryptkey_SaveSiteCode(strNewSiteKey)
        End If

        boolAuthenticated = bValue
        SaveNewSiteKey = bValue
    End Function

    ''' <summary>
    ''' Wraps the overload below and shows its error message in a dialog when authorization fails.
    ''' </summary>
    Function Cryptkey_GetAuthorization() As Boolean
        Dim errorMsg As String = ""
        If Not Cryptkey_GetAuthorization(errorMsg) Then
            MsgBox(errorMsg, MsgBoxStyle.Critical, ">>>>>>>>>>>>>  Registration Failed")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Initializes CrypKey, then checks authorization for key number 1 and turns known failure
    ''' codes into messages for the caller.
    ''' </summary>
    Function Cryptkey_GetAuthorization(ByRef errorMsg As String) As Boolean
        Dim intKeyNumber As Integer
        Dim lngAuth As Long
        Dim lngReturn As Long

        errorMsg = ""

        ' Refreshes MasterKey and UserKey so InitCrypKey gets them even if the form's Load event
        ' has not run.
        Call GetMasterUserKeys(MasterKey, UserKey)

        If (boolDebugMode = True) And (System.Diagnostics.Debugger.IsAttached = True) Then
            Cryptkey_GetAuthorization = True
            Exit Function
        End If

        ' Any non-zero result from InitCrypKey is treated as failure and shown with its code;
        ' errorMsg stays empty in that case.
        lngReturn = objCrypkey.InitCrypKey(strRunFile, MasterKey, UserKey, 0, 300)
        If lngReturn <> 0 Then
            MsgBox("InitCrypKey Failed - Error: " & lngReturn.ToString)
            Cryptkey_GetAuthorization = False
            Exit Function
        End If

        intKeyNumber = 1
        lngAuth = objCrypkey.GetAuthorization2(intKeyNumber)

        ' Handle the result.
        Select Case lngAuth
            ' For example -11 gives the execution-limit message, while a code such as -5 falls
            ' through the Select and gets the generic message below.
            Case -10
                errorMsg = "Your licensed time has expired."
                Return False
            Case -11
                errorMsg = "Your licensed number of application executions has been reached."
                Return False
            Case -22
                errorMsg = "Files have been Moved or Copied"
                Return False
        End Select

        If lngAuth <> 0 Then
            errorMsg = "Get Registration Failed "
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Initializes CrypKey and returns the site code it reports, which the user sends to get a
    ''' registration code.
    ''' </summary>
    Private Function Cryptkey_GetSiteCode() As String
        Dim strSiteCode As String
        Dim lngReturn As Long

        Call GetMasterUserKeys(MasterKey, UserKey)

        If (boolDebugMode = True) And (System.Diagnostics.Debugger.IsAttached = True) Then
            Cryptkey_GetSiteCode = True
            Exit Function
        End If

        lngReturn = objCrypkey.InitCrypKey(strRunFile, MasterKey, UserKey, 0, 300)
        strSiteCode = objCrypkey.GetSiteCode2()
        Cryptkey_GetSiteCode = strSiteCode
    End Function

    ''' <summary>
    ''' Saves the entered code through a local CrypKey instance; success depends only on SaveSiteKey
    ''' returning 0.
    ''' </summary>
    Private Function Cryptkey_SaveSiteCode(ByVal strNewSiteKey As String) As Boolean
        Dim intNewKeyIndex As Integer
        Dim lngReturn As Long
        Dim objCrypkey As New CrypKey.CrypKeyNET2

        Call GetMasterUserKeys(MasterKey, UserKey)

        If (boolDebugMode = True) And (System.Diagnostics.Debugger.IsAttached = True) Then
            Cryptkey_SaveSiteCode = True
            Exit Function
        End If

        ' InitCrypKey must run before SaveSiteKey on this fresh instance, since nothing else has
        ' initialized it.
        lngReturn = objCrypkey.InitCrypKey(strRunFile, MasterKey, UserKey, 0, 300)  '<-- Initialize ! 
        lngReturn = objCrypkey.SaveSiteKey(strNewSiteKey)

        If lngReturn <> 0 Then
            MsgBox("You have entered an Invalid Registration Code", MsgBoxStyle.Critical, "Invalid Registration Code")
            Cryptkey_SaveSiteCode = False
            Exit Function
        End If

        ' The authorization result for index 0 is stored but not checked before returning True.
        intNewKeyIndex = 0
        lngReturn = objCrypkey.GetAuthorization2(intNewKeyIndex)
        Cryptkey_SaveSiteCode = True

    End Function

    ''' <summary>
    ''' Initializes CrypKey, removes the license and shows the confirmation number returned by
    ''' KillLicense, then sets boolKillSoftware.
    ''' </summary>
    Private Function Crypkey_Authentication_Kill()
        Dim lngReturn As Long
        Dim mstrAuthorizeRCode As String
        Dim objCrypkey As New CrypKey.CrypKeyNET2
        Call GetMasterUserKeys(MasterKey, UserKey)

        If (boolDebugMode = True) And (System.Diagnostics.Debugger.IsAttached = True) Then
            Crypkey_Authentication_Kill = True
            Exit Function
        End If

        lngReturn = objCrypkey.InitCrypKey(strRunFile, MasterKey, UserKey, 0, 300)   '<-- Initialize ! 
        mstrAuthorizeRCode = objCrypkey.KillLicense()
        MessageBox.Show("Confirmation No.  " & mstrAuthorizeRCode, "Software License has been Removed")
        Me.TextBox_AuthorizationCode.Text = ""
        boolKillSoftware = True
        Crypkey_Authentication_Kill = True

    End Function

    ''' <summary>
    ''' Builds a text file on the desktop from a template, with the site code and user details
    ''' filled in, then opens it.
    ''' </summary>
    Private Sub Button_EMail_Authorization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_EMail_Authorization.Click
        Dim strFile1 As String
        Dim strFile2 As String
        Dim bBoolValue As Boolean

        ' A relative path, so the template is looked up in the process's current working
        ' directory.
        strFile1 = "blankFile1.txg"
        strFile2 = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & "Comparis_Email_File.txt"

        If MsgBox("Push OK to Create a text E-Mail file", MsgBoxStyle.OkCancel, "Create EMail File") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' Deleting first means a leftover file from an earlier run is replaced; File.Delete does
        ' not throw when the file does not exist.
        System.IO.File.Delete(strFile2)

        bBoolValue = UpdateEMailFile(strFile1, strFile2)

        ' The file is opened only when UpdateEMailFile reports success.
        If bBoolValue = True Then
            Dim p As New System.Diagnostics.Process
            p.StartInfo.WorkingDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            p.StartInfo.FileName = strFile2
            p.Start()
        End If

    End Sub

    ''' <summary>
    ''' Copies file1 to file2 line by line, replacing each placeholder token with the date, site
    ''' code or a UserInfo field.
    ''' </summary>
    Private Function UpdateEMailFile(ByVal file1 As String, ByVal file2 As String) As Boolean
        Dim NewInfoDate As Date
        Dim intLines As Integer
        Dim objStreamReader As IO.StreamReader
        Dim objStreamWriter As IO.StreamWriter
        Dim strLine As String
        Dim Info As UserInfo
        Dim strDate As String
        Dim strSiteKey As String
        Try
            Info = New UserInfo
            objStreamReader = New IO.StreamReader(file1)
            objStreamWriter = New IO.StreamWriter(file2)

            intLines = 0
            NewInfoDate = Nothing
            strDate = Date.Now.ToString
            strSiteKey = TextBox_SiteCode.Text

            ' Peek returns -1 at end of stream, so the loop ends after the last line, and an empty
            ' template gives an empty output file.
            Do While objStreamReader.Peek() <> -1

                strLine = objStreamReader.ReadLine

                strLine = strLine.Replace("DATE_XXX", strDate)
                strLine = strLine.Replace("CODE_XXX", strSiteKey)
                ' COMPANYNAME_XX must be replaced before NAME_XX, because NAME_XX is part of it
                ' and would otherwise be replaced inside it and leave "COMPANY" in front.
                strLine = strLine.Replace("COMPANYNAME_XX", Info.CompanyName)
                strLine = strLine.Replace("NAME_XX", Info.Name)
                strLine = strLine.Replace("ADDRESS_XX", Info.Address)
                strLine = strLine.Replace("PHONE_XX", Info.Phone)
                strLine = strLine.Replace("FAX_XX", Info.Fax)
                strLine = strLine.Replace("CITY_XX", Info.City)
                strLine = strLine.Replace("STATE_XX", Info.State)
                strLine = strLine.Replace("ZIP_XX", Info.Zip)
                strLine = strLine.Replace("EMAIL_XX", Info.Email)

                objStreamWriter.WriteLine(strLine)

            Loop

            objStreamReader.Close()
            objStreamWriter.Close()

        Catch e As Exception
            ' Any failure, such as a missing template file, is shown to the user and reported to
            ' the caller as False.
            MsgBox("The file could not be read:" & e.Message)
            Return False
        End Try
        Return True

    End Function

End Class
