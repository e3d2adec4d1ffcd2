'''<summary>
'''Summary description for EstimatorFloorSubstitutionReport.
'''</summary>
Public Class EstimatorFloorSubstitutionReport
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()
    End Sub
    Public Sub New(ByVal reportdata As System.Data.DataSet)
        MyBase.New()
        Me.InitializeReport()
        Me.DataSource = reportdata
        Me.DataMember = "SubstitutionPerformance34"
    End Sub
    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "PelneTix.EstimatorFloorSubstitutionReport.rpx")
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.TextBox = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox1 = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.TextBox2 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.Line = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Line)
        Me.TextBox3 = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
    End Sub
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private TextBox As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    Private TextBox3 As DataDynamics.ActiveReports.TextBox = Nothing
End Class
