Partial Class frmBallPark
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim MySettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBallPark))
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.fraSheath = New System.Windows.Forms.GroupBox
        Me.lblSheathingThickness = New System.Windows.Forms.Label
        Me.cboThickness = New System.Windows.Forms.ComboBox
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.lblSheathingType = New System.Windows.Forms.Label
        Me.fraTJProRating = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton_CeilingStrapping_None = New System.Windows.Forms.RadioButton
        Me.RadioButton_Strapping = New System.Windows.Forms.RadioButton
        Me.RadioButton_Ceiling = New System.Windows.Forms.RadioButton
        Me.chkBlocking = New System.Windows.Forms.CheckBox
        Me.chkPerPart = New System.Windows.Forms.CheckBox
        Me.chkOverlay = New System.Windows.Forms.CheckBox
        Me.fraDeck = New System.Windows.Forms.GroupBox
        Me.optDeck2 = New System.Windows.Forms.RadioButton
        Me.optDeck1 = New System.Windows.Forms.RadioButton
        Me.fraLoadInfo = New System.Windows.Forms.GroupBox
        Me.optLoad2 = New System.Windows.Forms.RadioButton
        Me.optLoad1 = New System.Windows.Forms.RadioButton
        Me.fraSpanInfo = New System.Windows.Forms.GroupBox
        Me.cboSpan = New System.Windows.Forms.ComboBox
        Me.optContinuous = New System.Windows.Forms.RadioButton
        Me.optSimple = New System.Windows.Forms.RadioButton
        Me.lblClearSpan = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label_ClearScreen1 = New System.Windows.Forms.Label
        Me.Label_Description = New System.Windows.Forms.Label
        Me.dgSpan = New System.Windows.Forms.DataGrid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label_ClearScreen2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label_Description2 = New System.Windows.Forms.Label
        Me.Label_Data1 = New System.Windows.Forms.Label
        Me.txtTjProRating = New System.Windows.Forms.TextBox
        Me.lblTjProRating = New System.Windows.Forms.Label
        Me.txtSqftPrice = New System.Windows.Forms.TextBox
        Me.lblSqftPrice = New System.Windows.Forms.Label
        Me.cboSpacing = New System.Windows.Forms.ComboBox
        Me.lblSpacingCompare = New System.Windows.Forms.Label
        Me.cboDepth = New System.Windows.Forms.ComboBox
        Me.lblProSerCompare = New System.Windows.Forms.Label
        Me.dgFSComparison = New System.Windows.Forms.DataGrid
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label_ClearScreen3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label_Description3 = New System.Windows.Forms.Label
        Me.Label_Data3 = New System.Windows.Forms.Label
        Me.Label_Data2 = New System.Windows.Forms.Label
        Me.txtTjPro = New System.Windows.Forms.TextBox
        Me.lblTjPro = New System.Windows.Forms.Label
        Me.txtSqft = New System.Windows.Forms.TextBox
        Me.lblSqft = New System.Windows.Forms.Label
        Me.dgPPlus2 = New System.Windows.Forms.DataGrid
        Me.dgPPlus1 = New System.Windows.Forms.DataGrid
        Me.cboSubSpacing = New System.Windows.Forms.ComboBox
        Me.lblSpacing = New System.Windows.Forms.Label
        Me.cboSubDepth = New System.Windows.Forms.ComboBox
        Me.lblProSer = New System.Windows.Forms.Label
        Me.tabBallPark = New System.Windows.Forms.TabControl
        Me.lblLen = New System.Windows.Forms.Label
        Me.PicSpan01 = New System.Windows.Forms.PictureBox
        Me.PicSpan02 = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label_Span4a = New System.Windows.Forms.Label
        Me.Label_Span3a = New System.Windows.Forms.Label
        Me.lblSpanX = New System.Windows.Forms.Label
        Me.EstimatorMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.PrintmenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.PageSetup = New System.Windows.Forms.PageSetupDialog
        Me.lblPlywoodThickness = New System.Windows.Forms.Label
        Me.TabPage1.SuspendLayout()
        Me.fraSheath.SuspendLayout()
        Me.fraTJProRating.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraDeck.SuspendLayout()
        Me.fraLoadInfo.SuspendLayout()
        Me.fraSpanInfo.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgFSComparison, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.dgPPlus2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPPlus1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBallPark.SuspendLayout()
        CType(Me.PicSpan01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSpan02, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.fraSheath)
        Me.TabPage1.Controls.Add(Me.fraTJProRating)
        Me.TabPage1.Controls.Add(Me.fraLoadInfo)
        Me.TabPage1.Controls.Add(Me.fraSpanInfo)
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(856, 465)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'fraSheath
        '
        Me.fraSheath.Controls.Add(Me.lblPlywoodThickness)
        Me.fraSheath.Controls.Add(Me.lblSheathingThickness)
        Me.fraSheath.Controls.Add(Me.cboThickness)
        Me.fraSheath.Controls.Add(Me.cboType)
        Me.fraSheath.Controls.Add(Me.lblSheathingType)
        Me.fraSheath.Location = New System.Drawing.Point(16, 200)
        Me.fraSheath.Name = "fraSheath"
        Me.fraSheath.Size = New System.Drawing.Size(344, 128)
        Me.fraSheath.TabIndex = 8
        Me.fraSheath.TabStop = False
        Me.fraSheath.Text = "Floor Panel Information"
        '
        'lblSheathingThickness
        '
        Me.lblSheathingThickness.AutoSize = True
        Me.lblSheathingThickness.Location = New System.Drawing.Point(24, 80)
        Me.lblSheathingThickness.Name = "lblSheathingThickness"
        Me.lblSheathingThickness.Size = New System.Drawing.Size(112, 13)
        Me.lblSheathingThickness.TabIndex = 3
        Me.lblSheathingThickness.Text = "Floor Panel Thickness"
        '
        'cboThickness
        '
        Me.cboThickness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThickness.Items.AddRange(New Object() {"19/32''", "23/32''"})
        Me.cboThickness.Location = New System.Drawing.Point(152, 80)
        Me.cboThickness.Name = "cboThickness"
        Me.cboThickness.Size = New System.Drawing.Size(168, 21)
        Me.cboThickness.TabIndex = 10
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Items.AddRange(New Object() {"Performance Plus Panel®", "Structurwood Edge Gold®"})
        Me.cboType.Location = New System.Drawing.Point(152, 40)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(168, 21)
        Me.cboType.TabIndex = 9
        '
        'lblSheathingType
        '
        Me.lblSheathingType.AutoSize = True
        Me.lblSheathingType.Location = New System.Drawing.Point(24, 40)
        Me.lblSheathingType.Name = "lblSheathingType"
        Me.lblSheathingType.Size = New System.Drawing.Size(87, 13)
        Me.lblSheathingType.TabIndex = 0
        Me.lblSheathingType.Text = "Floor Panel Type"
        '
        'fraTJProRating
        '
        Me.fraTJProRating.BackColor = System.Drawing.Color.Transparent
        Me.fraTJProRating.Controls.Add(Me.GroupBox2)
        Me.fraTJProRating.Controls.Add(Me.chkBlocking)
        Me.fraTJProRating.Controls.Add(Me.chkPerPart)
        Me.fraTJProRating.Controls.Add(Me.chkOverlay)
        Me.fraTJProRating.Controls.Add(Me.fraDeck)
        Me.fraTJProRating.ForeColor = System.Drawing.Color.Black
        Me.fraTJProRating.Location = New System.Drawing.Point(392, 24)
        Me.fraTJProRating.Name = "fraTJProRating"
        Me.fraTJProRating.Size = New System.Drawing.Size(360, 304)
        Me.fraTJProRating.TabIndex = 1
        Me.fraTJProRating.TabStop = False
        Me.fraTJProRating.Text = "VELMENEX-Pro ™ Rating Information"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton_CeilingStrapping_None)
        Me.GroupBox2.Controls.Add(Me.RadioButton_Strapping)
        Me.GroupBox2.Controls.Add(Me.RadioButton_Ceiling)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 112)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        '
        'RadioButton_CeilingStrapping_None
        '
        Me.RadioButton_CeilingStrapping_None.Location = New System.Drawing.Point(24, 80)
        Me.RadioButton_CeilingStrapping_None.Name = "RadioButton_CeilingStrapping_None"
        Me.RadioButton_CeilingStrapping_None.Size = New System.Drawing.Size(216, 24)
        Me.RadioButton_CeilingStrapping_None.TabIndex = 2
        Me.RadioButton_CeilingStrapping_None.Text = "None"
        '
        'RadioButton_Strapping
        '
        Me.RadioButton_Strapping.Location = New System.Drawing.Point(24, 48)
        Me.RadioButton_Strapping.Name = "RadioButton_Strapping"
        Me.RadioButton_Strapping.Size = New System.Drawing.Size(264, 24)
        Me.RadioButton_Strapping.TabIndex = 1
        Me.RadioButton_Strapping.Text = "2x4 applied flat to bottom of TJI® Joists"
        '
        'RadioButton_Ceiling
        '
        Me.RadioButton_Ceiling.Location = New System.Drawing.Point(24, 16)
        Me.RadioButton_Ceiling.Name = "RadioButton_Ceiling"
        Me.RadioButton_Ceiling.Size = New System.Drawing.Size(256, 24)
        Me.RadioButton_Ceiling.TabIndex = 0
        Me.RadioButton_Ceiling.Text = "Direct applied gypsum ceiling"
        '
        'chkBlocking
        '
        Me.chkBlocking.Location = New System.Drawing.Point(48, 233)
        Me.chkBlocking.Name = "chkBlocking"
        Me.chkBlocking.Size = New System.Drawing.Size(176, 16)
        Me.chkBlocking.TabIndex = 16
        Me.chkBlocking.Text = "Approved Bridging or Blocking"
        '
        'chkPerPart
        '
        Me.chkPerPart.Location = New System.Drawing.Point(48, 265)
        Me.chkPerPart.Name = "chkPerPart"
        Me.chkPerPart.Size = New System.Drawing.Size(208, 16)
        Me.chkPerPart.TabIndex = 17
        Me.chkPerPart.Text = "Perpendicular partitions above"
        '
        'chkOverlay
        '
        Me.chkOverlay.Location = New System.Drawing.Point(48, 201)
        Me.chkOverlay.Name = "chkOverlay"
        Me.chkOverlay.Size = New System.Drawing.Size(232, 16)
        Me.chkOverlay.TabIndex = 15
        Me.chkOverlay.Text = "Poured Lightweight Concrete Overlay"
        '
        'fraDeck
        '
        Me.fraDeck.Controls.Add(Me.optDeck2)
        Me.fraDeck.Controls.Add(Me.optDeck1)
        Me.fraDeck.Location = New System.Drawing.Point(24, 24)
        Me.fraDeck.Name = "fraDeck"
        Me.fraDeck.Size = New System.Drawing.Size(304, 48)
        Me.fraDeck.TabIndex = 0
        Me.fraDeck.TabStop = False
        Me.fraDeck.Text = "Deck Attachment"
        '
        'optDeck2
        '
        Me.optDeck2.Enabled = False
        Me.optDeck2.ForeColor = System.Drawing.Color.Black
        Me.optDeck2.Location = New System.Drawing.Point(176, 24)
        Me.optDeck2.Name = "optDeck2"
        Me.optDeck2.Size = New System.Drawing.Size(112, 16)
        Me.optDeck2.TabIndex = 12
        Me.optDeck2.Text = "Nailed Deck Only"
        '
        'optDeck1
        '
        Me.optDeck1.Location = New System.Drawing.Point(24, 24)
        Me.optDeck1.Name = "optDeck1"
        Me.optDeck1.Size = New System.Drawing.Size(144, 16)
        Me.optDeck1.TabIndex = 11
        Me.optDeck1.Text = "Glued and Nailed Deck"
        '
        'fraLoadInfo
        '
        Me.fraLoadInfo.Controls.Add(Me.optLoad2)
        Me.fraLoadInfo.Controls.Add(Me.optLoad1)
        Me.fraLoadInfo.Location = New System.Drawing.Point(16, 128)
        Me.fraLoadInfo.Name = "fraLoadInfo"
        Me.fraLoadInfo.Size = New System.Drawing.Size(344, 56)
        Me.fraLoadInfo.TabIndex = 5
        Me.fraLoadInfo.TabStop = False
        Me.fraLoadInfo.Text = "Loading PSF"
        '
        'optLoad2
        '
        Me.optLoad2.Location = New System.Drawing.Point(192, 24)
        Me.optLoad2.Name = "optLoad2"
        Me.optLoad2.Size = New System.Drawing.Size(80, 24)
        Me.optLoad2.TabIndex = 7
        Me.optLoad2.Text = "40LL/20DL"
        '
        'optLoad1
        '
        Me.optLoad1.Location = New System.Drawing.Point(48, 24)
        Me.optLoad1.Name = "optLoad1"
        Me.optLoad1.Size = New System.Drawing.Size(88, 24)
        Me.optLoad1.TabIndex = 6
        Me.optLoad1.Text = "40LL/10DL"
        '
        'fraSpanInfo
        '
        Me.fraSpanInfo.Controls.Add(Me.cboSpan)
        Me.fraSpanInfo.Controls.Add(Me.optContinuous)
        Me.fraSpanInfo.Controls.Add(Me.optSimple)
        Me.fraSpanInfo.Controls.Add(Me.lblClearSpan)
        Me.fraSpanInfo.Location = New System.Drawing.Point(16, 24)
        Me.fraSpanInfo.Name = "fraSpanInfo"
        Me.fraSpanInfo.Size = New System.Drawing.Size(344, 88)
        Me.fraSpanInfo.TabIndex = 1
        Me.fraSpanInfo.TabStop = False
        Me.fraSpanInfo.Text = "Span Information"
        '
        'cboSpan
        '
        Me.cboSpan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpan.Location = New System.Drawing.Point(24, 48)
        Me.cboSpan.Name = "cboSpan"
        Me.cboSpan.Size = New System.Drawing.Size(128, 21)
        Me.cboSpan.TabIndex = 2
        '
        'optContinuous
        '
        Me.optContinuous.Location = New System.Drawing.Point(192, 48)
        Me.optContinuous.Name = "optContinuous"
        Me.optContinuous.Size = New System.Drawing.Size(112, 24)
        Me.optContinuous.TabIndex = 4
        Me.optContinuous.Text = "Continuous Span"
        '
        'optSimple
        '
        Me.optSimple.Location = New System.Drawing.Point(192, 24)
        Me.optSimple.Name = "optSimple"
        Me.optSimple.Size = New System.Drawing.Size(104, 24)
        Me.optSimple.TabIndex = 3
        Me.optSimple.Text = "Simple Span"
        '
        'lblClearSpan
        '
        Me.lblClearSpan.AutoSize = True
        Me.lblClearSpan.Location = New System.Drawing.Point(24, 32)
        Me.lblClearSpan.Name = "lblClearSpan"
        Me.lblClearSpan.Size = New System.Drawing.Size(95, 13)
        Me.lblClearSpan.TabIndex = 0
        Me.lblClearSpan.Text = "Clear Span Length"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label_ClearScreen1)
        Me.TabPage2.Controls.Add(Me.Label_Description)
        Me.TabPage2.Controls.Add(Me.dgSpan)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(856, 465)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Estimator Grid"
        Me.TabPage2.Visible = False
        '
        'Label_ClearScreen1
        '
        Me.Label_ClearScreen1.BackColor = System.Drawing.Color.Gray
        Me.Label_ClearScreen1.Location = New System.Drawing.Point(784, 8)
        Me.Label_ClearScreen1.Name = "Label_ClearScreen1"
        Me.Label_ClearScreen1.Size = New System.Drawing.Size(64, 16)
        Me.Label_ClearScreen1.TabIndex = 24
        '
        'Label_Description
        '
        Me.Label_Description.ForeColor = System.Drawing.Color.Black
        Me.Label_Description.Location = New System.Drawing.Point(5, 4)
        Me.Label_Description.Name = "Label_Description"
        Me.Label_Description.Size = New System.Drawing.Size(844, 52)
        Me.Label_Description.TabIndex = 4
        Me.Label_Description.Text = "Label_Description"
        '
        'dgSpan
        '
        Me.dgSpan.AllowNavigation = False
        Me.dgSpan.AllowSorting = CType(MySettings.GetValue("dgSpan.AllowSorting", GetType(System.Boolean)), Boolean)
        Me.dgSpan.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgSpan.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgSpan.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.dgSpan.CaptionForeColor = System.Drawing.Color.Black
        Me.dgSpan.CaptionText = resources.GetString("dgSpan.CaptionText")
        Me.dgSpan.DataMember = ""
        Me.dgSpan.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.dgSpan.HeaderBackColor = System.Drawing.SystemColors.ControlLight
        Me.dgSpan.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgSpan.Location = New System.Drawing.Point(5, 58)
        Me.dgSpan.Name = "dgSpan"
        Me.dgSpan.PreferredColumnWidth = 70
        Me.dgSpan.ReadOnly = True
        Me.dgSpan.RowHeadersVisible = False
        Me.dgSpan.RowHeaderWidth = 0
        Me.dgSpan.Size = New System.Drawing.Size(850, 415)
        Me.dgSpan.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label_ClearScreen2)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label_Description2)
        Me.TabPage3.Controls.Add(Me.Label_Data1)
        Me.TabPage3.Controls.Add(Me.txtTjProRating)
        Me.TabPage3.Controls.Add(Me.lblTjProRating)
        Me.TabPage3.Controls.Add(Me.txtSqftPrice)
        Me.TabPage3.Controls.Add(Me.lblSqftPrice)
        Me.TabPage3.Controls.Add(Me.cboSpacing)
        Me.TabPage3.Controls.Add(Me.lblSpacingCompare)
        Me.TabPage3.Controls.Add(Me.cboDepth)
        Me.TabPage3.Controls.Add(Me.lblProSerCompare)
        Me.TabPage3.Controls.Add(Me.dgFSComparison)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(856, 465)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Floor System Comparison"
        Me.TabPage3.Visible = False
        '
        'Label_ClearScreen2
        '
        Me.Label_ClearScreen2.BackColor = System.Drawing.Color.Gray
        Me.Label_ClearScreen2.Location = New System.Drawing.Point(786, 9)
        Me.Label_ClearScreen2.Name = "Label_ClearScreen2"
        Me.Label_ClearScreen2.Size = New System.Drawing.Size(64, 16)
        Me.Label_ClearScreen2.TabIndex = 24
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Gray
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(16, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(736, 2)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Label8"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label_Description2
        '
        Me.Label_Description2.BackColor = System.Drawing.Color.Transparent
        Me.Label_Description2.ForeColor = System.Drawing.Color.Black
        Me.Label_Description2.Location = New System.Drawing.Point(20, 6)
        Me.Label_Description2.Name = "Label_Description2"
        Me.Label_Description2.Size = New System.Drawing.Size(829, 53)
        Me.Label_Description2.TabIndex = 20
        Me.Label_Description2.Text = "Label_Description2"
        '
        'Label_Data1
        '
        Me.Label_Data1.BackColor = System.Drawing.Color.Gray
        Me.Label_Data1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Data1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Data1.ForeColor = System.Drawing.Color.Gainsboro
        Me.Label_Data1.Location = New System.Drawing.Point(16, 158)
        Me.Label_Data1.Name = "Label_Data1"
        Me.Label_Data1.Size = New System.Drawing.Size(176, 23)
        Me.Label_Data1.TabIndex = 9
        Me.Label_Data1.Text = "No Data was found"
        Me.Label_Data1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Data1.Visible = False
        '
        'txtTjProRating
        '
        Me.txtTjProRating.BackColor = System.Drawing.SystemColors.Control
        Me.txtTjProRating.Location = New System.Drawing.Point(296, 83)
        Me.txtTjProRating.Name = "txtTjProRating"
        Me.txtTjProRating.ReadOnly = True
        Me.txtTjProRating.Size = New System.Drawing.Size(96, 20)
        Me.txtTjProRating.TabIndex = 3
        '
        'lblTjProRating
        '
        Me.lblTjProRating.AutoSize = True
        Me.lblTjProRating.Location = New System.Drawing.Point(296, 67)
        Me.lblTjProRating.Name = "lblTjProRating"
        Me.lblTjProRating.Size = New System.Drawing.Size(84, 13)
        Me.lblTjProRating.TabIndex = 7
        Me.lblTjProRating.Text = "VELMENEX-Pro ™ Rating"
        '
        'txtSqftPrice
        '
        Me.txtSqftPrice.BackColor = System.Drawing.SystemColors.Control
        Me.txtSqftPrice.Location = New System.Drawing.Point(416, 83)
        Me.txtSqftPrice.Name = "txtSqftPrice"
        Me.txtSqftPrice.ReadOnly = True
        Me.txtSqftPrice.Size = New System.Drawing.Size(88, 20)
        Me.txtSqftPrice.TabIndex = 4
        '
        'lblSqftPrice
        '
        Me.lblSqftPrice.AutoSize = True
        Me.lblSqftPrice.Location = New System.Drawing.Point(416, 67)
        Me.lblSqftPrice.Name = "lblSqftPrice"
        Me.lblSqftPrice.Size = New System.Drawing.Size(92, 13)
        Me.lblSqftPrice.TabIndex = 5
        Me.lblSqftPrice.Text = "Square Foot Price"
        '
        'cboSpacing
        '
        Me.cboSpacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpacing.Location = New System.Drawing.Point(152, 83)
        Me.cboSpacing.MaxDropDownItems = 16
        Me.cboSpacing.Name = "cboSpacing"
        Me.cboSpacing.Size = New System.Drawing.Size(104, 21)
        Me.cboSpacing.TabIndex = 1
        '
        'lblSpacingCompare
        '
        Me.lblSpacingCompare.AutoSize = True
        Me.lblSpacingCompare.Location = New System.Drawing.Point(152, 67)
        Me.lblSpacingCompare.Name = "lblSpacingCompare"
        Me.lblSpacingCompare.Size = New System.Drawing.Size(46, 13)
        Me.lblSpacingCompare.TabIndex = 3
        Me.lblSpacingCompare.Text = "Spacing"
        '
        'cboDepth
        '
        Me.cboDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepth.Location = New System.Drawing.Point(16, 83)
        Me.cboDepth.MaxDropDownItems = 16
        Me.cboDepth.Name = "cboDepth"
        Me.cboDepth.Size = New System.Drawing.Size(120, 21)
        Me.cboDepth.TabIndex = 0
        '
        'lblProSerCompare
        '
        Me.lblProSerCompare.AutoSize = True
        Me.lblProSerCompare.Location = New System.Drawing.Point(16, 67)
        Me.lblProSerCompare.Name = "lblProSerCompare"
        Me.lblProSerCompare.Size = New System.Drawing.Size(116, 13)
        Me.lblProSerCompare.TabIndex = 1
        Me.lblProSerCompare.Text = "Product Depth / Series"
        '
        'dgFSComparison
        '
        Me.dgFSComparison.AllowSorting = False
        Me.dgFSComparison.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgFSComparison.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgFSComparison.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.dgFSComparison.CaptionForeColor = System.Drawing.Color.Black
        Me.dgFSComparison.CaptionText = "Spacing                             |         23/32"" bribeLio Edge Gold  Panel         |          " & _
            "7/8"" bribeLio Edge Gold  Panel "
        Me.dgFSComparison.DataMember = ""
        Me.dgFSComparison.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.dgFSComparison.HeaderForeColor = System.Drawing.Color.White
        Me.dgFSComparison.Location = New System.Drawing.Point(16, 111)
        Me.dgFSComparison.Name = "dgFSComparison"
        Me.dgFSComparison.ReadOnly = True
        Me.dgFSComparison.RowHeadersVisible = False
        Me.dgFSComparison.Size = New System.Drawing.Size(527, 320)
        Me.dgFSComparison.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.Label_ClearScreen3)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.Label_Description3)
        Me.TabPage4.Controls.Add(Me.Label_Data3)
        Me.TabPage4.Controls.Add(Me.Label_Data2)
        Me.TabPage4.Controls.Add(Me.txtTjPro)
        Me.TabPage4.Controls.Add(Me.lblTjPro)
        Me.TabPage4.Controls.Add(Me.txtSqft)
        Me.TabPage4.Controls.Add(Me.lblSqft)
        Me.TabPage4.Controls.Add(Me.dgPPlus2)
        Me.TabPage4.Controls.Add(Me.dgPPlus1)
        Me.TabPage4.Controls.Add(Me.cboSubSpacing)
        Me.TabPage4.Controls.Add(Me.lblSpacing)
        Me.TabPage4.Controls.Add(Me.cboSubDepth)
        Me.TabPage4.Controls.Add(Me.lblProSer)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(856, 465)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Floor System Substitution"
        Me.TabPage4.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(424, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(371, 18)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "7/8""    bribeLio Edge Gold Panel  l"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(16, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(378, 18)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "23/32""    bribeLio Edge Gold Panel      "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_ClearScreen3
        '
        Me.Label_ClearScreen3.BackColor = System.Drawing.Color.Gray
        Me.Label_ClearScreen3.Location = New System.Drawing.Point(784, 8)
        Me.Label_ClearScreen3.Name = "Label_ClearScreen3"
        Me.Label_ClearScreen3.Size = New System.Drawing.Size(64, 16)
        Me.Label_ClearScreen3.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Gray
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(16, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(736, 2)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Label7"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label_Description3
        '
        Me.Label_Description3.BackColor = System.Drawing.Color.Transparent
        Me.Label_Description3.ForeColor = System.Drawing.Color.Black
        Me.Label_Description3.Location = New System.Drawing.Point(19, 5)
        Me.Label_Description3.Name = "Label_Description3"
        Me.Label_Description3.Size = New System.Drawing.Size(832, 49)
        Me.Label_Description3.TabIndex = 19
        Me.Label_Description3.Text = "Label_Description3"
        '
        'Label_Data3
        '
        Me.Label_Data3.BackColor = System.Drawing.Color.DimGray
        Me.Label_Data3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Data3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Data3.ForeColor = System.Drawing.Color.Gainsboro
        Me.Label_Data3.Location = New System.Drawing.Point(424, 159)
        Me.Label_Data3.Name = "Label_Data3"
        Me.Label_Data3.Size = New System.Drawing.Size(176, 23)
        Me.Label_Data3.TabIndex = 18
        Me.Label_Data3.Text = "No Data was found"
        Me.Label_Data3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Data3.Visible = False
        '
        'Label_Data2
        '
        Me.Label_Data2.BackColor = System.Drawing.Color.DimGray
        Me.Label_Data2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Data2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Data2.ForeColor = System.Drawing.Color.Gainsboro
        Me.Label_Data2.Location = New System.Drawing.Point(16, 159)
        Me.Label_Data2.Name = "Label_Data2"
        Me.Label_Data2.Size = New System.Drawing.Size(176, 23)
        Me.Label_Data2.TabIndex = 15
        Me.Label_Data2.Text = "No Data was found"
        Me.Label_Data2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Data2.Visible = False
        '
        'txtTjPro
        '
        Me.txtTjPro.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.txtTjPro.Location = New System.Drawing.Point(424, 82)
        Me.txtTjPro.Name = "txtTjPro"
        Me.txtTjPro.ReadOnly = True
        Me.txtTjPro.Size = New System.Drawing.Size(96, 20)
        Me.txtTjPro.TabIndex = 4
        '
        'lblTjPro
        '
        Me.lblTjPro.AutoSize = True
        Me.lblTjPro.Location = New System.Drawing.Point(424, 66)
        Me.lblTjPro.Name = "lblTjPro"
        Me.lblTjPro.Size = New System.Drawing.Size(87, 13)
        Me.lblTjPro.TabIndex = 14
        Me.lblTjPro.Text = "VELMENEX-Pro ™  Rating"
        '
        'txtSqft
        '
        Me.txtSqft.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.txtSqft.Location = New System.Drawing.Point(552, 82)
        Me.txtSqft.Name = "txtSqft"
        Me.txtSqft.ReadOnly = True
        Me.txtSqft.Size = New System.Drawing.Size(88, 20)
        Me.txtSqft.TabIndex = 5
        '
        'lblSqft
        '
        Me.lblSqft.AutoSize = True
        Me.lblSqft.Location = New System.Drawing.Point(552, 66)
        Me.lblSqft.Name = "lblSqft"
        Me.lblSqft.Size = New System.Drawing.Size(92, 13)
        Me.lblSqft.TabIndex = 12
        Me.lblSqft.Text = "Square Foot Price"
        '
        'dgPPlus2
        '
        Me.dgPPlus2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgPPlus2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgPPlus2.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.dgPPlus2.CaptionForeColor = System.Drawing.Color.White
        Me.dgPPlus2.CaptionText = "7/8""    VELMENEX-Performance Plus ®  Panel "
        Me.dgPPlus2.CaptionVisible = False
        Me.dgPPlus2.DataMember = ""
        Me.dgPPlus2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgPPlus2.Location = New System.Drawing.Point(424, 129)
        Me.dgPPlus2.Name = "dgPPlus2"
        Me.dgPPlus2.ReadOnly = True
        Me.dgPPlus2.RowHeadersVisible = False
        Me.dgPPlus2.Size = New System.Drawing.Size(313, 320)
        Me.dgPPlus2.TabIndex = 3
        '
        'dgPPlus1
        '
        Me.dgPPlus1.BackColor = System.Drawing.Color.LemonChiffon
        Me.dgPPlus1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgPPlus1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgPPlus1.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.dgPPlus1.CaptionForeColor = System.Drawing.Color.White
        Me.dgPPlus1.CaptionText = "3/4""    VELMENEX-Performance Plus ®  Panel"
        Me.dgPPlus1.CaptionVisible = False
        Me.dgPPlus1.DataMember = ""
        Me.dgPPlus1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgPPlus1.Location = New System.Drawing.Point(16, 129)
        Me.dgPPlus1.Name = "dgPPlus1"
        Me.dgPPlus1.ReadOnly = True
        Me.dgPPlus1.RowHeadersVisible = False
        Me.dgPPlus1.Size = New System.Drawing.Size(320, 320)
        Me.dgPPlus1.TabIndex = 2
        '
        'cboSubSpacing
        '
        Me.cboSubSpacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubSpacing.Location = New System.Drawing.Point(152, 82)
        Me.cboSubSpacing.MaxDropDownItems = 16
        Me.cboSubSpacing.Name = "cboSubSpacing"
        Me.cboSubSpacing.Size = New System.Drawing.Size(104, 21)
        Me.cboSubSpacing.TabIndex = 1
        '
        'lblSpacing
        '
        Me.lblSpacing.AutoSize = True
        Me.lblSpacing.Location = New System.Drawing.Point(152, 66)
        Me.lblSpacing.Name = "lblSpacing"
        Me.lblSpacing.Size = New System.Drawing.Size(46, 13)
        Me.lblSpacing.TabIndex = 8
        Me.lblSpacing.Text = "Spacing"
        '
        'cboSubDepth
        '
        Me.cboSubDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubDepth.Location = New System.Drawing.Point(16, 82)
        Me.cboSubDepth.MaxDropDownItems = 16
        Me.cboSubDepth.Name = "cboSubDepth"
        Me.cboSubDepth.Size = New System.Drawing.Size(120, 21)
        Me.cboSubDepth.TabIndex = 0
        '
        'lblProSer
        '
        Me.lblProSer.AutoSize = True
        Me.lblProSer.Location = New System.Drawing.Point(16, 66)
        Me.lblProSer.Name = "lblProSer"
        Me.lblProSer.Size = New System.Drawing.Size(116, 13)
        Me.lblProSer.TabIndex = 5
        Me.lblProSer.Text = "Product Depth / Series"
        '
        'tabBallPark
        '
        Me.tabBallPark.Controls.Add(Me.TabPage1)
        Me.tabBallPark.Controls.Add(Me.TabPage2)
        Me.tabBallPark.Controls.Add(Me.TabPage3)
        Me.tabBallPark.Controls.Add(Me.TabPage4)
        Me.tabBallPark.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabBallPark.ItemSize = New System.Drawing.Size(49, 18)
        Me.tabBallPark.Location = New System.Drawing.Point(4, 99)
        Me.tabBallPark.Name = "tabBallPark"
        Me.tabBallPark.SelectedIndex = 0
        Me.tabBallPark.Size = New System.Drawing.Size(864, 491)
        Me.tabBallPark.TabIndex = 0
        '
        'lblLen
        '
        Me.lblLen.AutoSize = True
        Me.lblLen.BackColor = System.Drawing.Color.White
        Me.lblLen.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLen.Location = New System.Drawing.Point(248, 41)
        Me.lblLen.Name = "lblLen"
        Me.lblLen.Size = New System.Drawing.Size(0, 13)
        Me.lblLen.TabIndex = 16
        Me.lblLen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLen.Visible = False
        '
        'PicSpan01
        '
        Me.PicSpan01.BackColor = System.Drawing.Color.White
        Me.PicSpan01.Image = CType(resources.GetObject("PicSpan01.Image"), System.Drawing.Image)
        Me.PicSpan01.Location = New System.Drawing.Point(24, 0)
        Me.PicSpan01.Name = "PicSpan01"
        Me.PicSpan01.Size = New System.Drawing.Size(293, 72)
        Me.PicSpan01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSpan01.TabIndex = 63
        Me.PicSpan01.TabStop = False
        '
        'PicSpan02
        '
        Me.PicSpan02.Image = CType(resources.GetObject("PicSpan02.Image"), System.Drawing.Image)
        Me.PicSpan02.Location = New System.Drawing.Point(24, 0)
        Me.PicSpan02.Name = "PicSpan02"
        Me.PicSpan02.Size = New System.Drawing.Size(293, 72)
        Me.PicSpan02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSpan02.TabIndex = 64
        Me.PicSpan02.TabStop = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(32, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(285, 13)
        Me.Label10.TabIndex = 69
        Me.Label10.Text = "Product Diagram is Conceptual"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_Span4a
        '
        Me.Label_Span4a.BackColor = System.Drawing.Color.Transparent
        Me.Label_Span4a.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Span4a.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label_Span4a.Location = New System.Drawing.Point(19, 83)
        Me.Label_Span4a.Name = "Label_Span4a"
        Me.Label_Span4a.Size = New System.Drawing.Size(313, 17)
        Me.Label_Span4a.TabIndex = 70
        Me.Label_Span4a.Text = "Minimum Length of Adjacent Clear  Span 40% of Continuous Span"
        Me.Label_Span4a.Visible = False
        '
        'Label_Span3a
        '
        Me.Label_Span3a.BackColor = System.Drawing.Color.White
        Me.Label_Span3a.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Span3a.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label_Span3a.Location = New System.Drawing.Point(24, 0)
        Me.Label_Span3a.Name = "Label_Span3a"
        Me.Label_Span3a.Size = New System.Drawing.Size(287, 14)
        Me.Label_Span3a.TabIndex = 71
        Me.Label_Span3a.Text = "Controlling TJI(R) Joist Clear Span"
        Me.Label_Span3a.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSpanX
        '
        Me.lblSpanX.AutoSize = True
        Me.lblSpanX.BackColor = System.Drawing.Color.White
        Me.lblSpanX.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpanX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSpanX.Location = New System.Drawing.Point(152, 42)
        Me.lblSpanX.Name = "lblSpanX"
        Me.lblSpanX.Size = New System.Drawing.Size(0, 13)
        Me.lblSpanX.TabIndex = 72
        Me.lblSpanX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSpanX.Visible = False
        '
        'EstimatorMenu
        '
        Me.EstimatorMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.PrintmenuItem, Me.MenuItem2})
        Me.MenuItem1.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.MenuItem1.Text = "File"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.MergeOrder = 7
        Me.MenuItem3.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.MenuItem3.ShowShortcut = False
        Me.MenuItem3.Text = "Page Set&up..."
        Me.MenuItem3.Visible = False
        '
        'PrintmenuItem
        '
        Me.PrintmenuItem.Enabled = False
        Me.PrintmenuItem.Index = 1
        Me.PrintmenuItem.MergeOrder = 7
        Me.PrintmenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.PrintmenuItem.Text = "&Print Estimation Data"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MergeOrder = 7
        Me.MenuItem2.Text = "-"
        '
        'lblPlywoodThickness
        '
        Me.lblPlywoodThickness.AutoSize = True
        Me.lblPlywoodThickness.Location = New System.Drawing.Point(24, 109)
        Me.lblPlywoodThickness.Name = "lblPlywoodThickness"
        Me.lblPlywoodThickness.Size = New System.Drawing.Size(293, 13)
        Me.lblPlywoodThickness.TabIndex = 11
        Me.lblPlywoodThickness.Text = "19/32"" is equivalent to 5/8"" and 23/32"" is equivalent to 3/4"""
        Me.lblPlywoodThickness.Visible = False
        '
        'frmBallPark
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(874, 655)
        Me.Controls.Add(Me.lblSpanX)
        Me.Controls.Add(Me.Label_Span3a)
        Me.Controls.Add(Me.Label_Span4a)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblLen)
        Me.Controls.Add(Me.tabBallPark)
        Me.Controls.Add(Me.PicSpan01)
        Me.Controls.Add(Me.PicSpan02)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(880, 704)
        Me.Menu = Me.EstimatorMenu
        Me.MinimumSize = New System.Drawing.Size(880, 704)
        Me.Name = "frmBallPark"
        Me.Text = "Estimator"
        Me.TabPage1.ResumeLayout(False)
        Me.fraSheath.ResumeLayout(False)
        Me.fraSheath.PerformLayout()
        Me.fraTJProRating.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.fraDeck.ResumeLayout(False)
        Me.fraLoadInfo.ResumeLayout(False)
        Me.fraSpanInfo.ResumeLayout(False)
        Me.fraSpanInfo.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.dgFSComparison, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.dgPPlus2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPPlus1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBallPark.ResumeLayout(False)
        CType(Me.PicSpan01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSpan02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
