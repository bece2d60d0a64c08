<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.txtRestorePath = New System.Windows.Forms.TextBox()
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
        Me.cboProject = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btnFolder
        '
        Me.btnFolder.Location = New System.Drawing.Point(24, 22)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(206, 36)
        Me.btnFolder.TabIndex = 0
        Me.btnFolder.Text = "Choose the file to Import from"
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Project Name to Restore to (Choose existing or enter a new name)"
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(27, 182)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(95, 38)
        Me.btnRestore.TabIndex = 3
        Me.btnRestore.Text = "Import"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'txtRestorePath
        '
        Me.txtRestorePath.Enabled = False
        Me.txtRestorePath.Location = New System.Drawing.Point(27, 65)
        Me.txtRestorePath.Name = "txtRestorePath"
        Me.txtRestorePath.ReadOnly = True
        Me.txtRestorePath.Size = New System.Drawing.Size(496, 23)
        Me.txtRestorePath.TabIndex = 4
        '
        'dlgFile
        '
        Me.dlgFile.FileName = "OpenFileDialog1"
        '
        'cboProject
        '
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(27, 133)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(343, 24)
        Me.cboProject.TabIndex = 5
        '
        'frmRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 232)
        Me.Controls.Add(Me.cboProject)
        Me.Controls.Add(Me.txtRestorePath)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnFolder)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmRestore"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Project Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnFolder As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents txtRestorePath As System.Windows.Forms.TextBox
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
End Class
