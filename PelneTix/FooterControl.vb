''' <summary>
''' Provides a status footer that docks itself to the bottom of its parent. Callers reach its three
''' labels through the EstimatorLoadMessage, EstimatorRatingMessage and GeneralMessage properties.
''' Each setter only replaces the field reference and does not touch the Controls collection. On
''' Load, whichever label lblStatus2 then refers to receives a fixed explanation of when a span
''' result is shown blank.
''' </summary>
Public Class FooterControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.BringToFront()
        Me.Dock = DockStyle.Bottom
    End Sub

    Public Property EstimatorLoadMessage() As Windows.Forms.Label
        Get
            Return Me.lblStatus1
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            Me.lblStatus1 = Value
        End Set
    End Property

    Public Property EstimatorRatingMessage() As Windows.Forms.Label
        Get
            Return Me.lblStatus2
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            Me.lblStatus2 = Value
        End Set
    End Property

    Public Property GeneralMessage() As Windows.Forms.Label
        Get
            Return Me.lblMessage
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            Me.lblMessage = Value
        End Set
    End Property

    Private Sub FooterControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblStatus2.Text = "Blank - Span failed NBCC 2005 vibration criteria or failed both L/480 and L/360 Live load deflection criteria"
    End Sub

End Class
