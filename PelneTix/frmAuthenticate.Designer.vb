Partial Public Class frmAuthenticate
    Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Authorize As System.Windows.Forms.Button
    Friend WithEvents Button_Exit As System.Windows.Forms.Button
	Friend WithEvents TextBox_AuthorizationCode As System.Windows.Forms.TextBox
	Friend WithEvents TextBox_SiteCode As System.Windows.Forms.TextBox
	Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents Button_EMail_Authorization As System.Windows.Forms.Button
    Friend WithEvents txtRegDirections As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuthenticate))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox_AuthorizationCode = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextBox_SiteCode = New System.Windows.Forms.TextBox
        Me.Label_Status = New System.Windows.Forms.Label
        Me.Button_Authorize = New System.Windows.Forms.Button
        Me.Button_Exit = New System.Windows.Forms.Button
        Me.Button_EMail_Authorization = New System.Windows.Forms.Button
        Me.txtRegDirections = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox_AuthorizationCode)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 64)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Enter your Registration Code ...."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, -64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(464, 59)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(24, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(416, 26)
        Me.TextBox1.TabIndex = 2
        '
        'TextBox_AuthorizationCode
        '
        Me.TextBox_AuthorizationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_AuthorizationCode.Location = New System.Drawing.Point(24, 24)
        Me.TextBox_AuthorizationCode.Name = "TextBox_AuthorizationCode"
        Me.TextBox_AuthorizationCode.Size = New System.Drawing.Size(442, 26)
        Me.TextBox_AuthorizationCode.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox_SiteCode)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 64)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Your Site Code is "
        '
        'TextBox_SiteCode
        '
        Me.TextBox_SiteCode.BackColor = System.Drawing.Color.White
        Me.TextBox_SiteCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_SiteCode.Location = New System.Drawing.Point(24, 24)
        Me.TextBox_SiteCode.Name = "TextBox_SiteCode"
        Me.TextBox_SiteCode.ReadOnly = True
        Me.TextBox_SiteCode.Size = New System.Drawing.Size(442, 26)
        Me.TextBox_SiteCode.TabIndex = 4
        Me.TextBox_SiteCode.Text = "123-456-789"
        '
        'Label_Status
        '
        Me.Label_Status.BackColor = System.Drawing.Color.Transparent
        Me.Label_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Status.ForeColor = System.Drawing.Color.Black
        Me.Label_Status.Location = New System.Drawing.Point(24, 8)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(456, 23)
        Me.Label_Status.TabIndex = 3
        Me.Label_Status.Text = "Label_Status"
        Me.Label_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button_Authorize
        '
        Me.Button_Authorize.BackColor = System.Drawing.SystemColors.Control
        Me.Button_Authorize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Authorize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Authorize.ForeColor = System.Drawing.Color.Black
        Me.Button_Authorize.Location = New System.Drawing.Point(216, 432)
        Me.Button_Authorize.Name = "Button_Authorize"
        Me.Button_Authorize.Size = New System.Drawing.Size(80, 32)
        Me.Button_Authorize.TabIndex = 8
        Me.Button_Authorize.Text = "Register"
        Me.Button_Authorize.UseVisualStyleBackColor = False
        '
        'Button_Exit
        '
        Me.Button_Exit.BackColor = System.Drawing.SystemColors.Control
        Me.Button_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Exit.ForeColor = System.Drawing.Color.Black
        Me.Button_Exit.Location = New System.Drawing.Point(320, 432)
        Me.Button_Exit.Name = "Button_Exit"
        Me.Button_Exit.Size = New System.Drawing.Size(64, 32)
        Me.Button_Exit.TabIndex = 9
        Me.Button_Exit.Text = "Cancel"
        Me.Button_Exit.UseVisualStyleBackColor = False
        '
        'Button_EMail_Authorization
        '
        Me.Button_EMail_Authorization.BackColor = System.Drawing.SystemColors.Control
        Me.Button_EMail_Authorization.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_EMail_Authorization.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_EMail_Authorization.ForeColor = System.Drawing.Color.Black
        Me.Button_EMail_Authorization.Location = New System.Drawing.Point(120, 432)
        Me.Button_EMail_Authorization.Name = "Button_EMail_Authorization"
        Me.Button_EMail_Authorization.Size = New System.Drawing.Size(72, 32)
        Me.Button_EMail_Authorization.TabIndex = 10
        Me.Button_EMail_Authorization.Text = "Email File"
        Me.Button_EMail_Authorization.UseVisualStyleBackColor = False
        '
        'txtRegDirections
        '
        Me.txtRegDirections.BackColor = System.Drawing.Color.White
        Me.txtRegDirections.Location = New System.Drawing.Point(24, 208)
        Me.txtRegDirections.Name = "txtRegDirections"
        Me.txtRegDirections.ReadOnly = True
        Me.txtRegDirections.Size = New System.Drawing.Size(472, 208)
        Me.txtRegDirections.TabIndex = 11
        Me.txtRegDirections.Text = resources.GetString("txtRegDirections.Text")
        Me.txtRegDirections.WordWrap = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 192)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(456, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "To Register Comparis® you can:"
        '
        'frmAuthenticate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(509, 528)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRegDirections)
        Me.Controls.Add(Me.Button_EMail_Authorization)
        Me.Controls.Add(Me.Button_Exit)
        Me.Controls.Add(Me.Button_Authorize)
        Me.Controls.Add(Me.Label_Status)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAuthenticate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comparis® Registration"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
