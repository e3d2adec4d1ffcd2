'''<summary>
'''Summary description for EstimatorGridReport.
'''</summary>
Public Class EstimatorGridReport
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()
    End Sub
    Public Sub New(ByVal reportdata As System.Data.DataSet)
        MyBase.New()
        Me.InitializeReport()
        Me.DataSource = reportdata
        Me.DataMember = "EstimatorGridItem"
    End Sub
    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "PelneTix.EstimatorGridReport.rpx")
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.TextBox1 = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.TextBox2 = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.Line = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Line)
        Me.TextBox3 = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.TextBox4 = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.TextBox5 = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.TextBox6 = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.TextBox7 = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.TextBox8 = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Line1 = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Line)
        Me.Line4 = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Line)
        Me.Line5 = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Line)
        Me.Line8 = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.Line)
        Me.Line9 = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.Line)
        Me.Line12 = CType(Me.Detail.Controls(15), DataDynamics.ActiveReports.Line)
        Me.Line13 = CType(Me.Detail.Controls(16), DataDynamics.ActiveReports.Line)
    End Sub
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private TextBox1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line As DataDynamics.ActiveReports.Line = Nothing
    Private TextBox3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Line1 As DataDynamics.ActiveReports.Line = Nothing
    Private Line4 As DataDynamics.ActiveReports.Line = Nothing
    Private Line5 As DataDynamics.ActiveReports.Line = Nothing
    Private Line8 As DataDynamics.ActiveReports.Line = Nothing
    Private Line9 As DataDynamics.ActiveReports.Line = Nothing
    Private Line12 As DataDynamics.ActiveReports.Line = Nothing
    Private Line13 As DataDynamics.ActiveReports.Line = Nothing
End Class
