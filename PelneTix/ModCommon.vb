' Shared layout and data helpers for the forms. FrmLocation, GroupBoxLocation, DbgridLocation and
' ButtonLocation size and place a form, then a control inside it, then controls inside that, each
' from its container's current measurements, so they are meant to be called outermost first.
' CheckBlankEntries and FillProductCombo decrypt XML or schema files under mstrPath in place, read
' them into a DataSet, and encrypt them again on both the success and the error path. RemovePath
' and RemovePathExt trim file paths.
Imports System.Data.OleDb
Module ModCommon
    Public mainFormX As frmMain
    Public mstrPath As String = Application.StartupPath & "\"
    Public tempControl As Control
    Public Sub FrmLocation(ByVal objFrm As Form, ByVal intX As Integer, ByVal intY As Integer, ByVal blnAlign As Boolean)
        ' Aligned mode fills the screen below a 50 px top band. Otherwise the form is 75% of the
        ' given size, offset by 10%: for intX=1000 and intY=800 it becomes 750x600 at Left 100,
        ' Top 80.
        If blnAlign Then
            objFrm.Width = intX - 4
            objFrm.Height = intY - 80
            objFrm.Top = 50
            objFrm.Left = 0
        Else
            objFrm.Width = intX * 0.75
            objFrm.Height = intY * 0.75
            objFrm.Top = intY * 0.1
            objFrm.Left = intX * 0.1
        End If
    End Sub
    Public Sub GroupBoxLocation(ByVal objFrm As Form, ByVal objCtl As Control)
        ' Position comes from the form's own Top and Left, so a form at Top 80 puts the control at
        ' Top 20. Size is 92% by 85% of the form.
        objCtl.Top = objFrm.Top * 0.25
        objCtl.Left = objFrm.Left * 0.25
        objCtl.Width = objFrm.Width * 0.92
        objCtl.Height = objFrm.Height * 0.85
    End Sub
    Public Sub DbgridLocation(ByVal ctl As Control, ByVal control As Control)
        control.Top = ctl.Top * 1.8
        control.Left = ctl.Left * 1.25
        control.Width = ctl.Width * 0.92
        control.Height = ctl.Height * 0.75
    End Sub
    Public Sub ButtonLocation(ByVal ctl As Control, ByVal ButtonCrl() As Control)
        Dim I As Integer
        Dim firstButtonLocated As Integer
        ' An empty array has UBound -1, so nothing runs. The first button sits at 32% of the
        ' container width; each later one is 70 px right of the one before it, all on the same row
        ' at 88% of the height.
        For I = 0 To UBound(ButtonCrl)
            If firstButtonLocated = 0 Then
                ButtonCrl(I).Left = ctl.Width * 0.32
                ButtonCrl(I).Top = ctl.Height * 0.88
                firstButtonLocated = firstButtonLocated + 1
            Else
                ButtonCrl(I).Left = ButtonCrl(I - 1).Left + 70
                ButtonCrl(I).Top = ctl.Height * 0.88
            End If
        Next
    End Sub
    Public Sub LabelLocation(ByVal ctl As Control, ByVal intLeft As Integer, ByVal intTop As Integer)
        ctl.Top = intTop
        ctl.Left = intLeft
    End Sub
    Public Function CheckBlankEntries(ByVal intErrorID As Int32) As Boolean
        Dim ds As New DataSet
        Dim clsEncrypt As New Encryption.clsEncryption
        ' The message is looked up in the second table by ID, and its second column is shown. The
        ' function returns True even when no row matches. When an exception is caught it falls
        ' through and returns False, after the files are re-encrypted.
        Try
            clsEncrypt.Decrypt(mstrPath & "ErrorFile.xml")
            clsEncrypt.Decrypt(mstrPath & "ErrorFile.xsd")

            ds.ReadXml(mstrPath & "ErrorFile.xml")

            Dim dr As DataRow() = ds.Tables(1).Select("ID = '" & intErrorID & "'")
            If dr.Length > 0 Then
                MsgBox(dr(0)(1), MsgBoxStyle.Information, initConstant.strMessageTitle)
            End If
            clsEncrypt.Encrypt(mstrPath & "ErrorFile.xml")
            clsEncrypt.Encrypt(mstrPath & "ErrorFile.xsd")
            ds = Nothing
            clsEncrypt = Nothing
            Return True

        Catch ex As Exception
            MsgBox(strAppErrorMsg & ex.Message, MsgBoxStyle.Information, initConstant.strMessageTitle)
            clsEncrypt.Encrypt(mstrPath & "ErrorFile.xml")
            clsEncrypt.Encrypt(mstrPath & "ErrorFile.xsd")
            ds = Nothing
            clsEncrypt = Nothing
        End Try
    End Function

    Public Function FillProductCombo(ByVal intHide As Integer, ByVal intShow As Integer, ByVal vstrFilename As String, ByVal objCtr As Control, ByVal vstrCriteria As String, ByVal dtEstimator As DataTable)
        Dim ds As New DataSet
        Dim clsEncrypt As New Encryption.clsEncryption
        Dim i, ID As Integer
        Dim val, Name, FirstVal As String
        Dim drNewRow() As DataRow
        Try
            ' Only the schema is decrypted around the read.
            clsEncrypt.Decrypt(vstrFilename.Replace(".xml", ".xsd"))
            ds.ReadXml(vstrFilename)
            clsEncrypt.Encrypt(vstrFilename.Replace(".xml", ".xsd"))

            ' objCtr must really be a ComboBox; anything else makes this cast throw, which goes to
            ' the Catch.
            Dim cmbBox As ComboBox = objCtr
            cmbBox.Items.Clear()
            ' Column 0 of each estimator row is taken as a product name. Quotes are doubled so the
            ' Select filter parses, and only names found in the file are added, as "Name<spaces>|
            ' ID".
            For i = 0 To dtEstimator.Rows.Count - 1
                FirstVal = dtEstimator.Rows(i).Item(0)
                drNewRow = ds.Tables(1).Select("ProductName = '" & FirstVal.Replace("'", "''") & "'")
                If drNewRow.Length > 0 Then
                    ID = drNewRow(0)("ID")
                    Name = drNewRow(0)("ProductName")
                    val = Name & "                                      | " & ID.ToString
                    cmbBox.Items.Add(val)
                End If
            Next
            ds = Nothing : drNewRow = Nothing : clsEncrypt = Nothing
        Catch ex As Exception
            MsgBox("Application Error" & ex.Message, MsgBoxStyle.Critical)
            clsEncrypt.Encrypt(vstrFilename.Replace(".xml", ".xsd"))
            clsEncrypt = Nothing
        End Try
    End Function

    Public Function RemovePath(ByVal str1 As String)
        ''*********************************************************************
        ''* Description: Converts all "/" marks in the string str1 to
        ''  backslash and returns everything after the last backslash.
        ''*********************************************************************

        Dim n As Integer
        RemovePath = str1
        str1 = str1.Replace("/", "\")
        n = str1.LastIndexOfAny("\")
        ' A separator at index 0 leaves the input unchanged, so "\a.xml" is returned whole.
        If n > 0 Then RemovePath = str1.Substring(n + 1)
    End Function
    Public Function RemovePathExt(ByVal str1 As String)

        Dim n, nMax As Integer

        RemovePathExt = str1
        str1 = str1.Replace("/", "\")
        n = str1.LastIndexOfAny("\")
        If n > 0 Then RemovePathExt = str1.Substring(n + 1)
        ' Cuts at the last dot: "c:/d/a.b.xml" gives "a.b".
        nMax = RemovePathExt.LastIndexOf(".")
        ' A leading dot, as in ".xml", is kept because nMax is 0.
        If nMax > 0 Then RemovePathExt = RemovePathExt.Substring(0, nMax)
    End Function

    Public Function IsPricingImported() As Boolean
        ' Returns True unconditionally.
        Return True
    End Function

    Public Sub SetPricingImported()
    End Sub
End Module
