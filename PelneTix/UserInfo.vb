' Holds the user's contact details as string properties. Each starts empty and is filled once, at
' construction, from an XML file if one exists. The constructor names the file and calls
' LoadUserInfo. Any exception raised while loading is swallowed, so a malformed file or a missing
' element leaves some or all fields empty, and construction still succeeds. Setters change only
' the in-memory values, and nothing here writes them back to the file.
Imports System.Data.SqlClient
Imports System.Xml

Public Class UserInfo
    Private _cname As String = ""
    Private _name As String = ""
    Private _phone As String = ""
    Private _fax As String = ""
    Private _city As String = ""
    Private _state As String = ""
    Private _zip As String = ""
    Private _email As String = ""
    Private _address As String = ""
    Private userfileinfo As String = ""

    Public Sub New()
        Try
            ' This is a relative path, so the file is looked up in the process's current working
            ' directory, not necessarily beside the executable.
            userfileinfo = "UserInfo.xml"
            LoadUserInfo()
        Catch
        End Try

    End Sub
    Public Property CompanyName() As String
        Get
            Return _cname
        End Get
        Set(ByVal Value As String)
            _cname = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return _phone
        End Get
        Set(ByVal Value As String)
            _phone = Value
        End Set
    End Property
    Public Property Fax() As String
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
    Public Property State() As String
        Get
            Return _state
        End Get
        Set(ByVal Value As String)
            _state = Value
        End Set
    End Property
    Public Property Zip() As String
        Get
            Return _zip
        End Get
        Set(ByVal Value As String)
            _zip = Value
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
    Public Property Address() As String
        Get
            Return _address
        End Get
        Set(ByVal Value As String)
            _address = Value
        End Set
    End Property
    Private Sub LoadUserInfo()
        ' When the file is absent, nothing is read and every field stays an empty string, with no
        ' exception.
        If System.IO.File.Exists(userfileinfo) Then
            Dim doc As XmlDocument = New XmlDocument
            ' Clearing the resolver stops Load from fetching external DTDs or entities referenced
            ' by the file.
            doc.XmlResolver = Nothing
            doc.Load(userfileinfo)
            ' SelectSingleNode returns Nothing for an absent element, and reading InnerText then
            ' throws into the constructor's catch. Fields assigned before that point keep their
            ' values, and later ones stay empty. For example, a file without Fax keeps only
            ' CompanyName, Name and Phone.
            _cname = doc.SelectSingleNode("//ContactInfo/CompanyName").InnerText
            _name = doc.SelectSingleNode("//ContactInfo/Name").InnerText
            _phone = doc.SelectSingleNode("//ContactInfo/Phone").InnerText
            _fax = doc.SelectSingleNode("//ContactInfo/Fax").InnerText
            _city = doc.SelectSingleNode("//ContactInfo/City").InnerText
            _state = doc.SelectSingleNode("//ContactInfo/State").InnerText
            _email = doc.SelectSingleNode("//ContactInfo/Email").InnerText
            _address = doc.SelectSingleNode("//ContactInfo/Address").InnerText
            ' The element is named ZipCode although the property is Zip. It is read last, so any
            ' missing element above leaves Zip empty.
            _zip = doc.SelectSingleNode("//ContactInfo/ZipCode").InnerText
            doc = Nothing
        End If
    End Sub
End Class
