' Defines a report whose layout comes from a named .rpx resource and whose Detail section holds
' four label and text box pairs, referenced here by position. Both constructors run
' InitializeReport before any data is set. The two-argument constructor binds to whichever DataSet
' table the caller names, so the same layout can be pointed at different tables.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class FSEndPointReport
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private Label As DataDynamics.ActiveReports.Label = Nothing
    Private TextBox As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label1 As DataDynamics.ActiveReports.Label = Nothing
    Private TextBox1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label2 As DataDynamics.ActiveReports.Label = Nothing
    Private TextBox2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label3 As DataDynamics.ActiveReports.Label = Nothing
    Private TextBox3 As DataDynamics.ActiveReports.TextBox = Nothing

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()

    End Sub
    ''' <summary>
    ''' The caller chooses the table, and the name is passed through without checking that the
    ''' DataSet contains it.
    ''' </summary>
    Public Sub New(ByVal reportdata As DataSet, ByVal datamembername As String)
        MyBase.New()
        Me.InitializeReport()
        Me.DataSource = reportdata
        Me.DataMember = datamembername ' reports ds stream table   
    End Sub
    Public Sub InitializeReport()
        ' The resource name must match the embedded layout exactly. Renaming the .rpx or changing
        ' the project's root namespace breaks this load.
        Me.LoadLayout(Me.GetType(), "PelneTix.FSEndPointReport.rpx")
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        ' Indexes 0 to 7 alternate label and text box. The layout must keep that order and have at
        ' least eight Detail controls, or the index lookup or the cast throws.
        Me.Label = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.TextBox = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.Label1 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.TextBox1 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.TextBox2 = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.Label3 = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.TextBox3 = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
    End Sub
End Class
