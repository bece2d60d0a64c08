' Main editing window for one project: a tree of the project and its rooms on one side, and a grid
' of the selected room's items that the user edits cell by cell. Shown loads myProperty and builds
' the tree. Selecting a room node sets myRoom and fills the grid through DisplayItems. Each
' finished cell edit is written into the matching item in myRoom.colItems, saved at once through
' SaveItem, and its row is redrawn by ReDisplayItem. Each room's folder path is built as DataPath
' plus "\R_", a four-digit number and the room name, so adding, deleting and reordering rooms work
' on folders and then reload myProperty and rebuild the tree. The flags bDisplayingItems and
' bDragDrop stop the cell-edit and selection handlers from acting while the form fills the grid
' itself or while a node is being dragged.
Imports System.IO

Public Class frmMain

    ''' <summary>
    ''' Set by whoever opens the form before showing it; when True, Shown opens the project details
    ''' dialog straight after the tree is built.
    ''' </summary>
    Public EditNew As Boolean
    ''' <summary>
    ''' Scratch flag shared by DisplayItems and the Act column edit; each use resets it, and it is
    ''' set when a code matches an entry in colActions, ignoring case.
    ''' </summary>
    Private bActionExists As Boolean
    ''' <summary>
    ''' True while DisplayItems or ReDisplayItem write cells, so CellEndEdit ignores the values the
    ''' form writes itself.
    ''' </summary>
    Private bDisplayingItems As Boolean
    ''' <summary>
    ''' Set by DragEnter when a tree node is dragged in, and cleared after DoDragDrop returns and in
    ''' ReSequenceRooms; while it is set, AfterSelect returns at once, so DragOver moving the
    ''' selection under the cursor does not reload the grid.
    ''' </summary>
    Private bDragDrop As Boolean = False

    Private colRowsWithPictures As New Collection
    ''' <summary>
    ''' Filled by AutoCompleteDescriptions with the distinct non-blank picture descriptions of every
    ''' room.
    ''' </summary>
    Private scAutoComplete As New AutoCompleteStringCollection

    Private DeleteCount As Integer = 0
    Private BlankImage As Bitmap
    ''' <summary>
    ''' One zoom window, reused by ShowZoom and HideZoom for every thumbnail cell.
    ''' </summary>
    Private c_zoomBox As New ZoomBox

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Runs however the window was closed (Exit, Save and Exit, or the window's own close
        ' button).
        mdiMain.ShowProjects()

    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try

            ' Every key release on the form is marked as handled; the Try keeps any failure from
            ' reaching the user.
            e.SuppressKeyPress = True

        Catch

        End Try

    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Each resize recomputes panel sizes and grid column widths.
        SizeControls()

    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The grid stays hidden and Print stays disabled until the project and its image list are
        ' loaded; Print is enabled again at the end.
        gvItems.Visible = False
        PrintToolStripMenuItem.Enabled = False
        ' myProperty is loaded before anything below reads its rooms, IncludePictures or totals.
        myProperty.Load(True)
        ' A room selected in the project open before is not this project's.
        myRoom = Nothing
        ImportPicturesToolStripMenuItem.Visible = myProperty.IncludePictures

        lblNotes.Text = ""

        ' SizeControls runs before BuildTreeView; BuildTreeView then loads each room's items and
        ' shows the totals.
        SizeControls()
        BuildTreeView()

        ' Selecting the first room raises AfterSelect, which sets myRoom and fills the grid; with
        ' no rooms, no node is selected and the grid stays hidden.
        If tvwProperty.Nodes(0).Nodes.Count > 0 Then
            tvwProperty.SelectedNode = tvwProperty.Nodes(0).Nodes(0)
        End If

        ' A project just created goes straight to its details dialog; EditProperty then rebuilds
        ' the tree and selects the project node.
        If EditNew Then
            EditProperty()
        End If

        ' The image list is read by project name after the tree exists.
        LoadImagesFromFile(myProperty.PropertyName)

        PrintToolStripMenuItem.Enabled = True

    End Sub

    ''' <summary>
    ''' Lays out the panels from the form size, shares any spare grid width among the four text
    ''' columns and picks which depreciation columns show. EditProperty and the Preferences handler
    ''' call it again after their dialogs, so the layout follows IncludePictures and
    ''' DepreciationModel.
    ''' </summary>
    Private Sub SizeControls()

        Dim NewWidth As Integer

        ' Leaves 100 pixels below the tree inside the side panel.
        tvwProperty.Height = pnlSide.Height - 100

        txtNameAddress.Left = pnlItems.Left
        lblNotes.Left = pnlItems.Left
        ' The claim box sits 20 pixels to the right of the name and address box.
        txtClaim.Left = txtNameAddress.Left + txtNameAddress.Width + 20
        picLogo.Left = 5

        ' Both buttons take the same left edge, computed from btnSave's width, against the right
        ' side of the top panel.
        btnSave.Left = pnlTop.Width - btnSave.Width
        btnSaveExit.Left = pnlTop.Width - btnSave.Width

        ' The six totals boxes, project and room alike, get a fixed width of 275 pixels.
        txtReplace.Width = 275
        txtDepreciation.Width = 275
        txtACV.Width = 275

        txtRoomReplace.Width = 275
        txtRoomDep.Width = 275
        txtRoomACV.Width = 275

        ' The items panel fills the space right of the side panel and below the top panel, less 75
        ' pixels of height.
        pnlItems.Left = pnlSide.Right
        pnlItems.Top = pnlTop.Bottom
        pnlItems.Height = ((Me.Height - pnlTop.Height - pnlBase.Height) - 75)
        pnlItems.Width = Me.Width - pnlSide.Width

        ' The grid shows only while a room is selected, as AfterSelect sets it.
        gvItems.Visible = tvwProperty.SelectedNode IsNot Nothing AndAlso tvwProperty.SelectedNode.Level = 1
        gvItems.Top = 0
        gvItems.Left = 0

        gvItems.Columns("Picture").Visible = myProperty.IncludePictures

        gvItems.Width = pnlItems.Width - 20
        gvItems.Height = pnlItems.Height

        ' Each header cell takes the style of its own column's cells.
        For i As Integer = 0 To gvItems.Columns.Count - 1 Step 1

            gvItems.Columns(i).HeaderCell.Style = gvItems.Columns(i).DefaultCellStyle

        Next

        NewWidth = 0

        ' Width threshold for the column split: 1060 pixels, or 1160 when the Picture column
        ' shows.
        Dim ColmnTotWidth As Integer = 1060

        If myProperty.IncludePictures Then ColmnTotWidth = 1160

        ' Compares the grid width with the threshold to decide whether Desc, Make, Model and
        ' Serial grow or shrink from their base widths of 150, 95, 95 and 80.
        Select Case gvItems.Width
            Case Is > ColmnTotWidth
                ' The surplus is split four ways; for example, a 1260-pixel grid without pictures
                ' gives (1260 - 1060) / 4 = 50, so Desc becomes 200 and Serial 130.
                NewWidth = CInt((gvItems.Width - ColmnTotWidth) / 4)
                gvItems.Columns("Desc").Width = 150 + NewWidth
                gvItems.Columns("Make").Width = 95 + NewWidth
                gvItems.Columns("Model").Width = 95 + NewWidth
                gvItems.Columns("Serial").Width = 80 + NewWidth

            Case Is <= ColmnTotWidth
                ' The shrink depends only on the threshold, not on the grid width: (1160 - 1060) /
                ' 4 = 25 without pictures (Desc 125, Serial 55), and 0 with pictures, which keeps
                ' the base widths.
                NewWidth = CInt((1160 - ColmnTotWidth) / 4)
                gvItems.Columns("Desc").Width = 150 - NewWidth
                gvItems.Columns("Make").Width = 95 - NewWidth
                gvItems.Columns("Model").Width = 95 - NewWidth
                gvItems.Columns("Serial").Width = 80 - NewWidth
        End Select

        ' Text in these four columns wraps within the cell instead of running past it.
        gvItems.Columns("Desc").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        gvItems.Columns("Make").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        gvItems.Columns("Model").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        gvItems.Columns("Serial").DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' Age-and-life depreciation shows Age and Life and hides Condition; any other model shows
        ' only Condition.
        If myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Then
            gvItems.Columns("Condition").Visible = False
            gvItems.Columns("Age").Visible = True
            gvItems.Columns("Life").Visible = True
        Else
            gvItems.Columns("Condition").Visible = True
            gvItems.Columns("Age").Visible = False
            gvItems.Columns("Life").Visible = False
        End If

    End Sub

    Private Sub picLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click

        ' Clicking the logo passes a fixed web address to OpenLink.
        OpenLink("www.vendor.example")

    End Sub

    ''' <summary>
    ''' Runs the project details dialog modally, then rebuilds the tree and layout from myProperty
    ''' and shows Import Pictures only when the project includes pictures.
    ''' </summary>
    Private Sub EditProperty()

        Dim f As New frmProperty
        f.ShowDialog()
        f.Dispose()

        BuildTreeView()
        SizeControls()

        ImportPicturesToolStripMenuItem.Visible = myProperty.IncludePictures

        ' Selecting the project node raises AfterSelect, which hides the grid and the room totals.
        Try
            tvwProperty.SelectedNode = tvwProperty.Nodes(0)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears and rebuilds the tree from myProperty: one project node at level 0 and one child per
    ''' room, in the order of myProperty.Rooms. Each room node's Tag holds the room's Index, which
    ''' AfterSelect, NodeMouseClick and the delete-room item use as the key into Rooms, and which
    ''' the drag code overwrites with new sequence numbers.
    ''' </summary>
    Private Sub BuildTreeView()

        tvwProperty.Nodes.Clear()

        Dim n1 As New TreeNode

        n1.Name = myProperty.PropertyName
        n1.Text = myProperty.PropertyName
        n1.ContextMenuStrip = mnuProperty
        ' Image 0 marks the project; rooms use image 2, and 1 when selected.
        n1.ImageIndex = 0
        n1.ForeColor = Color.DarkBlue

        tvwProperty.Nodes.Add(n1)

        For Each Room As clsRoom In myProperty.Rooms

            ' The room being loaded is named in lblNotes, and DoEvents lets the label repaint
            ' during the loop.
            lblNotes.Text = "Loading '" & Room.RoomName & "'"
            Application.DoEvents()

            Dim nRoom As New TreeNode

            nRoom.Tag = Room.Index
            nRoom.Name = Room.RoomName
            nRoom.Text = Room.RoomName
            nRoom.ContextMenuStrip = mnuRoom


            nRoom.ForeColor = Color.DarkGreen
            nRoom.ImageIndex = 2
            nRoom.SelectedImageIndex = 1

            n1.Nodes.Add(nRoom)

            ' Each room's items are loaded as its node is added, so totals and later grid fills
            ' have items to read.
            Room.LoadItems()

        Next

        lblNotes.Text = ""

        tvwProperty.ExpandAll()

        ' Details and totals are refreshed last, after every room has loaded its items.
        DisplayPropertyDetails()

        DisplayTotals()

    End Sub

    ''' <summary>
    ''' Fills the two header boxes from myProperty. The city is followed by ", " only when it is
    ''' non-empty, so City "Ayr", State "X" and ZIP "1" give "Ayr, X 1", while an empty City gives "
    ''' X 1". The tax rate shows with two decimals and a percent sign.
    ''' </summary>
    Private Sub DisplayPropertyDetails()

        If myProperty Is Nothing Then
            Exit Sub
        End If

        txtNameAddress.Text = (myProperty.PolicyHolder & vbNewLine &
                               myProperty.Address & vbNewLine &
                               myProperty.City) & IIf(Len(myProperty.City) > 0, ", ", " ") &
                               myProperty.State & " " & myProperty.ZIP & vbNewLine &
                               "Sales Tax Rate : " & Format(myProperty.TaxRate, "0.00") & "%"

        txtClaim.Text = "Policy # : " & myProperty.PolicyNumber

        ' Claim number, loss date and adjuster are added only when a claim number exists;
        ' otherwise only the policy number shows.
        If Len(myProperty.ClaimNumber) > 0 Then
            txtClaim.Text = txtClaim.Text & vbNewLine & "Claim # : " & myProperty.ClaimNumber &
                            vbNewLine & "Date of loss : " & myProperty.LossDate &
                            vbNewLine & "Adjuster : " & myProperty.Adjuster
        End If

    End Sub

    ''' <summary>
    ''' Stretches the image, without regard to its aspect ratio, onto a new 160 by 90 bitmap, which
    ''' matches the 90-pixel row height the callers set.
    ''' </summary>
    Private Function ReSizeImage(ByVal SourceImage As Image) As Image

        Dim destRect As New Bitmap(160, 90)
        Dim destGraphics As Graphics = Graphics.FromImage(destRect)

        ' The destination rectangle is one pixel larger than the bitmap in each direction, so the
        ' drawing covers the whole 160 by 90.
        destGraphics.DrawImage(SourceImage, 0, 0, destRect.Width + 1, destRect.Height + 1)
        ' Callers hand in an image loaded from file for this thumbnail alone, so it is released here.
        destGraphics.Dispose()
        SourceImage.Dispose()

        Return destRect

    End Function

    ''' <summary>
    ''' Refills the grid from the room's colItems, one row per item in collection order, then
    ''' refreshes the totals. Each row's Tag is "K" plus the item Index, the same key this form uses
    ''' when it adds items to colItems, so later handlers find the item from its row. The Item
    ''' column shows Index + 1; for example, Index 0 shows as 1.
    ''' </summary>
    Private Sub DisplayItems(ByVal Room As clsRoom)

        Dim RowCount As Integer = 0

        ' Stays set for the whole refill, so CellEndEdit ignores the cell writes below.
        bDisplayingItems = True

        gvItems.Rows.Clear()

        For Each Item As clsItem In Room.colItems

            gvItems.Rows.Add()

            gvItems.Rows(RowCount).Tag = "K" & Item.Index

            gvItems.Rows(RowCount).Cells("Item").Value = Item.Index + 1
            gvItems.Rows(RowCount).Cells("Qty").Value = Item.Qty
            gvItems.Rows(RowCount).Cells("Act").Value = Item.ActionCode

            ' Rows whose picture file exists are 90 pixels high to fit the thumbnail; other rows
            ' keep the height they were added with.
            If (Len(Trim(Item.PictureFile)) > 0) And File.Exists(Item.PictureFile) Then
                gvItems.Rows(RowCount).Height = 90
                gvItems.Rows(RowCount).Cells("Picture").Value = ReSizeImage(Image.FromFile(IO.Path.GetFullPath(Item.PictureFile)))
            End If

            ' A code found on an item but missing from colActions (compared ignoring case) is
            ' added together with the item's description, and the action list is reloaded.
            bActionExists = False

            For Each ActionItem As clsAction In colActions
                If UCase(Item.ActionCode) = UCase(ActionItem.ActionCode) Then bActionExists = True
            Next

            If bActionExists = False And Len(Item.ActionCode) > 0 Then
                AddAction(Item.ActionCode, Item.ActionDesc, False)
                LoadActions()
            End If

            gvItems.Rows(RowCount).Cells("Desc").Value = Item.Description
            gvItems.Rows(RowCount).Cells("Make").Value = Item.Make
            gvItems.Rows(RowCount).Cells("Model").Value = Item.Model
            gvItems.Rows(RowCount).Cells("Serial").Value = Item.SerialNo

            If Len(Item.Notes) > 0 Then
                gvItems.Rows(RowCount).Cells("Note").Value = True
            Else
                gvItems.Rows(RowCount).Cells("Note").Value = False
            End If

            gvItems.Rows(RowCount).Cells("Life").Value = Item.LifeExpectancy
            gvItems.Rows(RowCount).Cells("Age").Value = Item.Age
            gvItems.Rows(RowCount).Cells("Condition").Value = Item.Condition

            ' Applies the same column choice as SizeControls.
            If myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Then
                gvItems.Columns("Condition").Visible = False
                gvItems.Columns("Age").Visible = True
                gvItems.Columns("Life").Visible = True
            Else
                gvItems.Columns("Condition").Visible = True
                gvItems.Columns("Age").Visible = False
                gvItems.Columns("Life").Visible = False
            End If

            ' Money columns hold text with two decimals; for example, 12.5 shows as 12.50.
            gvItems.Rows(RowCount).Cells("Price").Value = Format(Item.PurchasePrice, "0.00")
            gvItems.Rows(RowCount).Cells("Replace").Value = Format(Item.ReplacementCost, "0.00")
            gvItems.Rows(RowCount).Cells("Dep").Value = Format(Item.Depreciation, "0.00")
            gvItems.Rows(RowCount).Cells("ACV").Value = Format(Item.ActualValue, "0.00")

            RowCount += 1

        Next

        ' Totals are refreshed once, after all rows are filled.
        DisplayTotals()

        bDisplayingItems = False

    End Sub

    ''' <summary>
    ''' Rewrites one existing row from its item, including clearing a removed picture and restoring
    ''' the template row height, then refreshes the totals. The row's Tag is left as it is, so
    ''' callers set the Tag on a new row before calling this.
    ''' </summary>
    Private Sub ReDisplayItem(ByVal aItem As clsItem, ByVal gvRow As DataGridViewRow)

        bDisplayingItems = True

        If (Len(Trim(aItem.PictureFile)) > 0) And File.Exists(aItem.PictureFile) Then
            gvRow.Height = 90
            gvRow.Cells("Picture").Value = ReSizeImage(Image.FromFile(IO.Path.GetFullPath(aItem.PictureFile)))
        Else
            gvRow.Height = gvItems.RowTemplate.Height
            gvRow.Cells("Picture").Value = Nothing
        End If

        gvRow.Cells("Item").Value = aItem.Index + 1
        gvRow.Cells("Qty").Value = aItem.Qty
        gvRow.Cells("Act").Value = aItem.ActionCode
        gvRow.Cells("Desc").Value = aItem.Description
        gvRow.Cells("Make").Value = aItem.Make
        gvRow.Cells("Model").Value = aItem.Model
        gvRow.Cells("Serial").Value = aItem.SerialNo

        If Len(aItem.Notes) > 0 Then
            gvRow.Cells("Note").Value = True
        Else
            gvRow.Cells("Note").Value = False
        End If

        gvRow.Cells("Life").Value = aItem.LifeExpectancy
        gvRow.Cells("Age").Value = aItem.Age
        gvRow.Cells("Condition").Value = aItem.Condition
        gvRow.Cells("Price").Value = Format(aItem.PurchasePrice, "0.00")
        gvRow.Cells("Replace").Value = Format(aItem.ReplacementCost, "0.00")
        gvRow.Cells("Dep").Value = Format(aItem.Depreciation, "0.00")
        gvRow.Cells("ACV").Value = Format(aItem.ActualValue, "0.00")

        DisplayTotals()

        bDisplayingItems = False

    End Sub

    ''' <summary>
    ''' Shows the room totals panel only when myRoom is set, and always shows the project totals
    ''' from myProperty. The format "$##,##0.00" shows 1234.5 as $1,234.50.
    ''' </summary>
    Private Sub DisplayTotals()

        If myRoom Is Nothing Then

            pnlRoomTotals.Visible = False

        Else

            lblRoomTotals.Text = myRoom.RoomName & " Totals"
            txtRoomReplace.Text = "Replacement Cost : " & Format(myRoom.ReplacementCost, "$##,##0.00")
            txtRoomDep.Text = "Depreciation : " & Format(myRoom.Depreciation, "$##,##0.00")
            txtRoomACV.Text = "Actual Cash Value : " & Format(myRoom.ACV, "$##,##0.00")
            pnlRoomTotals.Visible = True

        End If

        txtReplace.Text = "Replacement Cost : " & Format(myProperty.ReplacementCost, "$##,##0.00")
        txtReplace.TextAlign = HorizontalAlignment.Right
        txtDepreciation.Text = "Depreciation : " & Format(myProperty.Depreciation, "$##,##0.00")
        txtACV.Text = "Actual Cash Value : " & Format(myProperty.ACV, "$##,##0.00")

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        Dim f As New frmAbout
        f.ShowDialog()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Saves every item and the project before closing; FormClosed then runs.
        SaveData()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Switches the form to the chosen node. The project name comes from the node itself at level
    ''' 0, or from its parent at level 1, and is looked up in colProperties to become myProperty. A
    ''' room node then sets myRoom and fills the grid, while the project node hides the grid and the
    ''' room totals.
    ''' </summary>
    Private Sub tvwProperty_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwProperty.AfterSelect

        Dim PropertyName As String = ""

        If bDragDrop Then
            Exit Sub
        End If

        ' The grid is hidden and a busy note is shown; DoEvents repaints before the slower work
        ' below.
        gvItems.Visible = False
        lblNotes.Text = "BUSY ...."
        lblNotes.ForeColor = Color.Blue
        Application.DoEvents()

        Select Case e.Node.Level
            Case 0
                PropertyName = e.Node.Text
            Case 1
                PropertyName = e.Node.Parent.Text
        End Select

        ' The first project with a matching name wins; if none matches, myProperty stays as it
        ' was.
        For Each Property1 As clsProperty In colProperties

            If Property1.PropertyName = PropertyName Then

                myProperty = Property1

                Exit For

            End If
        Next

        DisplayPropertyDetails()

        tvwProperty.SelectedNode = e.Node

        If e.Node.Level = 1 Then
            ' Rooms is given the node's Tag as a string; for example, Tag 3 becomes "3".
            myRoom = myProperty.Rooms(CStr(e.Node.Tag))
            gvItems.Visible = True

            DisplayItems(myRoom)
            pnlRoomTotals.Visible = True
        Else
            DisplayTotals()
            gvItems.Visible = False
            pnlRoomTotals.Visible = False
        End If

        lblNotes.Text = ""
        lblNotes.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Turns a dropped room node into new sequence numbers held in the room nodes' Tags, then lets
    ''' ReSequenceRooms rename the folders. The dragged node gets its new 1-based position and every
    ''' other room gets 0.
    ''' </summary>
    Private Sub tvwProperty_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvwProperty.DragDrop

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) = False Then
            Exit Sub
        End If

        ' Get the tree.
        Dim tree1 As TreeView = DirectCast(sender, TreeView)
        Dim node_to_move As TreeNode = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        ' The property node itself cannot be moved.
        If node_to_move.Level = 0 Then
            Exit Sub
        End If

        ' DragOver keeps the node under the cursor selected, so SelectedNode is the drop target.
        Dim myTarget As TreeNode = tree1.SelectedNode

        ' Dropped on empty space, the room goes last, numbered with the room count: with 5 rooms
        ' it becomes 5, and the others become 1 to 4 in tree order.
        If myTarget Is Nothing Then

            For Each aNode As TreeNode In tvwProperty.Nodes.Item(0).Nodes

                aNode.Tag = 0

            Next

            node_to_move.Tag = tvwProperty.Nodes.Item(0).Nodes.Count

            ReSequenceRooms(node_to_move.Text)

            Exit Sub

        End If

        ' Dropped on the project node, the room becomes 1 and the others follow from 2.
        If myTarget.Level = 0 Then

            For Each aNode As TreeNode In tvwProperty.Nodes.Item(0).Nodes

                aNode.Tag = 0

            Next

            node_to_move.Tag = 1

            ReSequenceRooms(node_to_move.Text)

            Exit Sub

        End If

        ' Dropped on another room, the dragged room takes that room's 1-based position. For rooms
        ' A, B, C, D with D dropped on B, D becomes 2, and the others, numbered in tree order
        ' while skipping 2, become A = 1, B = 3, C = 4.
        Dim i As Integer = 1

        For Each aNode As TreeNode In tvwProperty.Nodes.Item(0).Nodes

            If aNode.Text = myTarget.Text Then
                node_to_move.Tag = i
            End If

            ' Tag 0 marks a room for the second pass of ReSequenceRooms, which numbers it by its
            ' place in the tree. The dragged room keeps the number it was given.
            If aNode IsNot node_to_move Then aNode.Tag = 0

            i += 1

        Next

        ' The moved room's name is passed so it can be selected again after the rebuild.
        ReSequenceRooms(node_to_move.Text)

    End Sub

    Private Sub tvwProperty_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvwProperty.DragEnter

        ' Only dragged tree nodes are accepted, and only as a move; bDragDrop is set only for
        ' them.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            ' Display the move cursor.
            e.Effect = DragDropEffects.Move
            bDragDrop = True
        Else
            e.Effect = DragDropEffects.None
            bDragDrop = False
        End If

    End Sub

    Private Sub tvwProperty_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvwProperty.DragOver

        ' See if there is a TreeNode being dragged.
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            ' There is no node being dragged.
            Exit Sub
        End If

        ' Get the TreeView.
        Dim tree1 As TreeView = DirectCast(sender, TreeView)

        ' See what node the drop point is over.
        Dim target_point As Point = tree1.PointToClient(New Point(e.X, e.Y))
        Dim target_node As TreeNode = tree1.GetNodeAt(target_point)

        ' Arbitrarily select the node the cursor is over
        ' so the user can see where he is dragging to.
        If Not tree1.SelectedNode Is target_node Then
            tree1.SelectedNode = target_node
            If target_node IsNot Nothing Then target_node.EnsureVisible()
            ' If the node being dragged is an ancestor of the
            ' target node, prohibit dropping the node here.
            Dim drag_node As TreeNode = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            ' Walks up from the target through its parents; a target that is the dragged node
            ' itself, or one below it, refuses the drop.
            While Not target_node Is Nothing
                If target_node Is drag_node Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
                target_node = target_node.Parent
            End While
        End If

        ' Allow the drop
        e.Effect = DragDropEffects.Move

    End Sub

    Private Sub tvwProperty_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvwProperty.ItemDrag

        ' DoDragDrop returns only after the drop or cancel, so the flag is cleared even when
        ' nothing was dropped.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
        bDragDrop = False

    End Sub

    Private Sub tvwProperty_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwProperty.NodeMouseClick

        ' A click on a room makes it myRoom at once, so a right-click that opens the room menu
        ' also makes that room current.
        If e.Node.Level = 1 Then
            tvwProperty.SelectedNode = e.Node
            myRoom = myProperty.Rooms(CStr(e.Node.Tag))
        End If

    End Sub

    Private Sub RenameThisRoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameThisRoomToolStripMenuItem.Click

        ' After the rename dialog the project is reloaded and the tree rebuilt; myRoom is looked
        ' up again by the same Index.
        Dim f As New frmRoom
        f.ShowDialog()
        f.Dispose()

        Try
            myProperty.Load(True)
            ' The grid goes on showing this room, so myRoom takes it as reloaded, with its new name
            ' and folder.
            myRoom = myProperty.Rooms(CStr(myRoom.Index))
            BuildTreeView()
        Catch

        End Try

    End Sub

    Private Sub DeleteThisRoomAndAllItsItemsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteThisRoomAndAllItsItemsToolStripMenuItem.Click

        Dim Response As MsgBoxResult

        Response = MsgBox("If you continue, room '" & myRoom.RoomName & "' will be permanently deleted with all its Items" & vbNewLine &
                          "Do you want to continue ?",
                          MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel,
                          "Confirm DELETE")

        ' Only Yes continues; No and Cancel both leave the room.
        If Response = MsgBoxResult.Yes Then
        Else
            Exit Sub
        End If

        Try
            ' The folder name comes from the selected node's Tag and myRoom's name; for example,
            ' Tag 3 and room "Den" give DataPath\R_0003_Den. A folder that could not be fully
            ' deleted is reported, but the log, reload and rebuild still run.
            If Not DeleteFolder(myProperty.DataPath & "\R_" & Format(tvwProperty.SelectedNode.Tag, "0000") & "_" & myRoom.RoomName) Then
                MsgBox("Room '" & myRoom.RoomName & "' could not be deleted completely", MsgBoxStyle.Exclamation, "Delete Room")
            End If
            WriteLog("Deleted Room " & tvwProperty.SelectedNode.Text)

            ' The grid and room totals leave the deleted room, and the project is shown as it now is.
            myProperty.Load(True)
            myRoom = Nothing
            BuildTreeView()
            tvwProperty.SelectedNode = tvwProperty.Nodes(0)
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Turns an age in years into a purchase date counted back from today at 365 days a year. Age
    ''' 1.5 gives 547.5 days, stored in the Long as 548, so the result is today minus 548 days; age
    ''' 0 gives today. If the conversion fails, the Catch leaves the result at the default Date
    ''' value.
    ''' </summary>
    Private Function PurchaseDate(ByVal Age As Single) As Date

        Dim DaysOld As Long

        If Age = 0 Then

            PurchaseDate = Today

        Else

            Try
                DaysOld = (Age * 365)
                PurchaseDate = DateAdd(DateInterval.Day, -DaysOld, Today)
            Catch

            End Try

        End If

    End Function

    ''' <summary>
    ''' Two-decimal text for a price; for example, 3 becomes "3.00".
    ''' </summary>
    Private Function EditPrice(ByVal UserInput As Single) As String

        Return Format(UserInput, "0.00")

    End Function

    Private Sub gvItems_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvItems.CellClick

    End Sub

    ''' <summary>
    ''' Writes one finished cell edit back into its item, then saves the item and redraws its row.
    ''' The row's Tag carries the collection key; a row without one has no item yet, so one is
    ''' created with myRoom.NextKey and the default action, and its Qty is set to 1 if the edit left
    ''' it at 0.
    ''' </summary>
    Private Sub gvItems_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvItems.CellEndEdit

        ' Edits of the header row are ignored.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        If bDisplayingItems Then
            Exit Sub
        End If

        ' Mono's grid reads the cells of its new row as empty until the edit has ended and the row
        ' has become an item row, so the first value typed there is handled once that is done. The
        ' second call comes from the form, not the grid.
        If gvItems.Rows(e.RowIndex).IsNewRow And sender Is gvItems Then
            Me.BeginInvoke(New DataGridViewCellEventHandler(AddressOf gvItems_CellEndEdit), Me, e)
            Exit Sub
        End If

        Dim bNewItem As Boolean = False

        Dim tmpKey As String = ""

        Try
            ' A row with no Tag gets a new item, and its key is written to the Tag before the item
            ' is added.
            If gvItems.Rows(e.RowIndex).Tag Is Nothing Then

                bNewItem = True

                Dim NewItem As New clsItem

                NewItem.Index = myRoom.NextKey
                tmpKey = "K" & NewItem.Index
                gvItems.Rows(e.RowIndex).Tag = tmpKey

                ' When several actions are marked default, the last one in colActions is used,
                ' since the loop does not stop at the first.
                For Each anAction As clsAction In colActions
                    If anAction.ActionDefault Then
                        NewItem.ActionCode = anAction.ActionCode
                        NewItem.ActionDesc = anAction.ActionDescription
                    End If
                Next

                myRoom.colItems.Add(NewItem, tmpKey)

            Else

                tmpKey = gvItems.Rows(e.RowIndex).Tag

            End If

        Catch

        End Try

        ' With no current room, creating the item above throws inside the Try, and the edit stops
        ' here without saving.
        If myRoom Is Nothing Then
            Exit Sub
        End If

        Dim CellText As String

        CellText = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

        Select Case gvItems.Columns(e.ColumnIndex).Name

            ' A non-numeric quantity becomes 1 before it is stored.
            Case "Qty"

                If Not IsNumeric(CellText) Then
                    gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 1
                End If

                myRoom.colItems.Item(tmpKey).Qty = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            ' A listed code, matched ignoring case, is stored in the list's own spelling with its
            ' description; for example, typing "rep" for a listed "REP" stores "REP". An unknown
            ' non-empty code is stored, with an empty description, only if the user agrees to add
            ' it to the list; otherwise the item keeps its previous code, which ReDisplayItem puts
            ' back in the cell.
            Case "Act"

                bActionExists = False
                Dim myDesc As String = ""

                For Each ACT As clsAction In colActions
                    If UCase(CellText) = UCase(ACT.ActionCode) Then
                        bActionExists = True
                        CellText = ACT.ActionCode
                        myDesc = ACT.ActionDescription

                        Exit For
                    End If
                Next

                If bActionExists Then
                    myRoom.colItems.Item(tmpKey).ActionCode = CellText
                    myRoom.colItems.Item(tmpKey).ActionDesc = myDesc
                Else
                    If Len(CellText) > 0 Then

                        Dim myResponse As MsgBoxResult

                        myResponse = MsgBox("Action Code does not exist. Do you want to Add it to your list ?",
                                            MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel,
                                            "New Action Code")

                        If myResponse = MsgBoxResult.Yes Then
                            myRoom.colItems.Item(tmpKey).ActionCode = CellText
                            myRoom.colItems.Item(tmpKey).ActionDesc = ""
                            AddAction(myRoom.colItems.Item(tmpKey).ActionCode, "", False)
                            LoadActions()
                        End If
                    End If
                End If

            ' The text columns are stored exactly as typed.
            Case "Desc"

                myRoom.colItems.Item(tmpKey).Description = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            Case "Make"

                myRoom.colItems.Item(tmpKey).Make = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            Case "Model"

                myRoom.colItems.Item(tmpKey).Model = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            Case "Serial"

                myRoom.colItems.Item(tmpKey).SerialNo = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            ' A non-numeric life becomes 0.
            Case "Life"

                If Not IsNumeric(CellText) Then
                    gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
                End If

                myRoom.colItems.Item(tmpKey).lifeexpectancy = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            ' Age is stored as a purchase date through PurchaseDate; a non-numeric age counts as
            ' 0, which gives today.
            Case "Age"

                If Not IsNumeric(CellText) Then
                    gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
                End If

                myRoom.colItems.Item(tmpKey).purchasedate = PurchaseDate(gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)

            ' Condition must be a whole number from 1 to 10; a non-numeric or out-of-range entry
            ' becomes 10, so 0 or 11 becomes 10 and 7 stays 7.
            Case "Condition"

                If Not IsNumeric(CellText) Then
                    gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 10
                Else
                    If CInt(CellText) < 1 Or CInt(CellText) > 10 Then gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 10
                End If

                myRoom.colItems.Item(tmpKey).condition = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            Case "Price"

                ' A non-numeric price is blanked and counts as no price.
                If Not IsNumeric(CellText) Then
                    gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                    CellText = 0
                End If

                ' The cell and the item both get the two-decimal text; for example, "12.5" becomes
                ' "12.50".
                gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = EditPrice(CellText)
                myRoom.colItems.Item(tmpKey).purchaseprice = gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            Case Else

        End Select

        ' A new item whose quantity is still 0 after this edit gets 1, so an item started in any
        ' other column counts once.
        If bNewItem And myRoom.colItems.Item(tmpKey).qty = 0 Then
            myRoom.colItems.Item(tmpKey).qty = 1
        End If

        ' Each edit is saved at once through SaveItem; SaveData later saves every item again.
        myRoom.SaveItem(myRoom.colItems.Item(tmpKey))

        ' Redrawing from the item shows the stored values, such as the formatted price and the
        ' listed spelling of the action code, and refreshes the totals.
        ReDisplayItem(myRoom.colItems.Item(tmpKey), gvItems.Rows(e.RowIndex))

    End Sub

    ''' <summary>
    ''' A right-click on an item row selects only that row and shows the grid menu at the cursor. A
    ''' left-click opens a dialog chosen by column: e.ColumnIndex - 1 equal to 0, 2 or 7 means
    ''' columns 1, 2 and 7 of the Select below, that is grid columns 1, 3 and 8. The whole handler
    ''' sits in a Try, so a failure in any branch ends it.
    ''' </summary>
    Private Sub gvItems_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gvItems.CellMouseClick

        Dim Index As String = ""

        Try

            If e.Button = MouseButtons.Right Then

                For Each gRow As DataGridViewRow In gvItems.SelectedRows
                    gRow.Selected = False
                Next

                ' Only rows whose first cell holds a number, the Item number, get the menu; the
                ' new row has none.
                If IsNumeric(gvItems.Rows(e.RowIndex).Cells(0).Value) Then
                    gvItems.Rows(e.RowIndex).Selected = True
                    mnuGrid.Show(Cursor.Position.X, Cursor.Position.Y)
                End If

                Exit Sub

            End If

            Select Case e.ColumnIndex - 1

                Case 0

                    Dim ipic As New frmAddPictureToItem

                    ' The dialog shows the description from cell 4, or nothing.
                    ipic.lblDescription.Text = IIf(gvItems.Rows(e.RowIndex).Cells(4).Value Is Nothing, "", gvItems.Rows(e.RowIndex).Cells(4).Value)

                    ' Remove is offered only when the row already shows a picture and has an item.
                    If gvItems.Rows(e.RowIndex).Cells(1).Value Is Nothing Then
                        ipic.btnRemove.Enabled = False
                    Else
                        ipic.btnRemove.Enabled = True
                    End If

                    If gvItems.Rows(e.RowIndex).Tag Is Nothing Then
                        ipic.btnRemove.Enabled = False
                    End If

                    ' OK sets one picture on this row; Yes splits SelectedImagePath on "|" and
                    ' makes each path a new item; No removes the picture; any other result changes
                    ' nothing.
                    Select Case ipic.ShowDialog()

                        Case DialogResult.OK

                            ' On a row with no item, the picture creates an item with Qty 1 and
                            ' the default action.
                            If gvItems.Rows(e.RowIndex).Tag Is Nothing Then

                                Dim NewItem As New clsItem

                                NewItem.Index = myRoom.NextKey
                                NewItem.Qty = 1
                                NewItem.PictureFile = ipic.SelectedImagePath

                                Index = "K" & NewItem.Index
                                gvItems.Rows(e.RowIndex).Tag = Index

                                For Each anAction As clsAction In colActions
                                    If anAction.ActionDefault Then
                                        NewItem.ActionCode = anAction.ActionCode
                                        NewItem.ActionDesc = anAction.ActionDescription
                                    End If
                                Next

                                myRoom.colItems.Add(NewItem, Index)

                                myRoom.SaveItem(myRoom.colItems.Item(Index))
                                ReDisplayItem(myRoom.colItems.Item(Index), gvItems.Rows(e.RowIndex))

                            Else

                                Index = gvItems.Rows(e.RowIndex).Tag
                                myRoom.colItems.Item(Index).PictureFile = ipic.SelectedImagePath
                                myRoom.SaveItem(myRoom.colItems.Item(Index))

                                ReDisplayItem(myRoom.colItems.Item(Index), gvItems.Rows(e.RowIndex))

                            End If

                        Case DialogResult.Yes

                            Dim ImageFiles() As String = Split(ipic.SelectedImagePath, "|", , CompareMethod.Binary)

                            For i As Integer = 0 To UBound(ImageFiles) Step 1

                                Dim NewItem As New clsItem

                                NewItem.Index = myRoom.NextKey
                                NewItem.Qty = 1
                                NewItem.PictureFile = ImageFiles(i)
                                Index = "K" & NewItem.Index

                                ' Each new item's key goes on the grid's new row just before
                                ' ReDisplayItem draws into that same row.
                                gvItems.Rows(gvItems.NewRowIndex).Tag = Index

                                For Each anAction As clsAction In colActions
                                    If anAction.ActionDefault Then
                                        NewItem.ActionCode = anAction.ActionCode
                                        NewItem.ActionDesc = anAction.ActionDescription
                                    End If
                                Next

                                myRoom.colItems.Add(NewItem, Index)

                                myRoom.SaveItem(myRoom.colItems.Item(Index))
                                ReDisplayItem(myRoom.colItems.Item(Index), gvItems.Rows(gvItems.NewRowIndex))

                            Next

                            ' After the batch the grid is cleared and the tree rebuilt; then the
                            ' node with the previous selection's text is selected again, which
                            ' refills the grid through AfterSelect.
                            Dim WantedNode As TreeNode = tvwProperty.SelectedNode

                            gvItems.Rows.Clear()

                            BuildTreeView()

                            For Each aNode As TreeNode In tvwProperty.Nodes

                                If aNode.Text = WantedNode.Text Then
                                    tvwProperty.SelectedNode = aNode
                                    Exit For
                                End If

                                For Each nNode As TreeNode In aNode.Nodes

                                    If nNode.Text = WantedNode.Text Then
                                        tvwProperty.SelectedNode = nNode
                                        Exit For
                                    End If

                                Next

                            Next


                        Case DialogResult.No

                            ' No clears the picture path, and the redraw resets the row height.
                            Index = gvItems.Rows(e.RowIndex).Tag

                            myRoom.colItems.Item(Index).PictureFile = ""
                            myRoom.SaveItem(myRoom.colItems.Item(Index))

                            ReDisplayItem(myRoom.colItems.Item(Index), gvItems.Rows(e.RowIndex))

                        Case Else

                            ipic.Dispose()

                            Exit Sub

                    End Select

                ' When the cell is in edit mode, the chosen action is typed into it with SendKeys
                ' and Tab ends the edit, so CellEndEdit handles it as typed input. The value is
                ' also set directly, and a code found in colActions, ignoring case, is stored and
                ' saved.
                Case 2

                    Dim tmpAction As String = ""

                    Dim iAct As New frmAction

                    iAct.ShowDialog()

                    If Not iAct.SelectedAction = Nothing Then
                        tmpAction = iAct.SelectedAction
                    End If

                    iAct.Dispose()

                    If gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).IsInEditMode Then
                        If Len(tmpAction) > 0 Then
                            System.Windows.Forms.SendKeys.Send(tmpAction)
                        End If
                        System.Windows.Forms.SendKeys.Send("{TAB}")
                    End If

                    If Len(tmpAction) > 0 Then
                        gvItems.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = tmpAction
                    End If

                    Dim Key As String = gvItems.Rows(e.RowIndex).Tag

                    For Each ACT As clsAction In colActions

                        If UCase(tmpAction) = UCase(ACT.ActionCode) Then

                            myRoom.colItems(Key).ActionCode = ACT.ActionCode
                            myRoom.colItems(Key).ActionDesc = ACT.ActionDescription
                            myRoom.SaveItem(myRoom.colItems.Item(Key))
                            ReDisplayItem(myRoom.colItems.Item(Key), gvItems.Rows(e.RowIndex))

                            Exit For

                        End If

                    Next

                ' The note dialog gets the row's key through ItemIndex; after it closes, the Note
                ' tick and lblNotes are refreshed from the item.
                Case 7

                    Index = gvItems.Rows(e.RowIndex).Tag

                    ' Rows with no item (no Tag) open no note.
                    If Not IsNothing(Index) Then

                        Dim inote As New frmNote

                        inote.lblItem.Text = "Item # " & gvItems.Rows(e.RowIndex).Cells(0).Value & "   " & gvItems.Rows(e.RowIndex).Cells(4).Value
                        inote.ItemIndex = Index

                        inote.ShowDialog()

                        If Len(myRoom.colItems.Item(Index).Notes) > 0 Then
                            gvItems.Rows(e.RowIndex).Cells("Note").Value = True
                        Else
                            gvItems.Rows(e.RowIndex).Cells("Note").Value = False
                        End If

                        lblNotes.Text = "Item Notes : " & myRoom.colItems.Item(Index).Notes

                    End If

            End Select

        Catch

        End Try

    End Sub

    Private Sub gvItems_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gvItems.CellMouseDown

        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' A right button press selects only this row before CellMouseClick runs, so the grid menu
        ' acts on it.
        If e.Button = MouseButtons.Right Then
            gvItems.ClearSelection()
            gvItems.Rows(e.RowIndex).Selected = True
        End If


    End Sub

    ''' <summary>
    ''' Hovering over a column-1 cell that holds a thumbnail shows the item's full picture in the
    ''' zoom window; the item is found through the row's Tag.
    ''' </summary>
    Private Sub gvItems_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvItems.CellMouseEnter

        If e.ColumnIndex = 1 Then
        Else
            Exit Sub
        End If

        If e.RowIndex < 0 Then
            Exit Sub
        End If

        If gvItems.Rows(e.RowIndex).Cells(1).Value Is Nothing Then
            Exit Sub
        End If

        Dim aItem As New clsItem

        Try
            aItem = myRoom.colItems(gvItems.Rows(e.RowIndex).Tag)
        Catch
        End Try

        ShowZoom(aItem.PictureFile, aItem.Description)

    End Sub

    Private Sub gvItems_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvItems.CellMouseLeave

        ' Hides the zoom only when leaving the same cells that show it: column-1 cells with a
        ' thumbnail.
        If e.ColumnIndex = 1 Then
        Else
            Exit Sub
        End If

        If e.RowIndex < 0 Then
            Exit Sub
        End If

        If gvItems.Rows(e.RowIndex).Cells(1).Value Is Nothing Then
            Exit Sub
        End If

        HideZoom()

    End Sub

    Private Sub gvItems_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvItems.RowEnter

        Try

            ' The item's notes show in lblNotes when the row's Note tick is set; otherwise the
            ' label is cleared.
            If gvItems.Rows(e.RowIndex).Cells("Note").Value = True Then
                Dim Key As String = gvItems.Rows(e.RowIndex).Tag
                lblNotes.Text = "Item Notes : " & myRoom.colItems.Item(Key).Notes
            Else
                lblNotes.Text = ""
            End If

        Catch

        End Try

    End Sub

    Private Sub gvItems_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles gvItems.UserDeletedRow

        ' Mono also raises this for the new row when the window is created, and no item was deleted.
        If e.Row.IsNewRow Then
            Exit Sub
        End If

        ' UserDeletingRow has already deleted and renumbered the item; the grid is refilled from
        ' myRoom, and the busy cursor and note set there are reset.
        DisplayItems(myRoom)

        Me.Cursor = Cursors.Arrow
        lblNotes.Text = ""
        lblNotes.ForeColor = Color.Black
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Handles a user deleting a grid row. It refuses when there is no room or when more than one
    ''' row is selected, asks for confirmation, then removes the item from myRoom and renumbers the
    ''' rest. The grid is refilled later, in UserDeletedRow, after the grid has removed the row.
    ''' </summary>
    Private Sub gvItems_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles gvItems.UserDeletingRow

        If myRoom Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        If gvItems.SelectedRows.Count > 1 Then
            e.Cancel = True
            Exit Sub
        End If

        Dim Response As MsgBoxResult = MsgBox("Deleting '" & e.Row.Cells("Desc").Value & "'" & vbNewLine &
                                              "Are you sure you want to DELETE this item ?",
                                              MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel,
                                              "Confirm DELETE")

        ' Only Yes deletes; anything else cancels, so the row stays.
        If Response = MsgBoxResult.Yes Then
        Else
            e.Cancel = True
            Exit Sub
        End If

        lblNotes.Text = "BUSY ...."
        lblNotes.ForeColor = Color.Blue
        Application.DoEvents()

        ' The wait cursor stays until UserDeletedRow resets it.
        Me.Cursor = Cursors.WaitCursor

        Dim anItem As clsItem = myRoom.colItems(e.Row.Tag)

        myRoom.DeleteItem(anItem)

        myRoom.ReNumberItems()

    End Sub

    ''' <summary>
    ''' Asks for a name, refuses duplicates, creates the room folder numbered one past the highest
    ''' room Index, then reloads and selects the new room. Rooms with Index 1, 2 and 5 give a new
    ''' folder R_0006_ followed by the name.
    ''' </summary>
    Private Sub AddRoom()

        Dim NewRoom As String = InputBox("Enter the Name of your new Room", "Add a Room", "")

        ' An empty entry, which InputBox also returns on Cancel, adds nothing.
        If NewRoom = "" Then
            Exit Sub
        End If

        Dim LastRoom As Integer = 0

        For Each Room As clsRoom In myProperty.Rooms

            ' Names are compared exactly, so a name that differs only in case is accepted.
            If Room.RoomName = NewRoom Then
                MsgBox("A Room with this name already exists. Please choose a different name", MsgBoxStyle.Exclamation, "Add a Room")
                Exit Sub
            End If

            If Room.Index >= LastRoom Then
                LastRoom = Room.Index + 1
            End If


        Next

        Try
            ' A folder that could not be created is reported, but the log, reload and rebuild
            ' still run.
            If Not CreateFolder(myProperty.DataPath & "\R_" & Format(LastRoom, "0000") & "_" & NewRoom) Then
                MsgBox("Room '" & NewRoom & "' could not be added", MsgBoxStyle.Exclamation, "Add a Room")
            End If
            WriteLog("Added Room " & NewRoom)

            myProperty.Load(True)
            BuildTreeView()

            ' Selecting the new room's node raises AfterSelect, which fills the grid.
            For Each parentNode As TreeNode In tvwProperty.Nodes

                For Each childNode As TreeNode In parentNode.Nodes

                    If childNode.Text = NewRoom Then
                        tvwProperty.SelectedNode = childNode
                    End If

                Next

            Next

        Catch

        End Try

    End Sub

    Private Sub ReSequenceRooms(ByVal SelectedRoom As String)

        ' LOADS ROOMS TEMP. WITH NEW SEQUENCE NO., THEN RE-LOADS WITH NEW SEQUENCE E.G. PREP SEQUENCE CHANGE. THIS PREVENTS DUPLICATE ROOM IDs BEING GENERATED

        Dim i As Integer = 1
        ' Renames room folders to match the Tags set by DragDrop, in two passes. First the room
        ' with a non-zero Tag is renamed to that number; then every room with Tag 0 is numbered in
        ' tree order from 1 upward, skipping the number the moved room took.
        Dim TempSeq As Integer = 0

        For Each NodeParent As TreeNode In tvwProperty.Nodes.Item(0).Nodes

            ' A Tag above 0 marks the moved room; TempSeq keeps its number for the second pass.
            ' Folders are matched to nodes by room name.
            If NodeParent.Tag > 0 Then

                TempSeq = NodeParent.Tag

                For Each aRoom As clsRoom In myProperty.Rooms
                    If aRoom.RoomName = NodeParent.Text Then

                        Dim OldFolder As String = myProperty.DataPath & "\R_" & Format(aRoom.Index, "0000") & "_" & aRoom.RoomName
                        Dim NewFolder As String = myProperty.DataPath & "\R_" & Format(TempSeq, "0000") & "_" & aRoom.RoomName

                        RenameFolder(OldFolder, NewFolder)

                    End If
                Next

            End If
        Next

        Try

            For Each NodeParent As TreeNode In tvwProperty.Nodes.Item(0).Nodes

                For Each aRoom As clsRoom In myProperty.Rooms

                    If aRoom.RoomName = NodeParent.Text And NodeParent.Tag = 0 Then
                        ' Skips the moved room's number; with TempSeq 2, the other rooms become 1,
                        ' 3, 4 and so on.
                        If TempSeq = i Then
                            i += 1
                        End If

                        Dim OldFolder As String = myProperty.DataPath & "\R_" & Format(aRoom.Index, "0000") & "_" & aRoom.RoomName
                        Dim NewFolder As String = myProperty.DataPath & "\R_" & Format(i, "0000") & "_" & aRoom.RoomName

                        RenameFolder(OldFolder, NewFolder)

                        i += 1

                    End If

                Next

            Next

        Catch ex As Exception

        End Try

        ' The reload and rebuild show the rooms after the renames.
        myProperty.Load(True)
        BuildTreeView()

        ' The drop has ended the drag, so the selection below fills the grid with the moved room.
        bDragDrop = False

        For Each parentNode As TreeNode In tvwProperty.Nodes

            For Each childNode As TreeNode In parentNode.Nodes

                If childNode.Text = SelectedRoom Then
                    tvwProperty.SelectedNode = childNode
                End If

            Next

        Next


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Saves every item of every room through that room's SaveItem, then the project itself, and
    ''' confirms with a message; Exit and Save and Exit call it before closing.
    ''' </summary>
    Private Sub SaveData()

        For Each aRoom As clsRoom In myProperty.Rooms

            For Each anItem As clsItem In aRoom.colItems

                aRoom.SaveItem(anItem)

            Next

        Next

        myProperty.Save()

        MsgBox("All data has been saved", MsgBoxStyle.Information, "Done !")

    End Sub

    Private Sub DataBackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBackupToolStripMenuItem.Click

        ' The backup runs in its own dialog; nothing on this form is refreshed afterwards.
        Dim myExport As New frmExport()
        myExport.ShowDialog()
        myExport.Dispose()

    End Sub

    Private Sub DataRestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataRestoreToolStripMenuItem.Click

        Dim myImport As New frmImport()
        myImport.ShowDialog()
        myImport.Dispose()

        ' An import may have replaced this project's files, so the screen is read from them again.
        myProperty.Load(True)
        myRoom = Nothing
        BuildTreeView()
        tvwProperty.SelectedNode = tvwProperty.Nodes(0)
        ' The image list is read again, as in Shown.
        LoadImagesFromFile(myProperty.PropertyName)

    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click

        SaveData()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Deletes the selected row from the menu, with the same confirmation and delete as
    ''' UserDeletingRow; the grid refill and cursor reset happen here, since no grid deletion event
    ''' follows.
    ''' </summary>
    Private Sub DeleteThisItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteThisItemToolStripMenuItem.Click

        If myRoom Is Nothing Then
            Exit Sub
        End If

        Try

            ' Uses the first selected row; with none selected, SelectedRows(0) throws and the Try
            ' ends the handler.
            Dim CurrentRow As DataGridViewRow = gvItems.SelectedRows(0)

            Dim Response As MsgBoxResult = MsgBox("Deleting '" & CurrentRow.Cells("Desc").Value & "'" & vbNewLine &
                                                  "Are you sure you want to DELETE this item ?",
                                                  MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel,
                                                  "Confirm DELETE")

            If Response = MsgBoxResult.Yes Then
            Else
                Exit Sub
            End If

            lblNotes.Text = "BUSY ...."
            lblNotes.ForeColor = Color.Blue
            Application.DoEvents()

            Me.Cursor = Cursors.WaitCursor

            Dim anItem As clsItem = myRoom.colItems(CurrentRow.Tag)

            myRoom.DeleteItem(anItem)

            myRoom.ReNumberItems()

            DisplayItems(myRoom)

            Me.Cursor = Cursors.Arrow
            lblNotes.Text = ""
            lblNotes.ForeColor = Color.Black
            Application.DoEvents()

        Catch

        End Try

    End Sub

    Private Sub picLogo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.MouseEnter
        ' The hand cursor shows while the pointer is over the clickable logo.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picLogo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub ImportPicturesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportPicturesToolStripMenuItem.Click

        Dim aPictures As New frmPictures
        aPictures.ShowDialog()
        aPictures.Dispose()

        ' After the pictures dialog, the grid is cleared and the tree rebuilt, then the previously
        ' selected node is found again by its text: the project node first, then its rooms.
        Dim WantedNode As TreeNode = tvwProperty.SelectedNode

        gvItems.Rows.Clear()

        BuildTreeView()

        For Each aNode As TreeNode In tvwProperty.Nodes

            If aNode.Text = WantedNode.Text Then
                tvwProperty.SelectedNode = aNode
                Exit For
            End If

            For Each nNode As TreeNode In aNode.Nodes

                If nNode.Text = WantedNode.Text Then
                    tvwProperty.SelectedNode = nNode
                    Exit For
                End If

            Next

        Next

    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click

        Dim iPrefs As New frmPreferences
        iPrefs.ShowDialog()
        iPrefs.Dispose()

        ' The layout is redone after the preferences dialog closes.
        SizeControls()

    End Sub

    Private Sub EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem.Click

        EditProperty()

    End Sub

    Private Sub AddARoomToThisPropertyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddARoomToThisPropertyToolStripMenuItem.Click

        AddRoom()

    End Sub

    Private Sub btnAddRoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRoom.Click

        AddRoom()

    End Sub

    ''' <summary>
    ''' Rebuilds scAutoComplete from the descriptions of every picture in every room, skipping blank
    ''' ones and exact duplicates.
    ''' </summary>
    Private Sub AutoCompleteDescriptions()

        scAutoComplete.Clear()

        For Each aRoom As clsRoom In myProperty.Rooms

            For Each aPicture As clsPicture In aRoom.colPictures

                If Trim(aPicture.Description).Length > 0 Then

                    If Not scAutoComplete.Contains(aPicture.Description) Then
                        scAutoComplete.Add(aPicture.Description)
                    End If

                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Cancels the grid menu unless at least one row is selected, the room has items and the first
    ''' selected row has an item. The move item is always hidden; with one selected row the tax tick
    ''' shows that item's ApplyTax, and with more the tax item is disabled.
    ''' </summary>
    Private Sub mnuGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGrid.Opening

        If gvItems.SelectedRows.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        If myRoom.colItems.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        If gvItems.SelectedRows(0).Tag Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        MoveThisItemToAnotherRoomToolStripMenuItem.Visible = False

        If gvItems.SelectedRows.Count = 1 Then

            Dim ItemToTax As clsItem = myRoom.colItems(gvItems.SelectedRows(0).Tag)

            ApplySalesTaxToolStripMenuItem.Checked = ItemToTax.ApplyTax

        Else

            ApplySalesTaxToolStripMenuItem.Enabled = False

        End If

    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Dim iPrint As New frmPrintPDF
        iPrint.ShowDialog()
        iPrint.Dispose()
    End Sub


    Private Sub ApplySalesTaxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplySalesTaxToolStripMenuItem.Click
        Try

            ' The menu item's current Checked state is written to the first selected item's
            ' ApplyTax, then the item is saved and its row redrawn.
            Dim ItemToTax As clsItem = myRoom.colItems(gvItems.SelectedRows(0).Tag)

            ItemToTax.ApplyTax = ApplySalesTaxToolStripMenuItem.Checked

            myRoom.SaveItem(ItemToTax)

            ReDisplayItem(ItemToTax, gvItems.SelectedRows(0))

        Catch
        End Try

    End Sub

    Private Sub ShowZoom(ByVal PicturePath As Object, ByVal Title As String)

        ' Does nothing unless mySettings.ZoomPictures is on; any error from the zoom window is
        ' ignored.
        If mySettings.ZoomPictures = False Then
            Exit Sub
        End If

        Try
            c_zoomBox.DisplayImage(PicturePath, Title, Me, 100, 2)
        Catch

        End Try

    End Sub

    Private Sub HideZoom()

        Try
            ' Any error from hiding the zoom window is ignored.
            c_zoomBox.Hide()
        Catch

        End Try

    End Sub

    Private Sub gvItems_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvItems.CellContentClick

    End Sub

    Private Sub ImportPicturesToThisRoomToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportPicturesToThisRoomToolStripMenuItem.Click

        ' LoadImages fills colImagesToGrid for the current room's name; each image becomes a new
        ' item with Qty 1, the default action and its path as the picture, and is saved at once.
        LoadImages(myRoom.RoomName)

        Dim Index As String = ""

        For Each aPicture As clsImage In colImagesToGrid

            Dim aItem As New clsItem

            aItem.Index = myRoom.NextKey
            aItem.Qty = 1
            aItem.PictureFile = aPicture.Path

            Index = "K" & aItem.Index
            ' The key goes on the grid's new row before ReDisplayItem draws the item into that
            ' row.
            gvItems.Rows(gvItems.NewRowIndex).Tag = Index

            For Each anAction As clsAction In colActions
                If anAction.ActionDefault Then
                    aItem.ActionCode = anAction.ActionCode
                    aItem.ActionDesc = anAction.ActionDescription
                End If
            Next

            myRoom.colItems.Add(aItem, Index)

            myRoom.SaveItem(myRoom.colItems.Item(Index))
            ReDisplayItem(myRoom.colItems.Item(Index), gvItems.Rows(gvItems.NewRowIndex))

        Next

        ' The image list is saved under the project name, and the grid is then refilled from
        ' myRoom, replacing the rows drawn one by one in the loop.
        SaveImagesToFile(myProperty.PropertyName)

        DisplayItems(myRoom)

    End Sub

End Class
