<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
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
        Me.myTabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grpOverheadProfit = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtProfit = New System.Windows.Forms.NumericUpDown()
        Me.txtOverhead = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkSalesTaxPlus = New System.Windows.Forms.CheckBox()
        Me.chkCumulative = New System.Windows.Forms.CheckBox()
        Me.grpDepreciation = New System.Windows.Forms.GroupBox()
        Me.rdoConditionBasis = New System.Windows.Forms.RadioButton()
        Me.rdoAgeBasis = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSave1 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnSave3 = New System.Windows.Forms.Button()
        Me.chkPictures = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkPicturesZoom = New System.Windows.Forms.CheckBox()
        Me.myTabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpOverheadProfit.SuspendLayout()
        CType(Me.txtProfit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOverhead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDepreciation.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'myTabs
        '
        Me.myTabs.Controls.Add(Me.TabPage1)
        Me.myTabs.Controls.Add(Me.TabPage3)
        Me.myTabs.Location = New System.Drawing.Point(12, 17)
        Me.myTabs.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.myTabs.Name = "myTabs"
        Me.myTabs.SelectedIndex = 0
        Me.myTabs.Size = New System.Drawing.Size(684, 418)
        Me.myTabs.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpOverheadProfit)
        Me.TabPage1.Controls.Add(Me.grpDepreciation)
        Me.TabPage1.Controls.Add(Me.btnSave1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(676, 389)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Options"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grpOverheadProfit
        '
        Me.grpOverheadProfit.Controls.Add(Me.Label30)
        Me.grpOverheadProfit.Controls.Add(Me.Label28)
        Me.grpOverheadProfit.Controls.Add(Me.txtProfit)
        Me.grpOverheadProfit.Controls.Add(Me.txtOverhead)
        Me.grpOverheadProfit.Controls.Add(Me.Label26)
        Me.grpOverheadProfit.Controls.Add(Me.Label27)
        Me.grpOverheadProfit.Controls.Add(Me.chkSalesTaxPlus)
        Me.grpOverheadProfit.Controls.Add(Me.chkCumulative)
        Me.grpOverheadProfit.Location = New System.Drawing.Point(17, 173)
        Me.grpOverheadProfit.Name = "grpOverheadProfit"
        Me.grpOverheadProfit.Size = New System.Drawing.Size(504, 178)
        Me.grpOverheadProfit.TabIndex = 23
        Me.grpOverheadProfit.TabStop = False
        Me.grpOverheadProfit.Text = "Overhead and Profit"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(254, 113)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(237, 44)
        Me.Label30.TabIndex = 21
        Me.Label30.Text = "These are default values applied automatically to new projects; they can be over-" & _
            "ridden for each Project"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 28)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(104, 13)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "In New Estimates"
        '
        'txtProfit
        '
        Me.txtProfit.Location = New System.Drawing.Point(9, 113)
        Me.txtProfit.Name = "txtProfit"
        Me.txtProfit.Size = New System.Drawing.Size(51, 23)
        Me.txtProfit.TabIndex = 16
        Me.txtProfit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOverhead
        '
        Me.txtOverhead.Location = New System.Drawing.Point(9, 66)
        Me.txtOverhead.Name = "txtOverhead"
        Me.txtOverhead.Size = New System.Drawing.Size(51, 23)
        Me.txtOverhead.TabIndex = 14
        Me.txtOverhead.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 50)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(179, 16)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "Default Value for Overhead %"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 97)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(154, 16)
        Me.Label27.TabIndex = 17
        Me.Label27.Text = "Default Value for Profit %"
        '
        'chkSalesTaxPlus
        '
        Me.chkSalesTaxPlus.Location = New System.Drawing.Point(257, 50)
        Me.chkSalesTaxPlus.Name = "chkSalesTaxPlus"
        Me.chkSalesTaxPlus.Size = New System.Drawing.Size(234, 38)
        Me.chkSalesTaxPlus.TabIndex = 20
        Me.chkSalesTaxPlus.Text = "By default, add Overhead and Profit on top of Sales Tax"
        Me.chkSalesTaxPlus.UseVisualStyleBackColor = True
        '
        'chkCumulative
        '
        Me.chkCumulative.AutoSize = True
        Me.chkCumulative.Location = New System.Drawing.Point(9, 140)
        Me.chkCumulative.Name = "chkCumulative"
        Me.chkCumulative.Size = New System.Drawing.Size(185, 20)
        Me.chkCumulative.TabIndex = 18
        Me.chkCumulative.Text = "Make Cumulative by Default"
        Me.chkCumulative.UseVisualStyleBackColor = True
        '
        'grpDepreciation
        '
        Me.grpDepreciation.Controls.Add(Me.rdoConditionBasis)
        Me.grpDepreciation.Controls.Add(Me.rdoAgeBasis)
        Me.grpDepreciation.Controls.Add(Me.Label10)
        Me.grpDepreciation.Location = New System.Drawing.Point(17, 23)
        Me.grpDepreciation.Name = "grpDepreciation"
        Me.grpDepreciation.Size = New System.Drawing.Size(504, 135)
        Me.grpDepreciation.TabIndex = 22
        Me.grpDepreciation.TabStop = False
        Me.grpDepreciation.Text = "How is Depreciation to be calculated?"
        '
        'rdoConditionBasis
        '
        Me.rdoConditionBasis.AutoSize = True
        Me.rdoConditionBasis.Location = New System.Drawing.Point(27, 61)
        Me.rdoConditionBasis.Name = "rdoConditionBasis"
        Me.rdoConditionBasis.Size = New System.Drawing.Size(464, 20)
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
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(384, 35)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "This is the default for your projects. Each individual project can be configured " & _
            "differently in the 'Edit Project Details' screen"
        '
        'btnSave1
        '
        Me.btnSave1.Image = My.Resources.Resources.disk_blue
        Me.btnSave1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave1.Location = New System.Drawing.Point(534, 353)
        Me.btnSave1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSave1.Name = "btnSave1"
        Me.btnSave1.Size = New System.Drawing.Size(126, 28)
        Me.btnSave1.TabIndex = 21
        Me.btnSave1.Text = "Save"
        Me.btnSave1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.chkPicturesZoom)
        Me.TabPage3.Controls.Add(Me.btnSave3)
        Me.TabPage3.Controls.Add(Me.chkPictures)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(676, 389)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Pictures"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnSave3
        '
        Me.btnSave3.Image = My.Resources.Resources.disk_blue
        Me.btnSave3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave3.Location = New System.Drawing.Point(534, 348)
        Me.btnSave3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSave3.Name = "btnSave3"
        Me.btnSave3.Size = New System.Drawing.Size(126, 28)
        Me.btnSave3.TabIndex = 21
        Me.btnSave3.Text = "Save"
        Me.btnSave3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave3.UseVisualStyleBackColor = True
        '
        'chkPictures
        '
        Me.chkPictures.AutoSize = True
        Me.chkPictures.Location = New System.Drawing.Point(25, 34)
        Me.chkPictures.Name = "chkPictures"
        Me.chkPictures.Size = New System.Drawing.Size(276, 20)
        Me.chkPictures.TabIndex = 0
        Me.chkPictures.Text = "Allow pictures to be included in my Projects"
        Me.chkPictures.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Image = My.Resources.Resources.delete
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.Location = New System.Drawing.Point(550, 443)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(126, 28)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'chkPicturesZoom
        '
        Me.chkPicturesZoom.AutoSize = True
        Me.chkPicturesZoom.Location = New System.Drawing.Point(25, 72)
        Me.chkPicturesZoom.Name = "chkPicturesZoom"
        Me.chkPicturesZoom.Size = New System.Drawing.Size(350, 20)
        Me.chkPicturesZoom.TabIndex = 22
        Me.chkPicturesZoom.Text = "Zoom pictures when hovering over them with the mouse"
        Me.chkPicturesZoom.UseVisualStyleBackColor = True
        '
        'frmPreferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(720, 481)
        Me.Controls.Add(Me.myTabs)
        Me.Controls.Add(Me.btnExit)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SelnoLin Preferences"
        Me.myTabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpOverheadProfit.ResumeLayout(False)
        Me.grpOverheadProfit.PerformLayout()
        CType(Me.txtProfit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOverhead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDepreciation.ResumeLayout(False)
        Me.grpDepreciation.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents myTabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnSave1 As System.Windows.Forms.Button
    Friend WithEvents grpDepreciation As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents rdoAgeBasis As System.Windows.Forms.RadioButton
    Friend WithEvents rdoConditionBasis As System.Windows.Forms.RadioButton
    Friend WithEvents grpOverheadProfit As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtProfit As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOverhead As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkSalesTaxPlus As System.Windows.Forms.CheckBox
    Friend WithEvents chkCumulative As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents chkPictures As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave3 As System.Windows.Forms.Button
    Friend WithEvents chkPicturesZoom As System.Windows.Forms.CheckBox
End Class
