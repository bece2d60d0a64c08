<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBackUpPath = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.btnBackUp = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.dlgFile = New System.Windows.Forms.SaveFileDialog
        Me.chkIncludePictures = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(374, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Use this feature to make a copy of your project for safe-keeping"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(265, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Where do you want to save your export file ?"
        '
        'txtBackUpPath
        '
        Me.txtBackUpPath.Enabled = False
        Me.txtBackUpPath.Location = New System.Drawing.Point(18, 135)
        Me.txtBackUpPath.Name = "txtBackUpPath"
        Me.txtBackUpPath.ReadOnly = True
        Me.txtBackUpPath.Size = New System.Drawing.Size(418, 23)
        Me.txtBackUpPath.TabIndex = 2
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(442, 117)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 41)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "Select File"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnBackUp
        '
        Me.btnBackUp.Location = New System.Drawing.Point(196, 253)
        Me.btnBackUp.Name = "btnBackUp"
        Me.btnBackUp.Size = New System.Drawing.Size(126, 32)
        Me.btnBackUp.TabIndex = 6
        Me.btnBackUp.Text = "Make Export File"
        Me.btnBackUp.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(424, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "or to make a file that you can email and later import into another system"
        '
        'chkIncludePictures
        '
        Me.chkIncludePictures.AutoSize = True
        Me.chkIncludePictures.Location = New System.Drawing.Point(18, 78)
        Me.chkIncludePictures.Name = "chkIncludePictures"
        Me.chkIncludePictures.Size = New System.Drawing.Size(214, 20)
        Me.chkIncludePictures.TabIndex = 8
        Me.chkIncludePictures.Text = "Include pictures in the export file"
        Me.chkIncludePictures.UseVisualStyleBackColor = True
        '
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(537, 322)
        Me.Controls.Add(Me.chkIncludePictures)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnBackUp)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtBackUpPath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmExport"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Project Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBackUpPath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnBackUp As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dlgFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkIncludePictures As System.Windows.Forms.CheckBox
End Class
