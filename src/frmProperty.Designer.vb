<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProperty
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProperty))
        Me.txtZIP = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboState = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblProperty = New System.Windows.Forms.Label
        Me.dtLossDate = New System.Windows.Forms.DateTimePicker
        Me.lblDate = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtAdjuster = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtClaimNumber = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPolicyNumber = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSalesTaxRate = New System.Windows.Forms.TextBox
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboStatement = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboCompany = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnStatement = New System.Windows.Forms.Button
        Me.btnCompanyInfo = New System.Windows.Forms.Button
        Me.grpDepreciation = New System.Windows.Forms.GroupBox
        Me.rdoConditionBasis = New System.Windows.Forms.RadioButton
        Me.rdoAgeBasis = New System.Windows.Forms.RadioButton
        Me.grpOverheadProfit = New System.Windows.Forms.GroupBox
        Me.chkSalesTaxPlus = New System.Windows.Forms.CheckBox
        Me.chkCumulative = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtProfit = New System.Windows.Forms.NumericUpDown
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtOverhead = New System.Windows.Forms.NumericUpDown
        Me.chkPictures = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpDepreciation.SuspendLayout()
        Me.grpOverheadProfit.SuspendLayout()
        CType(Me.txtProfit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOverhead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtZIP
        '
        Me.txtZIP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZIP.Location = New System.Drawing.Point(439, 124)
        Me.txtZIP.Name = "txtZIP"
        Me.txtZIP.Size = New System.Drawing.Size(66, 23)
        Me.txtZIP.TabIndex = 28
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(436, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 16)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Loss ZIP"
        '
        'cboState
        '
        Me.cboState.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.FormattingEnabled = True
        Me.cboState.Items.AddRange(New Object() {"AK", "AL", "AR", "AZ", "CA", "CO", "CT", "DE", "FL", "GA", "HI", "IA", "ID", "IL", "IN", "KS", "KY", "LA", "MA", "MD", "ME", "MI", "MN", "MO", "MS", "MT", "NC", "ND", "NE", "NH", "NJ", "NM", "NV", "NY", "OH", "OK", "OR", "PA", "RI", "SC", "SD", "TN", "TX", "UT", "VA", "VT", "WA", "WI", "WV", "WY"})
        Me.cboState.Location = New System.Drawing.Point(347, 124)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(86, 24)
        Me.cboState.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(344, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Loss State"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Loss City"
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(18, 125)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(323, 23)
        Me.txtCity.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 16)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Loss Address"
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(15, 79)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(490, 23)
        Me.txtAddress.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Policy Holder"
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(15, 38)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(317, 23)
        Me.txtName.TabIndex = 20
        '
        'lblProperty
        '
        Me.lblProperty.AutoSize = True
        Me.lblProperty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProperty.Location = New System.Drawing.Point(23, 23)
        Me.lblProperty.Name = "lblProperty"
        Me.lblProperty.Size = New System.Drawing.Size(132, 19)
        Me.lblProperty.TabIndex = 31
        Me.lblProperty.Text = "Property Name"
        '
        'dtLossDate
        '
        Me.dtLossDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtLossDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtLossDate.Location = New System.Drawing.Point(21, 328)
        Me.dtLossDate.Name = "dtLossDate"
        Me.dtLossDate.Size = New System.Drawing.Size(132, 23)
        Me.dtLossDate.TabIndex = 41
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(18, 309)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(78, 16)
        Me.lblDate.TabIndex = 40
        Me.lblDate.Text = "Date of Loss"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 258)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 16)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Adjusters Name"
        '
        'txtAdjuster
        '
        Me.txtAdjuster.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjuster.Location = New System.Drawing.Point(21, 277)
        Me.txtAdjuster.Name = "txtAdjuster"
        Me.txtAdjuster.Size = New System.Drawing.Size(317, 23)
        Me.txtAdjuster.TabIndex = 38
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 156)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 16)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Policy Number"
        '
        'txtClaimNumber
        '
        Me.txtClaimNumber.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaimNumber.Location = New System.Drawing.Point(19, 232)
        Me.txtClaimNumber.Name = "txtClaimNumber"
        Me.txtClaimNumber.Size = New System.Drawing.Size(167, 23)
        Me.txtClaimNumber.TabIndex = 36
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 213)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 16)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Claim Number"
        '
        'txtPolicyNumber
        '
        Me.txtPolicyNumber.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPolicyNumber.Location = New System.Drawing.Point(19, 175)
        Me.txtPolicyNumber.Name = "txtPolicyNumber"
        Me.txtPolicyNumber.Size = New System.Drawing.Size(208, 23)
        Me.txtPolicyNumber.TabIndex = 34
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(408, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 16)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Sales Tax Rate"
        '
        'txtSalesTaxRate
        '
        Me.txtSalesTaxRate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesTaxRate.Location = New System.Drawing.Point(411, 175)
        Me.txtSalesTaxRate.Name = "txtSalesTaxRate"
        Me.txtSalesTaxRate.Size = New System.Drawing.Size(94, 23)
        Me.txtSalesTaxRate.TabIndex = 32
        Me.txtSalesTaxRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(801, 559)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(122, 53)
        Me.btnSave.TabIndex = 44
        Me.btnSave.Text = "Save Changes"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(40, 156)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(118, 16)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "Opening Statement"
        '
        'cboStatement
        '
        Me.cboStatement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatement.FormattingEnabled = True
        Me.cboStatement.Location = New System.Drawing.Point(43, 175)
        Me.cboStatement.Name = "cboStatement"
        Me.cboStatement.Size = New System.Drawing.Size(295, 24)
        Me.cboStatement.TabIndex = 47
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 16)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Company Info"
        '
        'cboCompany
        '
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(39, 34)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(295, 24)
        Me.cboCompany.TabIndex = 45
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.txtAddress)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtLossDate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblDate)
        Me.GroupBox1.Controls.Add(Me.cboState)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtAdjuster)
        Me.GroupBox1.Controls.Add(Me.txtZIP)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtSalesTaxRate)
        Me.GroupBox1.Controls.Add(Me.txtClaimNumber)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtPolicyNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(525, 380)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnStatement)
        Me.GroupBox2.Controls.Add(Me.cboCompany)
        Me.GroupBox2.Controls.Add(Me.btnCompanyInfo)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cboStatement)
        Me.GroupBox2.Location = New System.Drawing.Point(560, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(363, 260)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        '
        'btnStatement
        '
        Me.btnStatement.Image = CType(resources.GetObject("btnStatement.Image"), System.Drawing.Image)
        Me.btnStatement.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStatement.Location = New System.Drawing.Point(85, 213)
        Me.btnStatement.Name = "btnStatement"
        Me.btnStatement.Size = New System.Drawing.Size(201, 32)
        Me.btnStatement.TabIndex = 52
        Me.btnStatement.Text = "Manage Opening Statements"
        Me.btnStatement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStatement.UseVisualStyleBackColor = True
        '
        'btnCompanyInfo
        '
        Me.btnCompanyInfo.Image = CType(resources.GetObject("btnCompanyInfo.Image"), System.Drawing.Image)
        Me.btnCompanyInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompanyInfo.Location = New System.Drawing.Point(85, 70)
        Me.btnCompanyInfo.Name = "btnCompanyInfo"
        Me.btnCompanyInfo.Size = New System.Drawing.Size(201, 32)
        Me.btnCompanyInfo.TabIndex = 51
        Me.btnCompanyInfo.Text = "Manage Company Info"
        Me.btnCompanyInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCompanyInfo.UseVisualStyleBackColor = True
        '
        'grpDepreciation
        '
        Me.grpDepreciation.Controls.Add(Me.rdoConditionBasis)
        Me.grpDepreciation.Controls.Add(Me.rdoAgeBasis)
        Me.grpDepreciation.Location = New System.Drawing.Point(560, 323)
        Me.grpDepreciation.Name = "grpDepreciation"
        Me.grpDepreciation.Size = New System.Drawing.Size(363, 114)
        Me.grpDepreciation.TabIndex = 51
        Me.grpDepreciation.TabStop = False
        Me.grpDepreciation.Text = "How is Depreciation to be calculated?"
        '
        'rdoConditionBasis
        '
        Me.rdoConditionBasis.Location = New System.Drawing.Point(27, 61)
        Me.rdoConditionBasis.Name = "rdoConditionBasis"
        Me.rdoConditionBasis.Size = New System.Drawing.Size(272, 47)
        Me.rdoConditionBasis.TabIndex = 2
        Me.rdoConditionBasis.TabStop = True
        Me.rdoConditionBasis.Text = "Based on Item Condition (range 1 to 10, where 1 is poor and 10 is excellent)"
        Me.rdoConditionBasis.UseVisualStyleBackColor = True
        '
        'rdoAgeBasis
        '
        Me.rdoAgeBasis.AutoSize = True
        Me.rdoAgeBasis.Location = New System.Drawing.Point(27, 35)
        Me.rdoAgeBasis.Name = "rdoAgeBasis"
        Me.rdoAgeBasis.Size = New System.Drawing.Size(220, 20)
        Me.rdoAgeBasis.TabIndex = 1
        Me.rdoAgeBasis.TabStop = True
        Me.rdoAgeBasis.Text = "Based on Age and Life Expectancy"
        Me.rdoAgeBasis.UseVisualStyleBackColor = True
        '
        'grpOverheadProfit
        '
        Me.grpOverheadProfit.Controls.Add(Me.chkSalesTaxPlus)
        Me.grpOverheadProfit.Controls.Add(Me.chkCumulative)
        Me.grpOverheadProfit.Controls.Add(Me.Label17)
        Me.grpOverheadProfit.Controls.Add(Me.txtProfit)
        Me.grpOverheadProfit.Controls.Add(Me.Label16)
        Me.grpOverheadProfit.Controls.Add(Me.txtOverhead)
        Me.grpOverheadProfit.Location = New System.Drawing.Point(560, 443)
        Me.grpOverheadProfit.Name = "grpOverheadProfit"
        Me.grpOverheadProfit.Size = New System.Drawing.Size(363, 103)
        Me.grpOverheadProfit.TabIndex = 54
        Me.grpOverheadProfit.TabStop = False
        Me.grpOverheadProfit.Text = "Overhead and Profit"
        '
        'chkSalesTaxPlus
        '
        Me.chkSalesTaxPlus.AutoSize = True
        Me.chkSalesTaxPlus.Location = New System.Drawing.Point(162, 66)
        Me.chkSalesTaxPlus.Name = "chkSalesTaxPlus"
        Me.chkSalesTaxPlus.Size = New System.Drawing.Size(173, 20)
        Me.chkSalesTaxPlus.TabIndex = 57
        Me.chkSalesTaxPlus.Text = "Apply on top of Sales Tax"
        Me.chkSalesTaxPlus.UseVisualStyleBackColor = True
        '
        'chkCumulative
        '
        Me.chkCumulative.AutoSize = True
        Me.chkCumulative.Location = New System.Drawing.Point(162, 48)
        Me.chkCumulative.Name = "chkCumulative"
        Me.chkCumulative.Size = New System.Drawing.Size(124, 20)
        Me.chkCumulative.TabIndex = 56
        Me.chkCumulative.Text = "Make Cumulative"
        Me.chkCumulative.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(94, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 16)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "Profit %"
        '
        'txtProfit
        '
        Me.txtProfit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProfit.Location = New System.Drawing.Point(97, 48)
        Me.txtProfit.Name = "txtProfit"
        Me.txtProfit.Size = New System.Drawing.Size(47, 22)
        Me.txtProfit.TabIndex = 54
        Me.txtProfit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 29)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 16)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Overhead %"
        '
        'txtOverhead
        '
        Me.txtOverhead.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverhead.Location = New System.Drawing.Point(16, 48)
        Me.txtOverhead.Name = "txtOverhead"
        Me.txtOverhead.Size = New System.Drawing.Size(47, 22)
        Me.txtOverhead.TabIndex = 3
        Me.txtOverhead.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPictures
        '
        Me.chkPictures.AutoSize = True
        Me.chkPictures.Location = New System.Drawing.Point(33, 472)
        Me.chkPictures.Name = "chkPictures"
        Me.chkPictures.Size = New System.Drawing.Size(199, 20)
        Me.chkPictures.TabIndex = 55
        Me.chkPictures.Text = "Include Pictures in this Project"
        Me.chkPictures.UseVisualStyleBackColor = True
        '
        'frmProperty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 624)
        Me.Controls.Add(Me.chkPictures)
        Me.Controls.Add(Me.grpOverheadProfit)
        Me.Controls.Add(Me.grpDepreciation)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblProperty)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmProperty"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Project Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpDepreciation.ResumeLayout(False)
        Me.grpDepreciation.PerformLayout()
        Me.grpOverheadProfit.ResumeLayout(False)
        Me.grpOverheadProfit.PerformLayout()
        CType(Me.txtProfit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOverhead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtZIP As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboState As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblProperty As System.Windows.Forms.Label
    Friend WithEvents dtLossDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAdjuster As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtClaimNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPolicyNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSalesTaxRate As System.Windows.Forms.TextBox
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboStatement As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnStatement As System.Windows.Forms.Button
    Friend WithEvents btnCompanyInfo As System.Windows.Forms.Button
    Friend WithEvents grpDepreciation As System.Windows.Forms.GroupBox
    Friend WithEvents rdoConditionBasis As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAgeBasis As System.Windows.Forms.RadioButton
    Friend WithEvents grpOverheadProfit As System.Windows.Forms.GroupBox
    Friend WithEvents chkSalesTaxPlus As System.Windows.Forms.CheckBox
    Friend WithEvents chkCumulative As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtProfit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtOverhead As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPictures As System.Windows.Forms.CheckBox
End Class
