' Binds a report layout, loaded by resource name, to a DataSet table and keeps typed references to
' the controls in its Detail section. Both constructors run InitializeReport first. The DataSet
' overload then sets the data source and a fixed table name.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class EstimatorSubReport78
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private TextBox4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    '''  <summary>
    ''' Estimator Sub Report 78
    ''' </summary>
    ''' 
    Public Sub New()
        MyBase.New()
        Me.InitializeReport()
    End Sub
    Public Sub New(ByVal reportdata As DataSet)
        MyBase.New()
        Me.InitializeReport()
        Me.DataSource = reportdata
        ' The table name is fixed, so the DataSet passed in must contain a table named
        ' SubstitutionPerformance78 for this report to bind to it.
        Me.DataMember = "SubstitutionPerformance78" ' reports ds stream table
    End Sub
    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType(), "PelneTix.EstimatorSubReport78.rpx")
        ' The Detail section is only present after LoadLayout has filled the report, so this
        ' lookup must follow the load.
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        ' Controls are taken by position. The layout's Detail section must list four text boxes
        ' and then a line, or these casts throw InvalidCastException.
        Me.TextBox4 = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox5 = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.TextBox6 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.TextBox7 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.Line = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Line)
    End Sub

End Class
