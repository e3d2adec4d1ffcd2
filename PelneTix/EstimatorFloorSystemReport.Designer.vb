'''<summary>
'''Summary description for EstimatorFloorSystemReport.
'''</summary>
Public Class EstimatorFloorSystemReport
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()
    End Sub
    Public Sub New(ByVal reportdata As System.Data.DataSet)
        MyBase.New()
        Me.InitializeReport()
        Me.DataSource = reportdata
        Me.DataMember = "ComparisonPerformance"
    End Sub
    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "PelneTix.EstimatorFloorSystemReport.rpx")
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.TextBox = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox1 = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.TextBox2 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.TextBox3 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.TextBox4 = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.Line13 = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Line)
        Me.Line = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Line)
        Me.Line1 = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Line)
    End Sub
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private TextBox As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line13 As DataDynamics.ActiveReports.Line = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    Private Line1 As DataDynamics.ActiveReports.Line = Nothing
End Class
