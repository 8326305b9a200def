<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuy
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    InitializeComponent()
  End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(Disposing)
  End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
  Public ToolTip1 As System.Windows.Forms.ToolTip
  Public WithEvents imgTitle As System.Windows.Forms.PictureBox
  Public WithEvents Line5 As System.Windows.Forms.Label
  Public WithEvents Line4 As System.Windows.Forms.Label
  Public WithEvents Line3 As System.Windows.Forms.Label
  Public WithEvents Line1 As System.Windows.Forms.Label
  Public WithEvents Line2 As System.Windows.Forms.Label
  Public WithEvents lblVersion As System.Windows.Forms.Label
  Public WithEvents lbCopyright As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBuy))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.imgTitle = New System.Windows.Forms.PictureBox()
    Me.Line5 = New System.Windows.Forms.Label()
    Me.Line4 = New System.Windows.Forms.Label()
    Me.Line3 = New System.Windows.Forms.Label()
    Me.Line1 = New System.Windows.Forms.Label()
    Me.Line2 = New System.Windows.Forms.Label()
    Me.lblVersion = New System.Windows.Forms.Label()
    Me.lbCopyright = New System.Windows.Forms.Label()
    Me._fraPro_2 = New System.Windows.Forms.Panel()
    Me.chkBoxCoupon = New System.Windows.Forms.CheckBox()
    Me.txtCoupon = New System.Windows.Forms.TextBox()
    Me.lblCoupon = New System.Windows.Forms.Label()
    Me.txtEmail = New System.Windows.Forms.TextBox()
    Me.lblEmail = New System.Windows.Forms.Label()
    Me.txtName = New System.Windows.Forms.TextBox()
    Me.txtCompany = New System.Windows.Forms.TextBox()
    Me.lblPrompt = New System.Windows.Forms.Label()
    Me.lblName = New System.Windows.Forms.Label()
    Me.lblCompany = New System.Windows.Forms.Label()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.imgR = New System.Windows.Forms.PictureBox()
    CType(Me.imgTitle, System.ComponentModel.ISupportInitialize).BeginInit()
    Me._fraPro_2.SuspendLayout()
    CType(Me.imgR, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'imgTitle
    '
    Me.imgTitle.Cursor = System.Windows.Forms.Cursors.Default
    Me.imgTitle.Location = New System.Drawing.Point(238, 25)
    Me.imgTitle.Name = "imgTitle"
    Me.imgTitle.Size = New System.Drawing.Size(124, 35)
    Me.imgTitle.TabIndex = 11
    Me.imgTitle.TabStop = False
    '
    'Line5
    '
    Me.Line5.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
    Me.Line5.Location = New System.Drawing.Point(6, 80)
    Me.Line5.Name = "Line5"
    Me.Line5.Size = New System.Drawing.Size(378, 1)
    Me.Line5.TabIndex = 13
    '
    'Line4
    '
    Me.Line4.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
    Me.Line4.ForeColor = System.Drawing.Color.Black
    Me.Line4.Location = New System.Drawing.Point(384, 4)
    Me.Line4.Name = "Line4"
    Me.Line4.Size = New System.Drawing.Size(1, 335)
    Me.Line4.TabIndex = 14
    Me.Line4.Text = "Line4"
    '
    'Line3
    '
    Me.Line3.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
    Me.Line3.Location = New System.Drawing.Point(6, 4)
    Me.Line3.Name = "Line3"
    Me.Line3.Size = New System.Drawing.Size(1, 335)
    Me.Line3.TabIndex = 15
    '
    'Line1
    '
    Me.Line1.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
    Me.Line1.Location = New System.Drawing.Point(7, 4)
    Me.Line1.Name = "Line1"
    Me.Line1.Size = New System.Drawing.Size(377, 1)
    Me.Line1.TabIndex = 16
    '
    'Line2
    '
    Me.Line2.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(195, Byte), Integer))
    Me.Line2.Location = New System.Drawing.Point(6, 338)
    Me.Line2.Name = "Line2"
    Me.Line2.Size = New System.Drawing.Size(378, 1)
    Me.Line2.TabIndex = 17
    '
    'lblVersion
    '
    Me.lblVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblVersion.ForeColor = System.Drawing.Color.White
    Me.lblVersion.Location = New System.Drawing.Point(240, 59)
    Me.lblVersion.Name = "lblVersion"
    Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblVersion.Size = New System.Drawing.Size(119, 19)
    Me.lblVersion.TabIndex = 2
    Me.lblVersion.Tag = "Version"
    Me.lblVersion.Text = "Version"
    Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'lbCopyright
    '
    Me.lbCopyright.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.lbCopyright.Cursor = System.Windows.Forms.Cursors.Default
    Me.lbCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbCopyright.ForeColor = System.Drawing.Color.White
    Me.lbCopyright.Location = New System.Drawing.Point(14, 467)
    Me.lbCopyright.Name = "lbCopyright"
    Me.lbCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lbCopyright.Size = New System.Drawing.Size(366, 18)
    Me.lbCopyright.TabIndex = 1
    Me.lbCopyright.Tag = "Warning: ..."
    Me.lbCopyright.Text = "© Copyright 2007-2018 JALTELIN All Rights Reserved"
    '
    '_fraPro_2
    '
    Me._fraPro_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me._fraPro_2.Controls.Add(Me.chkBoxCoupon)
    Me._fraPro_2.Controls.Add(Me.txtCoupon)
    Me._fraPro_2.Controls.Add(Me.lblCoupon)
    Me._fraPro_2.Controls.Add(Me.txtEmail)
    Me._fraPro_2.Controls.Add(Me.lblEmail)
    Me._fraPro_2.Controls.Add(Me.txtName)
    Me._fraPro_2.Controls.Add(Me.txtCompany)
    Me._fraPro_2.Controls.Add(Me.lblPrompt)
    Me._fraPro_2.Controls.Add(Me.lblName)
    Me._fraPro_2.Controls.Add(Me.lblCompany)
    Me._fraPro_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._fraPro_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._fraPro_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me._fraPro_2.Location = New System.Drawing.Point(11, 86)
    Me._fraPro_2.Name = "_fraPro_2"
    Me._fraPro_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fraPro_2.Size = New System.Drawing.Size(370, 249)
    Me._fraPro_2.TabIndex = 18
    Me._fraPro_2.Text = "FraPro"
    '
    'chkBoxCoupon
    '
    Me.chkBoxCoupon.AutoSize = True
    Me.chkBoxCoupon.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkBoxCoupon.ForeColor = System.Drawing.Color.White
    Me.chkBoxCoupon.Location = New System.Drawing.Point(44, 182)
    Me.chkBoxCoupon.Name = "chkBoxCoupon"
    Me.chkBoxCoupon.Size = New System.Drawing.Size(180, 23)
    Me.chkBoxCoupon.TabIndex = 20
    Me.chkBoxCoupon.Text = "Enter Coupon Code"
    Me.chkBoxCoupon.UseVisualStyleBackColor = True
    '
    'txtCoupon
    '
    Me.txtCoupon.AcceptsReturn = True
    Me.txtCoupon.BackColor = System.Drawing.SystemColors.Window
    Me.txtCoupon.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtCoupon.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCoupon.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtCoupon.Location = New System.Drawing.Point(125, 211)
    Me.txtCoupon.MaxLength = 0
    Me.txtCoupon.Name = "txtCoupon"
    Me.txtCoupon.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtCoupon.Size = New System.Drawing.Size(228, 26)
    Me.txtCoupon.TabIndex = 18
    Me.txtCoupon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtCoupon.Visible = False
    '
    'lblCoupon
    '
    Me.lblCoupon.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.lblCoupon.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblCoupon.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCoupon.ForeColor = System.Drawing.Color.White
    Me.lblCoupon.Location = New System.Drawing.Point(0, 214)
    Me.lblCoupon.Name = "lblCoupon"
    Me.lblCoupon.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblCoupon.Size = New System.Drawing.Size(125, 19)
    Me.lblCoupon.TabIndex = 19
    Me.lblCoupon.Tag = ""
    Me.lblCoupon.Text = "Coupon Code:"
    Me.lblCoupon.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.lblCoupon.Visible = False
    '
    'txtEmail
    '
    Me.txtEmail.AcceptsReturn = True
    Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
    Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtEmail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtEmail.Location = New System.Drawing.Point(125, 144)
    Me.txtEmail.MaxLength = 0
    Me.txtEmail.Name = "txtEmail"
    Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtEmail.Size = New System.Drawing.Size(228, 26)
    Me.txtEmail.TabIndex = 16
    Me.txtEmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblEmail
    '
    Me.lblEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblEmail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblEmail.ForeColor = System.Drawing.Color.White
    Me.lblEmail.Location = New System.Drawing.Point(0, 147)
    Me.lblEmail.Name = "lblEmail"
    Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblEmail.Size = New System.Drawing.Size(125, 19)
    Me.lblEmail.TabIndex = 17
    Me.lblEmail.Tag = ""
    Me.lblEmail.Text = "Email Address:"
    Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtName
    '
    Me.txtName.AcceptsReturn = True
    Me.txtName.BackColor = System.Drawing.SystemColors.Window
    Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtName.Location = New System.Drawing.Point(125, 78)
    Me.txtName.MaxLength = 0
    Me.txtName.Name = "txtName"
    Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtName.Size = New System.Drawing.Size(228, 26)
    Me.txtName.TabIndex = 1
    Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txtCompany
    '
    Me.txtCompany.AcceptsReturn = True
    Me.txtCompany.BackColor = System.Drawing.SystemColors.Window
    Me.txtCompany.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtCompany.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCompany.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtCompany.Location = New System.Drawing.Point(125, 111)
    Me.txtCompany.MaxLength = 0
    Me.txtCompany.Name = "txtCompany"
    Me.txtCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtCompany.Size = New System.Drawing.Size(228, 26)
    Me.txtCompany.TabIndex = 2
    Me.txtCompany.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblPrompt
    '
    Me.lblPrompt.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPrompt.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPrompt.ForeColor = System.Drawing.Color.White
    Me.lblPrompt.Location = New System.Drawing.Point(7, -3)
    Me.lblPrompt.Name = "lblPrompt"
    Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPrompt.Size = New System.Drawing.Size(358, 78)
    Me.lblPrompt.TabIndex = 15
    Me.lblPrompt.Tag = "App Description"
    Me.lblPrompt.Text = "To purchase an SegmentR License Key, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "please" & _
    " enter your First and Last Name, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Company, and your Email Address..."
    Me.lblPrompt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblName
    '
    Me.lblName.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblName.ForeColor = System.Drawing.Color.White
    Me.lblName.Location = New System.Drawing.Point(0, 82)
    Me.lblName.Name = "lblName"
    Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblName.Size = New System.Drawing.Size(125, 19)
    Me.lblName.TabIndex = 12
    Me.lblName.Tag = "App Description"
    Me.lblName.Text = "Your Name:"
    Me.lblName.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblCompany
    '
    Me.lblCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.lblCompany.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblCompany.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCompany.ForeColor = System.Drawing.Color.White
    Me.lblCompany.Location = New System.Drawing.Point(0, 114)
    Me.lblCompany.Name = "lblCompany"
    Me.lblCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblCompany.Size = New System.Drawing.Size(125, 19)
    Me.lblCompany.TabIndex = 11
    Me.lblCompany.Tag = ""
    Me.lblCompany.Text = "Company:"
    Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'btnCancel
    '
    Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.None
    Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
    Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnCancel.Location = New System.Drawing.Point(285, 434)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnCancel.Size = New System.Drawing.Size(81, 28)
    Me.btnCancel.TabIndex = 4
    Me.btnCancel.Tag = "Cancel"
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    '
    'btnOK
    '
    Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.None
    Me.btnOK.BackColor = System.Drawing.SystemColors.Control
    Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnOK.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnOK.Location = New System.Drawing.Point(67, 434)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnOK.Size = New System.Drawing.Size(195, 28)
    Me.btnOK.TabIndex = 3
    Me.btnOK.Tag = ""
    Me.btnOK.Text = "Verify Purchase Info"
    Me.btnOK.UseVisualStyleBackColor = False
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.White
    Me.Label2.Location = New System.Drawing.Point(19, 350)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(358, 78)
    Me.Label2.TabIndex = 19
    Me.Label2.Tag = "App Description"
    Me.Label2.Text = "... then choose ""Verify Purchase Info"" " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(an Internet con" & _
    "nection is required). " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "After payment, your License Key wi" & _
    "ll be emailed to the address you entered above."
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'imgR
    '
    Me.imgR.Cursor = System.Windows.Forms.Cursors.Default
    Me.imgR.Image = CType(resources.GetObject("imgR.Image"), System.Drawing.Image)
    Me.imgR.Location = New System.Drawing.Point(57, 7)
    Me.imgR.Name = "imgR"
    Me.imgR.Size = New System.Drawing.Size(83, 71)
    Me.imgR.TabIndex = 28
    Me.imgR.TabStop = False
    '
    'frmBuy
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(392, 497)
    Me.Controls.Add(Me.imgR)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me._fraPro_2)
    Me.Controls.Add(Me.imgTitle)
    Me.Controls.Add(Me.Line5)
    Me.Controls.Add(Me.Line4)
    Me.Controls.Add(Me.Line3)
    Me.Controls.Add(Me.Line1)
    Me.Controls.Add(Me.Line2)
    Me.Controls.Add(Me.lblVersion)
    Me.Controls.Add(Me.lbCopyright)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmBuy"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Tag = ""
    Me.Text = "Buy SegmentR Now"
    CType(Me.imgTitle, System.ComponentModel.ISupportInitialize).EndInit()
    Me._fraPro_2.ResumeLayout(False)
    Me._fraPro_2.PerformLayout()
    CType(Me.imgR, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents _fraPro_2 As System.Windows.Forms.Panel
  Public WithEvents txtName As System.Windows.Forms.TextBox
  Public WithEvents txtCompany As System.Windows.Forms.TextBox
  Public WithEvents lblPrompt As System.Windows.Forms.Label
  Public WithEvents lblName As System.Windows.Forms.Label
  Public WithEvents lblCompany As System.Windows.Forms.Label
  Public WithEvents btnCancel As System.Windows.Forms.Button
  Public WithEvents btnOK As System.Windows.Forms.Button
  Public WithEvents txtEmail As System.Windows.Forms.TextBox
  Public WithEvents lblEmail As System.Windows.Forms.Label
  Public WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents imgR As System.Windows.Forms.PictureBox
  Friend WithEvents chkBoxCoupon As System.Windows.Forms.CheckBox
  Public WithEvents txtCoupon As System.Windows.Forms.TextBox
  Public WithEvents lblCoupon As System.Windows.Forms.Label
#End Region 
End Class
