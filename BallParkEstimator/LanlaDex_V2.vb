Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Public Class clsEncryption

    ''' <summary>
    ''' Function to protect DataSet XML File. XML File cannot be read in a note pad.
    ''' </summary>
    ''' <param name="strXMLFile">     Name of The XML File</param>
    ''' <param name="dsXML">DataSet to serialize.</param>
    Public Sub EncryptXML(ByVal strXMLFile As String, ByVal dsXML As DataSet)
        Try
            Dim objXMLWriter As New XmlTextWriter(strXMLFile, Encoding.UTF8)
            Dim key As Byte()
            Dim objCryptoStream As CryptoStream
            Dim objRijndaelManagedObj As RijndaelManaged
            Dim UE As New UnicodeEncoding()
            key = UE.GetBytes("CHANGEME")
            objRijndaelManagedObj = New RijndaelManaged()
            ' Key and IV are the same 16 bytes (eight characters at two bytes each in UTF-16),
            ' giving a 128-bit key; DecryptXML must derive identical bytes or the file cannot be
            ' read back.
            objCryptoStream = New CryptoStream(objXMLWriter.BaseStream, objRijndaelManagedObj.CreateEncryptor(key, key), CryptoStreamMode.Write)
            dsXML.WriteXml(objCryptoStream)
            ' Closing the crypto stream writes the final padded block and closes the file
            ' underneath.
            objCryptoStream.Close()
            ' The caller's DataSet is emptied after a successful write, so it must be reloaded
            ' before further use.
            dsXML.Clear()
        Catch ex As Exception
            ' Failures are only shown to the user, not rethrown, so the caller cannot tell whether
            ' the file was written.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' To read from encrypted XML
    ''' </summary>
    Public Sub DecryptXML(ByVal strXMLFile As String, ByVal dsXML As DataSet)
        Dim objFileStream As FileStream = Nothing
        Try
            Dim key As Byte()
            Dim objCryptoStream As CryptoStream
            objFileStream = New FileStream(strXMLFile, FileMode.Open)
            Dim objRijndaelManagedObj As RijndaelManaged
            Dim objStreamReader As New StreamReader(objFileStream)
            Dim UE As New UnicodeEncoding()
            key = UE.GetBytes("CHANGEME")
            objRijndaelManagedObj = New RijndaelManaged()
            ' Reads through the same key and IV that EncryptXML wrote with, so ReadXml receives
            ' plain XML.
            objCryptoStream = New CryptoStream(objFileStream, objRijndaelManagedObj.CreateDecryptor(key, key), CryptoStreamMode.Read)
            dsXML.ReadXml(objCryptoStream)
            objStreamReader.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Closed on the error path too, so a file that fails to read is not left locked.
            If objFileStream IsNot Nothing Then objFileStream.Close()
        End Try
    End Sub
End Class
Public Class clsValidate

    ''' <summary>
    ''' Accepts A–Z (65–90), a–z (97–122), backspace (8) and space (32); for example '5' (53) falls
    ''' below 65 and is rejected.
    ''' </summary>
    Public Function CheckAlphabets(ByVal AscVal As Char) As Boolean
        Dim flg As Boolean
        flg = True
        If Asc(AscVal) < 65 Or (Asc(AscVal) > 90 And Asc(AscVal) < 97) Or Asc(AscVal) > 122 Then
            If Asc(AscVal) = 8 Or Asc(AscVal) = 32 Then
                flg = True
            Else
                flg = False
            End If
        End If
        Return flg
    End Function

    ''' <summary>
    ''' Allows digits, backspace and a single decimal point: with "3.1" already in the box, a
    ''' further '.' returns False at the IndexOf check.
    ''' </summary>
    Public Function CheckNumericDecimal(ByVal Ascval As Char, ByVal ctlText As TextBox) As Boolean
        If CStr(Ascval) = "." Then
            If ctlText.Text.IndexOf(Ascval) > -1 Then
                Return False
            End If
        End If
        If IsNumeric(Ascval) = True Or Asc(Ascval) = 8 Or (Asc(Ascval) = 46) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
Public Class XMLReaderUtil
    ''' <summary>
    '''  Reads the reference list XML from the embedded resource
    ''' </summary>
    Public Shared Function GetReferenceXMLReaderFromResource() As XmlReader
        Dim RefBytes() As Byte
        Dim refMemoryStream As MemoryStream
        ' ASCII encoding turns any non-ASCII character in the resource text into '?' before
        ' parsing.
        RefBytes = System.Text.Encoding.ASCII.GetBytes(My.Resources.ReferenceList)

        refMemoryStream = New MemoryStream(RefBytes)
        ' The reader wraps the in-memory copy, so the caller owns it and should close it.
        GetReferenceXMLReaderFromResource = XmlReader.Create(refMemoryStream)

    End Function
End Class
