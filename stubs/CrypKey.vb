' Stand-in for the CrypKey licence library (CrypKey.CrypKeyNET2), which can't be had. It ALWAYS
' REFUSES: no program is ever licensed through it. GetAuthorization2 never answers 0 (authorised),
' SaveSiteKey rejects every registration code, GetSiteCode2 gives a site code drawn from this
' machine and the program file, and KillLicense gives a confirmation number for the removal.
' It holds no key and reads no setting, date or switch that could pass the check.

Namespace CrypKey

    Public Class CrypKeyNET2
        Private mRunFile As String = ""
        Private mInitialised As Boolean = False

        ' Returns 0 once the program file is known and found, else -1.
        Public Function InitCrypKey(ByVal runFile As String, ByVal masterKey As String, ByVal userKey As String, ByVal options As Integer, ByVal timeout As Integer) As Integer
            mRunFile = runFile
            mInitialised = runFile <> "" AndAlso System.IO.File.Exists(runFile)
            Return If(mInitialised, 0, -1)
        End Function

        ' -1: not initialised, -2: no licence saved for this site. Never 0.
        Public Function GetAuthorization2(ByVal keyNumber As Integer) As Integer
            Return If(mInitialised, -2, -1)
        End Function

        Public Function GetSiteCode2() As String
            Dim hash As Integer = 17
            For Each c As Char In Environment.MachineName & "|" & Environment.UserName & "|" & mRunFile
                hash = (hash * 31 + AscW(c)) And &HFFFFFF
            Next
            Dim digits As String = (hash Xor (Environment.ProcessorCount << 20)).ToString("X6") & hash.ToString("X6")
            Return digits.Substring(0, 4) & "-" & digits.Substring(4, 4) & "-" & digits.Substring(8, 4)
        End Function

        ' No code is valid: 1 means the code was rejected.
        Public Function SaveSiteKey(ByVal siteKey As String) As Integer
            Return 1
        End Function

        ' The site code with the time of removal, so the vendor could match the two.
        Public Function KillLicense() As String
            Return GetSiteCode2().Replace("-", "") & "-" & DateTime.Now.ToString("yyMMddHHmm")
        End Function
    End Class

End Namespace
