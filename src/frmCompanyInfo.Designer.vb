<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyInfo))
        Me.cboCode = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpCompany = New System.Windows.Forms.GroupBox
        Me.txtInfo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCode = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.btnImage = New System.Windows.Forms.Button
        Me.dlgImage = New System.Windows.Forms.OpenFileDialog
        Me.lnkImage = New System.Windows.Forms.LinkLabel
        Me.grpCompany.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboCode
        '
        Me.cboCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCode.FormattingEnabled = True
        Me.cboCode.Location = New System.Drawing.Point(24, 39)
        Me.cboCode.MaxDropDownItems = 100
        Me.cboCode.Name = "cboCode"
        Me.cboCode.Size = New System.Drawing.Size(263, 23)
        Me.cboCode.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Short Code / Abbreviation"
        '
        'grpCompany
        '
        Me.grpCompany.Controls.Add(Me.lnkImage)
        Me.grpCompany.Controls.Add(Me.btnImage)
        Me.grpCompany.Controls.Add(Me.picImage)
        Me.grpCompany.Controls.Add(Me.txtInfo)
        Me.grpCompany.Controls.Add(Me.Label3)
        Me.grpCompany.Controls.Add(Me.Label2)
        Me.grpCompany.Controls.Add(Me.lblCode)
        Me.grpCompany.Controls.Add(Me.txtName)
        Me.grpCompany.Controls.Add(Me.txtCode)
        Me.grpCompany.Controls.Add(Me.btnSave)
        Me.grpCompany.Controls.Add(Me.btnDelete)
        Me.grpCompany.Location = New System.Drawing.Point(27, 68)
        Me.grpCompany.Name = "grpCompany"
        Me.grpCompany.Size = New System.Drawing.Size(690, 281)
        Me.grpCompany.TabIndex = 2
        Me.grpCompany.TabStop = False
        '
        'txtInfo
        '
        Me.txtInfo.Location = New System.Drawing.Point(6, 127)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Size = New System.Drawing.Size(432, 109)
        Me.txtInfo.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Information"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Company Name"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(7, 12)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(66, 15)
        Me.lblCode.TabIndex = 4
        Me.lblCode.Text = "Short Code"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(6, 75)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(432, 23)
        Me.txtName.TabIndex = 3
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(6, 31)
        Me.txtCode.MaxLength = 50
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(239, 23)
        Me.txtCode.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(363, 252)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(10, 252)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 0
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'picImage
        '
        Me.picImage.Location = New System.Drawing.Point(463, 40)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(204, 134)
        Me.picImage.TabIndex = 8
        Me.picImage.TabStop = False
        '
        'btnImage
        '
        Me.btnImage.Location = New System.Drawing.Point(463, 180)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(204, 23)
        Me.btnImage.TabIndex = 9
        Me.btnImage.Text = "Choose Image"
        Me.btnImage.UseVisualStyleBackColor = True
        '
        'dlgImage
        '
        Me.dlgImage.FileName = "OpenFileDialog1"
        Me.dlgImage.Filter = "Images|*.jpg|*.gif|*.png"
        '
        'lnkImage
        '
        Me.lnkImage.AutoSize = True
        Me.lnkImage.Location = New System.Drawing.Point(463, 22)
        Me.lnkImage.Name = "lnkImage"
        Me.lnkImage.Size = New System.Drawing.Size(65, 15)
        Me.lnkImage.TabIndex = 10
        Me.lnkImage.TabStop = True
        Me.lnkImage.Text = "LinkLabel1"
        '
        'frmCompanyInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 361)
        Me.Controls.Add(Me.grpCompany)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboCode)
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCompanyInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SelnoLin - Your Company Info"
        Me.grpCompany.ResumeLayout(False)
        Me.grpCompany.PerformLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpCompany As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnImage As System.Windows.Forms.Button
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents dlgImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lnkImage As System.Windows.Forms.LinkLabel
End Class
