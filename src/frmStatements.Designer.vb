<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatements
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatements))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboName = New System.Windows.Forms.ComboBox()
        Me.grpStatement = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.rText = New System.Windows.Forms.RichTextBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.dlgFile = New System.Windows.Forms.SaveFileDialog()
        Me.dlgImportFile = New System.Windows.Forms.OpenFileDialog()
        Me.chkAllPages = New System.Windows.Forms.CheckBox()
        Me.grpStatement.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Name"
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.FormattingEnabled = True
        Me.cboName.Location = New System.Drawing.Point(12, 36)
        Me.cboName.MaxDropDownItems = 100
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(263, 23)
        Me.cboName.TabIndex = 2
        '
        'grpStatement
        '
        Me.grpStatement.Controls.Add(Me.chkAllPages)
        Me.grpStatement.Controls.Add(Me.btnDelete)
        Me.grpStatement.Controls.Add(Me.Button1)
        Me.grpStatement.Controls.Add(Me.rText)
        Me.grpStatement.Location = New System.Drawing.Point(12, 78)
        Me.grpStatement.Name = "grpStatement"
        Me.grpStatement.Size = New System.Drawing.Size(863, 245)
        Me.grpStatement.TabIndex = 4
        Me.grpStatement.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(114, 22)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(16, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Save"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'rText
        '
        Me.rText.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rText.Location = New System.Drawing.Point(7, 51)
        Me.rText.MaxLength = 1200
        Me.rText.Name = "rText"
        Me.rText.Size = New System.Drawing.Size(851, 188)
        Me.rText.TabIndex = 0
        Me.rText.Text = ""
        '
        'btnExport
        '
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.Location = New System.Drawing.Point(701, 36)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 6
        Me.btnExport.Text = "Export"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.Location = New System.Drawing.Point(795, 36)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 7
        Me.btnImport.Text = "Import"
        Me.btnImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'dlgFile
        '
        Me.dlgFile.Filter = "SelnoLin Export (*.xml)|*.xml"
        Me.dlgFile.RestoreDirectory = True
        Me.dlgFile.Title = "Where do you want to Save your Statements Export file ?"
        '
        'dlgImportFile
        '
        Me.dlgImportFile.Filter = "SelnoLin Export File (*.xml)|*.xml"
        Me.dlgImportFile.Title = "Choose the SelnoLin Statements list that you want to Import"
        '
        'chkAllPages
        '
        Me.chkAllPages.AutoSize = True
        Me.chkAllPages.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllPages.Location = New System.Drawing.Point(568, 22)
        Me.chkAllPages.Name = "chkAllPages"
        Me.chkAllPages.Size = New System.Drawing.Size(289, 19)
        Me.chkAllPages.TabIndex = 8
        Me.chkAllPages.Text = "Include this statement on all pages of the report"
        Me.chkAllPages.UseVisualStyleBackColor = True
        '
        'frmStatements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(887, 335)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.grpStatement)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboName)
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStatements"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opening Statements"
        Me.grpStatement.ResumeLayout(False)
        Me.grpStatement.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboName As System.Windows.Forms.ComboBox
    Friend WithEvents grpStatement As System.Windows.Forms.GroupBox
    Friend WithEvents rText As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents dlgFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgImportFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkAllPages As System.Windows.Forms.CheckBox
End Class
