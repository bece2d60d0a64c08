<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.imgMenus = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataRestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportPicturesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoom = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenameThisRoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteThisRoomAndAllItsItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlItems = New System.Windows.Forms.Panel()
        Me.gvItems = New System.Windows.Forms.DataGridView()
        Me.Item = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Picture = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Act = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Make = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Model = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Serial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Note = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Life = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Age = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Condition = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Replace = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dep = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ACV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mnuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveThisItemToAnotherRoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteThisItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplySalesTaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CItem = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.CPhoto = New System.Windows.Forms.DataGridViewImageColumn()
        Me.CDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCleanTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CHourlyRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnAddRoom = New System.Windows.Forms.Button()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.btnSaveExit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtClaim = New System.Windows.Forms.TextBox()
        Me.txtNameAddress = New System.Windows.Forms.TextBox()
        Me.pnlSide = New System.Windows.Forms.Panel()
        Me.tvwProperty = New System.Windows.Forms.TreeView()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.pnlRoomTotals = New System.Windows.Forms.Panel()
        Me.txtRoomACV = New System.Windows.Forms.TextBox()
        Me.txtRoomDep = New System.Windows.Forms.TextBox()
        Me.txtRoomReplace = New System.Windows.Forms.TextBox()
        Me.lblRoomTotals = New System.Windows.Forms.Label()
        Me.pnlTotals = New System.Windows.Forms.Panel()
        Me.txtACV = New System.Windows.Forms.TextBox()
        Me.txtDepreciation = New System.Windows.Forms.TextBox()
        Me.txtReplace = New System.Windows.Forms.TextBox()
        Me.lblPropertyTotals = New System.Windows.Forms.Label()
        Me.mnuProperty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddARoomToThisPropertyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportPicturesToThisRoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMain.SuspendLayout()
        Me.mnuRoom.SuspendLayout()
        Me.pnlItems.SuspendLayout()
        CType(Me.gvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuGrid.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSide.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.pnlRoomTotals.SuspendLayout()
        Me.pnlTotals.SuspendLayout()
        Me.mnuProperty.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgMenus
        '
        Me.imgMenus.ImageStream = CType(resources.GetObject("imgMenus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMenus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMenus.Images.SetKeyName(0, "home.png")
        Me.imgMenus.Images.SetKeyName(1, "arrow_right_blue.png")
        Me.imgMenus.Images.SetKeyName(2, "door.png")
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ImportPicturesToolStripMenuItem, Me.PrintToolStripMenuItem, Me.PreferencesToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1274, 24)
        Me.mnuMain.TabIndex = 13
        Me.mnuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem, Me.ToolStripSeparator3, Me.DataBackupToolStripMenuItem, Me.DataRestoreToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem
        '
        Me.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem.Name = "EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem"
        Me.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem.Text = "Edit Project and Policy Holder Details"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(266, 6)
        '
        'DataBackupToolStripMenuItem
        '
        Me.DataBackupToolStripMenuItem.Name = "DataBackupToolStripMenuItem"
        Me.DataBackupToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.DataBackupToolStripMenuItem.Text = "&Export Project"
        '
        'DataRestoreToolStripMenuItem
        '
        Me.DataRestoreToolStripMenuItem.Name = "DataRestoreToolStripMenuItem"
        Me.DataRestoreToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.DataRestoreToolStripMenuItem.Text = "&Import Project"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(266, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.ExitToolStripMenuItem.Text = "Save and E&xit"
        '
        'ImportPicturesToolStripMenuItem
        '
        Me.ImportPicturesToolStripMenuItem.Name = "ImportPicturesToolStripMenuItem"
        Me.ImportPicturesToolStripMenuItem.Size = New System.Drawing.Size(100, 20)
        Me.ImportPicturesToolStripMenuItem.Text = "Import Pictures"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.PreferencesToolStripMenuItem.Text = "Preferences"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'mnuRoom
        '
        Me.mnuRoom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportPicturesToThisRoomToolStripMenuItem, Me.ToolStripSeparator1, Me.RenameThisRoomToolStripMenuItem, Me.ToolStripSeparator7, Me.DeleteThisRoomAndAllItsItemsToolStripMenuItem})
        Me.mnuRoom.Name = "mnuProperty"
        Me.mnuRoom.Size = New System.Drawing.Size(250, 104)
        '
        'RenameThisRoomToolStripMenuItem
        '
        Me.RenameThisRoomToolStripMenuItem.Name = "RenameThisRoomToolStripMenuItem"
        Me.RenameThisRoomToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.RenameThisRoomToolStripMenuItem.Text = "Rename this Room"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(246, 6)
        '
        'DeleteThisRoomAndAllItsItemsToolStripMenuItem
        '
        Me.DeleteThisRoomAndAllItsItemsToolStripMenuItem.Name = "DeleteThisRoomAndAllItsItemsToolStripMenuItem"
        Me.DeleteThisRoomAndAllItsItemsToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.DeleteThisRoomAndAllItsItemsToolStripMenuItem.Text = "Delete this Room and all its Items"
        '
        'pnlItems
        '
        Me.pnlItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlItems.Controls.Add(Me.gvItems)
        Me.pnlItems.Location = New System.Drawing.Point(201, 134)
        Me.pnlItems.Name = "pnlItems"
        Me.pnlItems.Size = New System.Drawing.Size(1061, 346)
        Me.pnlItems.TabIndex = 14
        '
        'gvItems
        '
        Me.gvItems.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.gvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Item, Me.Picture, Me.Qty, Me.Act, Me.Desc, Me.Make, Me.Model, Me.Serial, Me.Note, Me.Life, Me.Age, Me.Condition, Me.Price, Me.Replace, Me.Dep, Me.ACV})
        Me.gvItems.ContextMenuStrip = Me.mnuGrid
        Me.gvItems.Location = New System.Drawing.Point(5, 15)
        Me.gvItems.Name = "gvItems"
        Me.gvItems.Size = New System.Drawing.Size(1035, 123)
        Me.gvItems.TabIndex = 2
        '
        'Item
        '
        Me.Item.Frozen = True
        Me.Item.HeaderText = "Item"
        Me.Item.Name = "Item"
        Me.Item.ReadOnly = True
        Me.Item.Width = 35
        '
        'Picture
        '
        Me.Picture.Frozen = True
        Me.Picture.HeaderText = "Picture"
        Me.Picture.Name = "Picture"
        Me.Picture.ReadOnly = True
        Me.Picture.Width = 160
        '
        'Qty
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Qty.DefaultCellStyle = DataGridViewCellStyle1
        Me.Qty.Frozen = True
        Me.Qty.HeaderText = "Qty"
        Me.Qty.MaxInputLength = 4
        Me.Qty.Name = "Qty"
        Me.Qty.Width = 35
        '
        'Act
        '
        Me.Act.Frozen = True
        Me.Act.HeaderText = "Act"
        Me.Act.Name = "Act"
        Me.Act.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Act.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Act.Width = 40
        '
        'Desc
        '
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Desc.DefaultCellStyle = DataGridViewCellStyle2
        Me.Desc.Frozen = True
        Me.Desc.HeaderText = "Description"
        Me.Desc.Name = "Desc"
        Me.Desc.Width = 96
        '
        'Make
        '
        Me.Make.Frozen = True
        Me.Make.HeaderText = "Make"
        Me.Make.Name = "Make"
        '
        'Model
        '
        Me.Model.Frozen = True
        Me.Model.HeaderText = "Model"
        Me.Model.Name = "Model"
        '
        'Serial
        '
        Me.Serial.Frozen = True
        Me.Serial.HeaderText = "Serial #"
        Me.Serial.Name = "Serial"
        '
        'Note
        '
        Me.Note.Frozen = True
        Me.Note.HeaderText = "Note"
        Me.Note.Name = "Note"
        Me.Note.ReadOnly = True
        Me.Note.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Note.Width = 40
        '
        'Life
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Life.DefaultCellStyle = DataGridViewCellStyle3
        Me.Life.Frozen = True
        Me.Life.HeaderText = "Life Expectancy (yrs)"
        Me.Life.MaxInputLength = 3
        Me.Life.Name = "Life"
        Me.Life.Width = 70
        '
        'Age
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Age.DefaultCellStyle = DataGridViewCellStyle4
        Me.Age.Frozen = True
        Me.Age.HeaderText = "Age (yrs)"
        Me.Age.MaxInputLength = 4
        Me.Age.Name = "Age"
        Me.Age.Width = 45
        '
        'Condition
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Condition.DefaultCellStyle = DataGridViewCellStyle5
        Me.Condition.Frozen = True
        Me.Condition.HeaderText = "Condition (1 to 10)"
        Me.Condition.MaxInputLength = 2
        Me.Condition.Name = "Condition"
        Me.Condition.Width = 75
        '
        'Price
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Price.DefaultCellStyle = DataGridViewCellStyle6
        Me.Price.HeaderText = "Price"
        Me.Price.Name = "Price"
        Me.Price.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Price.Width = 70
        '
        'Replace
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Replace.DefaultCellStyle = DataGridViewCellStyle7
        Me.Replace.HeaderText = "Cost to Replace"
        Me.Replace.Name = "Replace"
        Me.Replace.ReadOnly = True
        Me.Replace.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Replace.Width = 75
        '
        'Dep
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Dep.DefaultCellStyle = DataGridViewCellStyle8
        Me.Dep.HeaderText = "Depreciation"
        Me.Dep.Name = "Dep"
        Me.Dep.ReadOnly = True
        Me.Dep.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Dep.Width = 80
        '
        'ACV
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.ACV.DefaultCellStyle = DataGridViewCellStyle9
        Me.ACV.HeaderText = "Actual Cash Value"
        Me.ACV.Name = "ACV"
        Me.ACV.ReadOnly = True
        Me.ACV.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ACV.Width = 75
        '
        'mnuGrid
        '
        Me.mnuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveThisItemToAnotherRoomToolStripMenuItem, Me.DeleteThisItemToolStripMenuItem, Me.ApplySalesTaxToolStripMenuItem})
        Me.mnuGrid.Name = "mnuGrid"
        Me.mnuGrid.Size = New System.Drawing.Size(247, 70)
        '
        'MoveThisItemToAnotherRoomToolStripMenuItem
        '
        Me.MoveThisItemToAnotherRoomToolStripMenuItem.Image = My.Resources.Resources.document_into
        Me.MoveThisItemToAnotherRoomToolStripMenuItem.Name = "MoveThisItemToAnotherRoomToolStripMenuItem"
        Me.MoveThisItemToAnotherRoomToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.MoveThisItemToAnotherRoomToolStripMenuItem.Text = "Move this Item to another Room"
        '
        'DeleteThisItemToolStripMenuItem
        '
        Me.DeleteThisItemToolStripMenuItem.Image = CType(resources.GetObject("DeleteThisItemToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteThisItemToolStripMenuItem.Name = "DeleteThisItemToolStripMenuItem"
        Me.DeleteThisItemToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.DeleteThisItemToolStripMenuItem.Text = "Delete this Item"
        '
        'ApplySalesTaxToolStripMenuItem
        '
        Me.ApplySalesTaxToolStripMenuItem.CheckOnClick = True
        Me.ApplySalesTaxToolStripMenuItem.Name = "ApplySalesTaxToolStripMenuItem"
        Me.ApplySalesTaxToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ApplySalesTaxToolStripMenuItem.Text = "Apply Sales Tax to this Item"
        '
        'CItem
        '
        Me.CItem.Name = "CItem"
        '
        'CPhoto
        '
        Me.CPhoto.Name = "CPhoto"
        '
        'CDescription
        '
        Me.CDescription.Name = "CDescription"
        '
        'CCleanTime
        '
        Me.CCleanTime.Name = "CCleanTime"
        '
        'CHourlyRate
        '
        Me.CHourlyRate.Name = "CHourlyRate"
        '
        'CCost
        '
        Me.CCost.Name = "CCost"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnAddRoom)
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Controls.Add(Me.lblNotes)
        Me.pnlTop.Controls.Add(Me.btnSaveExit)
        Me.pnlTop.Controls.Add(Me.btnSave)
        Me.pnlTop.Controls.Add(Me.txtClaim)
        Me.pnlTop.Controls.Add(Me.txtNameAddress)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 24)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1274, 110)
        Me.pnlTop.TabIndex = 15
        '
        'btnAddRoom
        '
        Me.btnAddRoom.Image = My.Resources.Resources.add2
        Me.btnAddRoom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddRoom.Location = New System.Drawing.Point(5, 83)
        Me.btnAddRoom.Name = "btnAddRoom"
        Me.btnAddRoom.Size = New System.Drawing.Size(117, 23)
        Me.btnAddRoom.TabIndex = 9
        Me.btnAddRoom.Text = "Add a Room"
        Me.btnAddRoom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddRoom, "Add a Room to this Property")
        Me.btnAddRoom.UseVisualStyleBackColor = True
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(5, 4)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(83, 76)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 16
        Me.picLogo.TabStop = False
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(139, 86)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(565, 21)
        Me.lblNotes.TabIndex = 15
        Me.lblNotes.Text = "Item Notes :"
        '
        'btnSaveExit
        '
        Me.btnSaveExit.Image = CType(resources.GetObject("btnSaveExit.Image"), System.Drawing.Image)
        Me.btnSaveExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSaveExit.Location = New System.Drawing.Point(919, 3)
        Me.btnSaveExit.Name = "btnSaveExit"
        Me.btnSaveExit.Size = New System.Drawing.Size(123, 41)
        Me.btnSaveExit.TabIndex = 14
        Me.btnSaveExit.Text = "Save and Exit"
        Me.btnSaveExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveExit.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(919, 50)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(123, 41)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtClaim
        '
        Me.txtClaim.Enabled = False
        Me.txtClaim.Location = New System.Drawing.Point(432, 3)
        Me.txtClaim.Multiline = True
        Me.txtClaim.Name = "txtClaim"
        Me.txtClaim.Size = New System.Drawing.Size(272, 77)
        Me.txtClaim.TabIndex = 12
        '
        'txtNameAddress
        '
        Me.txtNameAddress.Enabled = False
        Me.txtNameAddress.Location = New System.Drawing.Point(139, 3)
        Me.txtNameAddress.Multiline = True
        Me.txtNameAddress.Name = "txtNameAddress"
        Me.txtNameAddress.Size = New System.Drawing.Size(272, 77)
        Me.txtNameAddress.TabIndex = 9
        '
        'pnlSide
        '
        Me.pnlSide.Controls.Add(Me.tvwProperty)
        Me.pnlSide.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSide.Location = New System.Drawing.Point(0, 134)
        Me.pnlSide.Name = "pnlSide"
        Me.pnlSide.Size = New System.Drawing.Size(200, 494)
        Me.pnlSide.TabIndex = 16
        '
        'tvwProperty
        '
        Me.tvwProperty.AllowDrop = True
        Me.tvwProperty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwProperty.ImageIndex = 0
        Me.tvwProperty.ImageList = Me.imgMenus
        Me.tvwProperty.Location = New System.Drawing.Point(0, 0)
        Me.tvwProperty.Name = "tvwProperty"
        Me.tvwProperty.SelectedImageIndex = 0
        Me.tvwProperty.Size = New System.Drawing.Size(200, 494)
        Me.tvwProperty.TabIndex = 8
        '
        'pnlBase
        '
        Me.pnlBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBase.Controls.Add(Me.pnlRoomTotals)
        Me.pnlBase.Controls.Add(Me.pnlTotals)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBase.Location = New System.Drawing.Point(200, 537)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(1074, 91)
        Me.pnlBase.TabIndex = 2
        '
        'pnlRoomTotals
        '
        Me.pnlRoomTotals.Controls.Add(Me.txtRoomACV)
        Me.pnlRoomTotals.Controls.Add(Me.txtRoomDep)
        Me.pnlRoomTotals.Controls.Add(Me.txtRoomReplace)
        Me.pnlRoomTotals.Controls.Add(Me.lblRoomTotals)
        Me.pnlRoomTotals.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRoomTotals.Location = New System.Drawing.Point(0, 0)
        Me.pnlRoomTotals.Name = "pnlRoomTotals"
        Me.pnlRoomTotals.Size = New System.Drawing.Size(372, 89)
        Me.pnlRoomTotals.TabIndex = 20
        '
        'txtRoomACV
        '
        Me.txtRoomACV.Enabled = False
        Me.txtRoomACV.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoomACV.Location = New System.Drawing.Point(6, 67)
        Me.txtRoomACV.Name = "txtRoomACV"
        Me.txtRoomACV.Size = New System.Drawing.Size(211, 23)
        Me.txtRoomACV.TabIndex = 24
        Me.txtRoomACV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRoomACV.WordWrap = False
        '
        'txtRoomDep
        '
        Me.txtRoomDep.Enabled = False
        Me.txtRoomDep.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoomDep.Location = New System.Drawing.Point(6, 45)
        Me.txtRoomDep.Name = "txtRoomDep"
        Me.txtRoomDep.Size = New System.Drawing.Size(211, 23)
        Me.txtRoomDep.TabIndex = 23
        Me.txtRoomDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRoomDep.WordWrap = False
        '
        'txtRoomReplace
        '
        Me.txtRoomReplace.Enabled = False
        Me.txtRoomReplace.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoomReplace.Location = New System.Drawing.Point(6, 23)
        Me.txtRoomReplace.Name = "txtRoomReplace"
        Me.txtRoomReplace.Size = New System.Drawing.Size(211, 23)
        Me.txtRoomReplace.TabIndex = 22
        Me.txtRoomReplace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRoomReplace.WordWrap = False
        '
        'lblRoomTotals
        '
        Me.lblRoomTotals.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoomTotals.ForeColor = System.Drawing.Color.Blue
        Me.lblRoomTotals.Location = New System.Drawing.Point(3, 1)
        Me.lblRoomTotals.Name = "lblRoomTotals"
        Me.lblRoomTotals.Size = New System.Drawing.Size(183, 19)
        Me.lblRoomTotals.TabIndex = 18
        Me.lblRoomTotals.Text = "Room Totals"
        '
        'pnlTotals
        '
        Me.pnlTotals.Controls.Add(Me.txtACV)
        Me.pnlTotals.Controls.Add(Me.txtDepreciation)
        Me.pnlTotals.Controls.Add(Me.txtReplace)
        Me.pnlTotals.Controls.Add(Me.lblPropertyTotals)
        Me.pnlTotals.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTotals.Location = New System.Drawing.Point(748, 0)
        Me.pnlTotals.Name = "pnlTotals"
        Me.pnlTotals.Size = New System.Drawing.Size(324, 89)
        Me.pnlTotals.TabIndex = 19
        '
        'txtACV
        '
        Me.txtACV.Enabled = False
        Me.txtACV.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACV.Location = New System.Drawing.Point(6, 67)
        Me.txtACV.Name = "txtACV"
        Me.txtACV.Size = New System.Drawing.Size(211, 23)
        Me.txtACV.TabIndex = 24
        Me.txtACV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtACV.WordWrap = False
        '
        'txtDepreciation
        '
        Me.txtDepreciation.Enabled = False
        Me.txtDepreciation.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepreciation.Location = New System.Drawing.Point(6, 45)
        Me.txtDepreciation.Name = "txtDepreciation"
        Me.txtDepreciation.Size = New System.Drawing.Size(211, 23)
        Me.txtDepreciation.TabIndex = 23
        Me.txtDepreciation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDepreciation.WordWrap = False
        '
        'txtReplace
        '
        Me.txtReplace.Enabled = False
        Me.txtReplace.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReplace.Location = New System.Drawing.Point(6, 23)
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.Size = New System.Drawing.Size(211, 23)
        Me.txtReplace.TabIndex = 22
        Me.txtReplace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtReplace.WordWrap = False
        '
        'lblPropertyTotals
        '
        Me.lblPropertyTotals.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPropertyTotals.ForeColor = System.Drawing.Color.Blue
        Me.lblPropertyTotals.Location = New System.Drawing.Point(3, 1)
        Me.lblPropertyTotals.Name = "lblPropertyTotals"
        Me.lblPropertyTotals.Size = New System.Drawing.Size(183, 19)
        Me.lblPropertyTotals.TabIndex = 18
        Me.lblPropertyTotals.Text = "Property Totals"
        '
        'mnuProperty
        '
        Me.mnuProperty.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddARoomToThisPropertyToolStripMenuItem})
        Me.mnuProperty.Name = "mnuProperty"
        Me.mnuProperty.Size = New System.Drawing.Size(225, 26)
        '
        'AddARoomToThisPropertyToolStripMenuItem
        '
        Me.AddARoomToThisPropertyToolStripMenuItem.Name = "AddARoomToThisPropertyToolStripMenuItem"
        Me.AddARoomToThisPropertyToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.AddARoomToThisPropertyToolStripMenuItem.Text = "Add a Room to this Property"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(246, 6)
        '
        'ImportPicturesToThisRoomToolStripMenuItem
        '
        Me.ImportPicturesToThisRoomToolStripMenuItem.Name = "ImportPicturesToThisRoomToolStripMenuItem"
        Me.ImportPicturesToThisRoomToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ImportPicturesToThisRoomToolStripMenuItem.Text = "Import pictures to this Room"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1274, 628)
        Me.Controls.Add(Me.pnlBase)
        Me.Controls.Add(Me.pnlSide)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.pnlItems)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.mnuRoom.ResumeLayout(False)
        Me.pnlItems.ResumeLayout(False)
        CType(Me.gvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuGrid.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSide.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.pnlRoomTotals.ResumeLayout(False)
        Me.pnlRoomTotals.PerformLayout()
        Me.pnlTotals.ResumeLayout(False)
        Me.pnlTotals.PerformLayout()
        Me.mnuProperty.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dlgFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataBackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataRestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRoom As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RenameThisRoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteThisRoomAndAllItsItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imgMenus As System.Windows.Forms.ImageList
    Friend WithEvents pnlItems As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents txtClaim As System.Windows.Forms.TextBox
    Friend WithEvents txtNameAddress As System.Windows.Forms.TextBox
    Friend WithEvents pnlSide As System.Windows.Forms.Panel
    Friend WithEvents tvwProperty As System.Windows.Forms.TreeView
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents gvItems As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddRoom As System.Windows.Forms.Button
    Friend WithEvents pnlTotals As System.Windows.Forms.Panel
    Friend WithEvents lblPropertyTotals As System.Windows.Forms.Label
    Friend WithEvents txtReplace As System.Windows.Forms.TextBox
    Friend WithEvents txtACV As System.Windows.Forms.TextBox
    Friend WithEvents txtDepreciation As System.Windows.Forms.TextBox
    Friend WithEvents pnlRoomTotals As System.Windows.Forms.Panel
    Friend WithEvents txtRoomACV As System.Windows.Forms.TextBox
    Friend WithEvents txtRoomDep As System.Windows.Forms.TextBox
    Friend WithEvents txtRoomReplace As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomTotals As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSaveExit As System.Windows.Forms.Button
    Friend WithEvents mnuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteThisItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportPicturesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProperty As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddARoomToThisPropertyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents CItem As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents CPhoto As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents CDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCleanTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CHourlyRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MoveThisItemToAnotherRoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplySalesTaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Item As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Picture As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Act As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Make As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Model As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Serial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Note As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Life As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Age As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Condition As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Replace As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dep As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ACV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportPicturesToThisRoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

End Class
