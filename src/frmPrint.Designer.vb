<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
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
    Me.btnPrint = New System.Windows.Forms.Button()
    Me.btnPreview = New System.Windows.Forms.Button()
    Me.dlgPrint = New System.Windows.Forms.PrintDialog()
    Me.chkSummaryOnly = New System.Windows.Forms.CheckBox()
    Me.SuspendLayout()
    '
    'btnPrint
    '
    Me.btnPrint.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPrint.Location = New System.Drawing.Point(339, 21)
    Me.btnPrint.Name = "btnPrint"
    Me.btnPrint.Size = New System.Drawing.Size(107, 23)
    Me.btnPrint.TabIndex = 0
    Me.btnPrint.Text = "Print"
    Me.btnPrint.UseVisualStyleBackColor = True
    '
    'btnPreview
    '
    Me.btnPreview.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPreview.Location = New System.Drawing.Point(339, 64)
    Me.btnPreview.Name = "btnPreview"
    Me.btnPreview.Size = New System.Drawing.Size(115, 23)
    Me.btnPreview.TabIndex = 1
    Me.btnPreview.Text = "Print Preview"
    Me.btnPreview.UseVisualStyleBackColor = True
    '
    'dlgPrint
    '
    Me.dlgPrint.UseEXDialog = True
    '
    'chkSummaryOnly
    '
    Me.chkSummaryOnly.AutoSize = True
    Me.chkSummaryOnly.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkSummaryOnly.Location = New System.Drawing.Point(33, 21)
    Me.chkSummaryOnly.Name = "chkSummaryOnly"
    Me.chkSummaryOnly.Size = New System.Drawing.Size(201, 19)
    Me.chkSummaryOnly.TabIndex = 2
    Me.chkSummaryOnly.Text = "Print Single Page Summary Only"
    Me.chkSummaryOnly.UseVisualStyleBackColor = True
    '
    'frmPrint
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(482, 130)
    Me.Controls.Add(Me.chkSummaryOnly)
    Me.Controls.Add(Me.btnPreview)
    Me.Controls.Add(Me.btnPrint)
    Me.Name = "frmPrint"
    Me.ShowIcon = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Print my WorkSheets"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents btnPrint As System.Windows.Forms.Button
  Friend WithEvents btnPreview As System.Windows.Forms.Button
  Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
  Friend WithEvents chkSummaryOnly As System.Windows.Forms.CheckBox
End Class
