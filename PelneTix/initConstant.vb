' Application-wide message texts and mode flags. strAppErrorMsg is put in front of exception text
' in error boxes. strPath copies ModCommon.mstrPath, the startup folder with a trailing backslash.
Option Explicit On 
Module initConstant

    Public strMessageTitle As String = "Comparis"
    Public strSaveMsg As String = "Record saved sucessfully"
    Public strUpdateMsg As String = "Record updated successfully"
    Public strDuplicateMsg As String = "Duplicate record"
    Public strEditMsg As String = "No record to edit"
    Public strEstimatorExportMsg As String = "Estimator Grid will be exported"
    Public strAppErrorMsg As String = "Application Error - "
    Public blnAdmin As Boolean = False
    Public strUser As String
    Public mblnProductAddMode As Boolean = False
    Public mblnConversionAddMode As Boolean = False
    Public mblnSheathingAddMode As Boolean = False
    Public strError As String = "Application Error - "
    Public strPath As String = ModCommon.mstrPath
End Module
