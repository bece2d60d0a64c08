<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProject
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProject))
        Me.lvwProjects = New System.Windows.Forms.ListView
        Me.Project = New System.Windows.Forms.ColumnHeader
        Me.Client = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.mnuProject = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.WorkWithThisProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AddANewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenameThisProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteThisProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportThisProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportAProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtHelp = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTX = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtVideo = New System.Windows.Forms.TextBox
        Me.lnkVideo = New System.Windows.Forms.LinkLabel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.picPayPalDonate = New System.Windows.Forms.PictureBox
        Me.btnCompanyInfo = New System.Windows.Forms.Button
        Me.btnStatement = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.mnuProject.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picPayPalDonate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvwProjects
        '
        Me.lvwProjects.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Project, Me.Client, Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwProjects.ContextMenuStrip = Me.mnuProject
        Me.lvwProjects.FullRowSelect = True
        Me.lvwProjects.GridLines = True
        Me.lvwProjects.Location = New System.Drawing.Point(212, 12)
        Me.lvwProjects.MultiSelect = False
        Me.lvwProjects.Name = "lvwProjects"
        Me.lvwProjects.Size = New System.Drawing.Size(713, 314)
        Me.lvwProjects.TabIndex = 2
        Me.lvwProjects.UseCompatibleStateImageBehavior = False
        Me.lvwProjects.View = System.Windows.Forms.View.Details
        '
        'Project
        '
        Me.Project.Text = "Project"
        Me.Project.Width = 192
        '
        'Client
        '
        Me.Client.Text = "Policy Holder"
        Me.Client.Width = 171
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Company Info"
        Me.ColumnHeader1.Width = 159
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Statement"
        Me.ColumnHeader2.Width = 168
        '
        'mnuProject
        '
        Me.mnuProject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WorkWithThisProjectToolStripMenuItem, Me.ToolStripSeparator1, Me.AddANewProjectToolStripMenuItem, Me.RenameThisProjectToolStripMenuItem, Me.DeleteThisProjectToolStripMenuItem, Me.ExportThisProjectToolStripMenuItem, Me.ImportAProjectToolStripMenuItem})
        Me.mnuProject.Name = "mnuProject"
        Me.mnuProject.Size = New System.Drawing.Size(191, 142)
        '
        'WorkWithThisProjectToolStripMenuItem
        '
        Me.WorkWithThisProjectToolStripMenuItem.Name = "WorkWithThisProjectToolStripMenuItem"
        Me.WorkWithThisProjectToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.WorkWithThisProjectToolStripMenuItem.Text = "Work with this Project"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        'AddANewProjectToolStripMenuItem
        '
        Me.AddANewProjectToolStripMenuItem.Name = "AddANewProjectToolStripMenuItem"
        Me.AddANewProjectToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.AddANewProjectToolStripMenuItem.Text = "Add a New Project"
        '
        'RenameThisProjectToolStripMenuItem
        '
        Me.RenameThisProjectToolStripMenuItem.Name = "RenameThisProjectToolStripMenuItem"
        Me.RenameThisProjectToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.RenameThisProjectToolStripMenuItem.Text = "Rename this Project"
        '
        'DeleteThisProjectToolStripMenuItem
        '
        Me.DeleteThisProjectToolStripMenuItem.Name = "DeleteThisProjectToolStripMenuItem"
        Me.DeleteThisProjectToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DeleteThisProjectToolStripMenuItem.Text = "Delete this Project"
        '
        'ExportThisProjectToolStripMenuItem
        '
        Me.ExportThisProjectToolStripMenuItem.Name = "ExportThisProjectToolStripMenuItem"
        Me.ExportThisProjectToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ExportThisProjectToolStripMenuItem.Text = "Export this Project"
        '
        'ImportAProjectToolStripMenuItem
        '
        Me.ImportAProjectToolStripMenuItem.Name = "ImportAProjectToolStripMenuItem"
        Me.ImportAProjectToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ImportAProjectToolStripMenuItem.Text = "Import a Project"
        '
        'txtHelp
        '
        Me.txtHelp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHelp.Enabled = False
        Me.txtHelp.Location = New System.Drawing.Point(12, 211)
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.Size = New System.Drawing.Size(175, 75)
        Me.txtHelp.TabIndex = 10
        Me.txtHelp.Text = "To open a Project, double click it........  You can also right click in the list" & _
            " to see more options"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblTX)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Location = New System.Drawing.Point(229, 412)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(677, 200)
        Me.Panel1.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 18)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Email : "
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(57, 166)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(165, 18)
        Me.LinkLabel1.TabIndex = 29
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "info@adjusterapps.example"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 18)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Fax : (555) 010-0102"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(157, 18)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Office : (555) 010-0101"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 18)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Anytown, TX 00000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 18)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "100 Main Street"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(287, 19)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Florida Public Adjuster License # E000000"
        '
        'lblTX
        '
        Me.lblTX.AutoSize = True
        Me.lblTX.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTX.Location = New System.Drawing.Point(7, 51)
        Me.lblTX.Name = "lblTX"
        Me.lblTX.Size = New System.Drawing.Size(280, 19)
        Me.lblTX.TabIndex = 23
        Me.lblTX.Text = "Texas Public Adjuster License # 0000000"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 32)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(167, 18)
        Me.lblTitle.TabIndex = 16
        Me.lblTitle.Text = "Public Insurance Adjuster"
        '
        'lblName
        '
        Me.lblName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(7, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(117, 19)
        Me.lblName.TabIndex = 15
        Me.lblName.Text = "John Sample"
        '
        'txtVideo
        '
        Me.txtVideo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVideo.Enabled = False
        Me.txtVideo.Location = New System.Drawing.Point(23, 412)
        Me.txtVideo.Multiline = True
        Me.txtVideo.Name = "txtVideo"
        Me.txtVideo.Size = New System.Drawing.Size(175, 74)
        Me.txtVideo.TabIndex = 24
        Me.txtVideo.Text = "To view a video presentation  of the features of this software, click "
        '
        'lnkVideo
        '
        Me.lnkVideo.AutoSize = True
        Me.lnkVideo.Location = New System.Drawing.Point(113, 444)
        Me.lnkVideo.Name = "lnkVideo"
        Me.lnkVideo.Size = New System.Drawing.Size(66, 16)
        Me.lnkVideo.TabIndex = 25
        Me.lnkVideo.TabStop = True
        Me.lnkVideo.Text = "here ......."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(226, 391)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(159, 18)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Software Developed by :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 631)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(328, 16)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "If you found this software useful then PLEASE DONATE !"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 647)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(464, 16)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "All donations are used towards the development of more FREE claims software."
        '
        'picPayPalDonate
        '
        Me.picPayPalDonate.Image = CType(resources.GetObject("picPayPalDonate.Image"), System.Drawing.Image)
        Me.picPayPalDonate.Location = New System.Drawing.Point(32, 575)
        Me.picPayPalDonate.Name = "picPayPalDonate"
        Me.picPayPalDonate.Size = New System.Drawing.Size(100, 50)
        Me.picPayPalDonate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPayPalDonate.TabIndex = 33
        Me.picPayPalDonate.TabStop = False
        '
        'btnCompanyInfo
        '
        Me.btnCompanyInfo.Image = CType(resources.GetObject("btnCompanyInfo.Image"), System.Drawing.Image)
        Me.btnCompanyInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompanyInfo.Location = New System.Drawing.Point(212, 332)
        Me.btnCompanyInfo.Name = "btnCompanyInfo"
        Me.btnCompanyInfo.Size = New System.Drawing.Size(173, 32)
        Me.btnCompanyInfo.TabIndex = 37
        Me.btnCompanyInfo.Text = "Manage Company Info"
        Me.btnCompanyInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCompanyInfo.UseVisualStyleBackColor = True
        '
        'btnStatement
        '
        Me.btnStatement.Image = CType(resources.GetObject("btnStatement.Image"), System.Drawing.Image)
        Me.btnStatement.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStatement.Location = New System.Drawing.Point(724, 332)
        Me.btnStatement.Name = "btnStatement"
        Me.btnStatement.Size = New System.Drawing.Size(201, 32)
        Me.btnStatement.TabIndex = 42
        Me.btnStatement.Text = "Manage Opening Statements"
        Me.btnStatement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStatement.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAdd.Location = New System.Drawing.Point(23, 140)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(118, 54)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "Add a New Project"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(23, 12)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(118, 110)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 1
        Me.picLogo.TabStop = False
        '
        'frmProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 676)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.picPayPalDonate)
        Me.Controls.Add(Me.btnCompanyInfo)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lnkVideo)
        Me.Controls.Add(Me.btnStatement)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.lvwProjects)
        Me.Controls.Add(Me.txtHelp)
        Me.Controls.Add(Me.txtVideo)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.mnuProject.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picPayPalDonate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lvwProjects As System.Windows.Forms.ListView
    Friend WithEvents Project As System.Windows.Forms.ColumnHeader
    Friend WithEvents Client As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuProject As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents WorkWithThisProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddANewProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameThisProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteThisProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTX As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtVideo As System.Windows.Forms.TextBox
    Friend WithEvents lnkVideo As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents picPayPalDonate As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnCompanyInfo As System.Windows.Forms.Button
    Friend WithEvents ExportThisProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportAProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStatement As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
End Class
