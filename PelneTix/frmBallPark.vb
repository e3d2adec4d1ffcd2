' Partial class of a Windows form that holds the form's shared state and its control references.
' The constructor calls the base constructor, builds the designer controls through
' InitializeComponent, then adds the header and footer controls on top of them. The flags, tables
' and arrays declared here are form-level state shared by every method of the class, and the
' Public ones can also be reached by code holding the form. Dispose releases the designer
' container before handing off to the base form.
Imports System.Data.OleDb
Imports system.IO
Imports System.Math
Imports System.ComponentModel
Imports ComparisEstimator
Imports CrypKeyNET2


Partial Public Class frmBallPark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These Public flags start as False, the Boolean default, until some code sets them.
    ''' </summary>
    Public blnEstimatorFlag As Boolean
    Public blnComparisonFlag As Boolean
    Public blnSubStituteFlag As Boolean
    Public blnSpanFlag As Boolean
    Public blnProRatingFlag As Boolean
    Public bIsBallparkLoaded As Boolean = False
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so Length or comparisons on it work before a
    ''' project file is assigned.
    ''' </summary>
    Public strCurrentProjectFile As String = ""
    Private PicSpan As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Created when the form is constructed, so it is never Nothing when first read.
    ''' </summary>
    Private objDsSpan As System.Data.DataSet = New System.Data.DataSet()
    ''' <summary>
    ''' In Visual Basic the bound is the upper index, so this array holds three elements, indices 0
    ''' through 2.
    ''' </summary>
    Private strSpanID(2) As String
    Private strSpanLen As String
    Private dtEstimator As System.Data.DataTable
    ''' <summary>
    ''' The four tables start as Nothing, and the flag below starts False alongside them.
    ''' </summary>
    Private dtProPerformance34 As System.Data.DataTable = Nothing
    Private dtProPerformance78 As System.Data.DataTable = Nothing
    Private dtProPerformanceST34 As System.Data.DataTable = Nothing
    Private dtProPerformanceST78 As System.Data.DataTable = Nothing
    Private boolProPerformanceTables As Boolean = False
    Private aryPerformancePlus_DataSet As System.Data.DataSet
    Private aryPerformancePlus_param1() As String
    Private aryPerformancePlus_paramB() As String
    Private aryPerformancePlus_path As String
    Private displayRating As Boolean = False
    Private displayLoad As Boolean = False
    ''' <summary>
    ''' Public and Nothing until assigned, so readers must check it before use.
    ''' </summary>
    Public EstimatorDataObject As EstimatorData = Nothing
    Private mainForm As frmMain = Nothing

#Region " Windows Form Designer generated code "

    'New
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The header and footer already exist here because their field initializers run right
        ' after MyBase.New. Adding them after InitializeComponent puts them after the designer's
        ' controls in the Controls collection.
        Me.Controls.Add(Me.header)
        Me.Controls.Add(Me.footer)

    End Sub

    ''' <summary>
    ''' The designer container is disposed only on an explicit Dispose (disposing True), while the
    ''' base Dispose always runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Protected WithEvents lets this class and derived forms attach Handles clauses to the
    ''' header's events.
    ''' </summary>
    Protected WithEvents header As PelneTix.HeaderControl = New PelneTix.HeaderControl()
    Friend WithEvents lblPlywoodThickness As System.Windows.Forms.Label
    Protected WithEvents footer As PelneTix.FooterControl = New PelneTix.FooterControl()
#End Region

    ''' <summary>
    ''' These fields are assigned by the designer code, and WithEvents lets Handles clauses bind to
    ''' their events.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dgFSComparison As System.Windows.Forms.DataGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lblProSer As System.Windows.Forms.Label
    Friend WithEvents tabBallPark As System.Windows.Forms.TabControl
    Friend WithEvents lblSpacing As System.Windows.Forms.Label
    Friend WithEvents lblSqft As System.Windows.Forms.Label
    Friend WithEvents txtSqft As System.Windows.Forms.TextBox
    Friend WithEvents txtTjPro As System.Windows.Forms.TextBox
    Friend WithEvents lblTjPro As System.Windows.Forms.Label
    Friend WithEvents optSimple As System.Windows.Forms.RadioButton
    Friend WithEvents cboSpan As System.Windows.Forms.ComboBox
    Friend WithEvents optLoad1 As System.Windows.Forms.RadioButton
    Friend WithEvents cboThickness As System.Windows.Forms.ComboBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents dgSpan As System.Windows.Forms.DataGrid
    Friend WithEvents cboSubDepth As System.Windows.Forms.ComboBox
    Friend WithEvents cboSubSpacing As System.Windows.Forms.ComboBox
    Friend WithEvents dgPPlus1 As System.Windows.Forms.DataGrid
    Friend WithEvents dgPPlus2 As System.Windows.Forms.DataGrid
    Friend WithEvents cboDepth As System.Windows.Forms.ComboBox
    Friend WithEvents cboSpacing As System.Windows.Forms.ComboBox
    Friend WithEvents optContinuous As System.Windows.Forms.RadioButton
    Friend WithEvents optDeck1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkOverlay As System.Windows.Forms.CheckBox
    Friend WithEvents chkBlocking As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerPart As System.Windows.Forms.CheckBox
    Friend WithEvents optLoad2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtTjProRating As System.Windows.Forms.TextBox
    Friend WithEvents txtSqftPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblLen As System.Windows.Forms.Label
    Friend WithEvents fraSpanInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblClearSpan As System.Windows.Forms.Label
    Friend WithEvents fraSheath As System.Windows.Forms.GroupBox
    Friend WithEvents fraTJProRating As System.Windows.Forms.GroupBox
    Friend WithEvents fraDeck As System.Windows.Forms.GroupBox
    Friend WithEvents fraLoadInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblTjProRating As System.Windows.Forms.Label
    Friend WithEvents lblSqftPrice As System.Windows.Forms.Label
End Class
