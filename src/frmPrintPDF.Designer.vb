<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPDF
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.lstColumns = New System.Windows.Forms.CheckedListBox()
        Me.lblComfort = New System.Windows.Forms.Label()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.chkSummaryOnly = New System.Windows.Forms.CheckBox()
        Me.btnPDF = New System.Windows.Forms.Button()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpProgress = New System.Windows.Forms.GroupBox()
        Me.prgPrint = New System.Windows.Forms.ProgressBar()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkPicturesOnly = New System.Windows.Forms.CheckBox()
        Me.chkGrayScale = New System.Windows.Forms.CheckBox()
        Me.chkIncludePictures = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtPDFSave = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.dlgPDF = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        Me.grpProgress.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAll)
        Me.GroupBox1.Controls.Add(Me.lstColumns)
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 175)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(306, 324)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Only Print these Columns"
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAll.Location = New System.Drawing.Point(17, 24)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(91, 18)
        Me.chkAll.TabIndex = 7
        Me.chkAll.Text = "All Columns"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'lstColumns
        '
        Me.lstColumns.CheckOnClick = True
        Me.lstColumns.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstColumns.FormattingEnabled = True
        Me.lstColumns.Items.AddRange(New Object() {"Item #", "Qty", "Action", "Description", "Make / Model", "Serial #", "Age / Condition", "Price", "Replacement Cost", "Depreciation", "Actual Cash Value", "Notes"})
        Me.lstColumns.Location = New System.Drawing.Point(17, 52)
        Me.lstColumns.Name = "lstColumns"
        Me.lstColumns.Size = New System.Drawing.Size(230, 259)
        Me.lstColumns.TabIndex = 5
        '
        'lblComfort
        '
        Me.lblComfort.AutoSize = True
        Me.lblComfort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComfort.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblComfort.Location = New System.Drawing.Point(183, 16)
        Me.lblComfort.Name = "lblComfort"
        Me.lblComfort.Size = New System.Drawing.Size(201, 16)
        Me.lblComfort.TabIndex = 13
        Me.lblComfort.Text = "Building Excel... please wait"
        '
        'btnExcel
        '
        Me.btnExcel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.Location = New System.Drawing.Point(506, 70)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(125, 27)
        Me.btnExcel.TabIndex = 12
        Me.btnExcel.Text = "Send to Excel"
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'chkSummaryOnly
        '
        Me.chkSummaryOnly.AutoSize = True
        Me.chkSummaryOnly.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSummaryOnly.Location = New System.Drawing.Point(15, 22)
        Me.chkSummaryOnly.Name = "chkSummaryOnly"
        Me.chkSummaryOnly.Size = New System.Drawing.Size(136, 19)
        Me.chkSummaryOnly.TabIndex = 11
        Me.chkSummaryOnly.Text = "Print Summary Only"
        Me.chkSummaryOnly.UseVisualStyleBackColor = True
        '
        'btnPDF
        '
        Me.btnPDF.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPDF.Location = New System.Drawing.Point(506, 24)
        Me.btnPDF.Name = "btnPDF"
        Me.btnPDF.Size = New System.Drawing.Size(125, 27)
        Me.btnPDF.TabIndex = 9
        Me.btnPDF.Text = "Print"
        Me.btnPDF.UseVisualStyleBackColor = True
        '
        'dlgPrint
        '
        Me.dlgPrint.UseEXDialog = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(506, 118)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(125, 27)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpProgress
        '
        Me.grpProgress.Controls.Add(Me.prgPrint)
        Me.grpProgress.Controls.Add(Me.lblProgress)
        Me.grpProgress.Controls.Add(Me.lblComfort)
        Me.grpProgress.Location = New System.Drawing.Point(12, 505)
        Me.grpProgress.Name = "grpProgress"
        Me.grpProgress.Size = New System.Drawing.Size(619, 59)
        Me.grpProgress.TabIndex = 16
        Me.grpProgress.TabStop = False
        '
        'prgPrint
        '
        Me.prgPrint.Location = New System.Drawing.Point(107, 43)
        Me.prgPrint.Name = "prgPrint"
        Me.prgPrint.Size = New System.Drawing.Size(377, 10)
        Me.prgPrint.TabIndex = 1
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(16, 16)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(108, 15)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Text = "Building report ....."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPicturesOnly)
        Me.GroupBox2.Controls.Add(Me.chkGrayScale)
        Me.GroupBox2.Controls.Add(Me.chkIncludePictures)
        Me.GroupBox2.Controls.Add(Me.chkSummaryOnly)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(477, 132)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Print Options "
        '
        'chkPicturesOnly
        '
        Me.chkPicturesOnly.AutoSize = True
        Me.chkPicturesOnly.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicturesOnly.Location = New System.Drawing.Point(15, 46)
        Me.chkPicturesOnly.Name = "chkPicturesOnly"
        Me.chkPicturesOnly.Size = New System.Drawing.Size(130, 19)
        Me.chkPicturesOnly.TabIndex = 12
        Me.chkPicturesOnly.Text = "Print Pictures Only"
        Me.chkPicturesOnly.UseVisualStyleBackColor = True
        '
        'chkGrayScale
        '
        Me.chkGrayScale.AutoSize = True
        Me.chkGrayScale.Location = New System.Drawing.Point(14, 93)
        Me.chkGrayScale.Name = "chkGrayScale"
        Me.chkGrayScale.Size = New System.Drawing.Size(408, 19)
        Me.chkGrayScale.TabIndex = 7
        Me.chkGrayScale.Text = "Print pictures in black && white (to reduce the size of the resulting PDF)"
        Me.chkGrayScale.UseVisualStyleBackColor = True
        '
        'chkIncludePictures
        '
        Me.chkIncludePictures.AutoSize = True
        Me.chkIncludePictures.Location = New System.Drawing.Point(14, 68)
        Me.chkIncludePictures.Name = "chkIncludePictures"
        Me.chkIncludePictures.Size = New System.Drawing.Size(135, 19)
        Me.chkIncludePictures.TabIndex = 6
        Me.chkIncludePictures.Text = "Include the pictures"
        Me.chkIncludePictures.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnBrowse)
        Me.GroupBox3.Controls.Add(Me.txtPDFSave)
        Me.GroupBox3.Location = New System.Drawing.Point(371, 175)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(260, 271)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Where do you want to save your PDF report?"
        '
        'txtPDFSave
        '
        Me.txtPDFSave.Location = New System.Drawing.Point(18, 52)
        Me.txtPDFSave.Multiline = True
        Me.txtPDFSave.Name = "txtPDFSave"
        Me.txtPDFSave.ReadOnly = True
        Me.txtPDFSave.Size = New System.Drawing.Size(226, 127)
        Me.txtPDFSave.TabIndex = 0
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(87, 209)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse ..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'frmPrintPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 576)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpProgress)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.btnPDF)
        Me.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintPDF"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpProgress.ResumeLayout(False)
        Me.grpProgress.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents lstColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblComfort As System.Windows.Forms.Label
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents chkSummaryOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnPDF As System.Windows.Forms.Button
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpProgress As System.Windows.Forms.GroupBox
    Friend WithEvents prgPrint As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGrayScale As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludePictures As System.Windows.Forms.CheckBox
    Friend WithEvents chkPicturesOnly As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtPDFSave As System.Windows.Forms.TextBox
    Friend WithEvents dlgPDF As System.Windows.Forms.FolderBrowserDialog
End Class
