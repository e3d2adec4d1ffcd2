Partial Class frmBallPark
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblSheathingType As System.Windows.Forms.Label
    Friend WithEvents lblSheathingThickness As System.Windows.Forms.Label
    Friend WithEvents lblSpacingCompare As System.Windows.Forms.Label
    Friend WithEvents lblProSerCompare As System.Windows.Forms.Label
    Friend WithEvents Label_Data1 As System.Windows.Forms.Label
    Friend WithEvents Label_Data2 As System.Windows.Forms.Label
    Friend WithEvents Label_Data3 As System.Windows.Forms.Label
    Friend WithEvents Label_Description As System.Windows.Forms.Label
    Friend WithEvents PicSpan01 As System.Windows.Forms.PictureBox
    Friend WithEvents PicSpan02 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label_Span3a As System.Windows.Forms.Label
    Friend WithEvents Label_Span4a As System.Windows.Forms.Label
    Friend WithEvents lblSpanX As System.Windows.Forms.Label
    Friend WithEvents Label_Description3 As System.Windows.Forms.Label
    Friend WithEvents Label_Description2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_Strapping As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Ceiling As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CeilingStrapping_None As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label_ClearScreen2 As System.Windows.Forms.Label
    Friend WithEvents Label_ClearScreen3 As System.Windows.Forms.Label
    Friend WithEvents Label_ClearScreen1 As System.Windows.Forms.Label
    Friend WithEvents optDeck2 As System.Windows.Forms.RadioButton
    Friend WithEvents EstimatorMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintmenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents PageSetup As System.Windows.Forms.PageSetupDialog
End Class
