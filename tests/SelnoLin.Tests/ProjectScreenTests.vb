''' <summary>
''' Drives the project window end to end on real folders under myPath: each test builds a project on
''' disk, opens it, clicks menus, buttons and grid cells, then checks both the controls and the
''' files written. The replies each dialog needs are listed before the click that brings those
''' dialogs up, in the order the dialogs appear, so moving a click or a reply changes what is
''' answered. Room folders are named R_NNNN_Name and item files I_NNNN, and many checks rely on
''' those numbers being rewritten after adds, deletes, drags and renames.
''' </summary>
Public Class ProjectScreenTests

    <Fact>
    Public Sub DetailsAreEditedAndRoomsAddedDeletedAndReordered()
        Ui.Run(Sub()
                   ' Kitchen, Den and Hall become rooms 1 to 3, which is why Attic, added later,
                   ' is expected in folder R_0004.
                   Data.MakeProject("Elm", "Kitchen", "Den", "Hall")
                   ' One Toaster priced 100 with quantity 2 in room 1; the 216.00 checked below is
                   ' 2 × 100 = 200 plus 8% of it.
                   Data.AddItem("Elm", 1, "Kitchen", 0, "Toaster", 100, 2)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Assert.Contains("Pat Doe", main.txtNameAddress.Text)
                   Assert.Contains("Claim # : CLM-9", main.txtClaim.Text)
                   Assert.Contains("216.00", main.txtReplace.Text)
                   Ui.Answer(Sub(f As Form)
                                 Dim details As frmProperty = CType(f, frmProperty)
                                 ' A word for the rate must be refused with the sales-tax message
                                 ' checked after the click, leaving the window open for the
                                 ' second, valid save.
                                 details.txtSalesTaxRate.Text = "eight"
                                 details.btnSave.PerformClick()
                                 ' The percent sign is dropped when saving, so the TAXRATE file
                                 ' must then hold exactly 6.5.
                                 details.txtSalesTaxRate.Text = "6.5%"
                                 details.txtAddress.Text = "2 Oak Lane"
                                 details.btnSave.PerformClick()
                             End Sub, Ui.Press("OK"))
                   main.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem.PerformClick()
                   Assert.Contains("Problem with Sales Tax Rate Entry: Sales Tax Rate can only be a number", Ui.Dialogs)
                   Assert.Equal("6.5", File.ReadAllText(myPath & "\P_Elm\TAXRATE"))
                   Assert.Contains("2 Oak Lane", main.txtNameAddress.Text)
                   Assert.True(main.Enabled)
                   ' The first add asks for Den, which already exists, so the duplicate-name
                   ' message is dismissed with OK; the second add names Attic, which becomes the
                   ' fourth room folder.
                   Ui.Answer(Ui.Type("Den"), Ui.Press("OK"), Ui.Type("Attic"))
                   main.btnAddRoom.PerformClick()
                   main.btnAddRoom.PerformClick()
                   Assert.Contains("Add a Room: A Room with this name already exists. Please choose a different name", Ui.Dialogs)
                   Assert.True(Directory.Exists(myPath & "\P_Elm\R_0004_Attic"))
                   Data.SelectRoom(main, "Den")
                   ' The first delete is declined with No and must leave the Den folder; the
                   ' second is confirmed with Yes and removes it.
                   Ui.Answer(Ui.Press("No"), Ui.Press("Yes"))
                   main.DeleteThisRoomAndAllItsItemsToolStripMenuItem.PerformClick()
                   Assert.True(Directory.Exists(myPath & "\P_Elm\R_0002_Den"))
                   main.DeleteThisRoomAndAllItsItemsToolStripMenuItem.PerformClick()
                   Assert.False(Directory.Exists(myPath & "\P_Elm\R_0002_Den"))
                   ' The grid and the room totals leave the deleted room.
                   Assert.False(main.gvItems.Visible OrElse main.pnlRoomTotals.Visible)
                   ' Dragging Attic onto Kitchen puts it first and numbers the others after it.
                   Dim attic As TreeNode = main.tvwProperty.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Attic")
                   ' The format is the full TreeNode type name, under which the dragged Attic node
                   ' is carried to both events.
                   Dim dragged As New DataObject("System.Windows.Forms.TreeNode", attic)
                   Data.Raise(main.tvwProperty, "OnDragEnter", New DragEventArgs(dragged, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
                   ' Kitchen, the first room node, is selected between the drag-enter and the drop
                   ' as the drop's target; both events carry only the point 0,0.
                   main.tvwProperty.SelectedNode = main.tvwProperty.Nodes(0).Nodes(0)
                   Data.Raise(main.tvwProperty, "OnDragDrop", New DragEventArgs(dragged, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
                   Assert.Equal({"Attic", "Kitchen", "Hall"}, main.tvwProperty.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                   ' Folder numbers follow the new order: with Den gone, Attic takes 0001, Kitchen
                   ' 0002 and Hall 0003, and the sorted names must match exactly.
                   Assert.Equal({"R_0001_Attic", "R_0002_Kitchen", "R_0003_Hall"}, New DirectoryInfo(myPath & "\P_Elm").GetDirectories().Select(Function(d) d.Name).OrderBy(Function(n) n).ToArray())
                   ' After the drop the grid shows the moved room, and its edits go to its new folder.
                   Data.EditCell(main, 0, "Desc", "Chest")
                   Assert.Contains("|Chest|", File.ReadAllText(myPath & "\P_Elm\R_0001_Attic\I_0000"))
                   ' After a rename the grid's edits go to the renamed folder.
                   Data.SelectRoom(main, "Kitchen")
                   Ui.Answer(Sub(f As Form)
                                 CType(f, frmRoom).txtRoomName.Text = "Galley"
                                 CType(f, frmRoom).btnOK.PerformClick()
                             End Sub)
                   main.RenameThisRoomToolStripMenuItem.PerformClick()
                   ' Row 0 is the Toaster that moved with Kitchen; its edit must land in
                   ' R_0002_Galley, not in the old Kitchen folder.
                   Data.EditCell(main, 0, "Desc", "Bread toaster")
                   Assert.Contains("|Bread toaster|", File.ReadAllText(myPath & "\P_Elm\R_0002_Galley\I_0000"))
                   ' A project with no rooms, opened next, shows no room of this one.
                   Data.MakeProject("Oak")
                   Ui.Answer(Ui.Press("OK"))
                   main.btnSaveExit.PerformClick()
                   Assert.False(Data.OpenProject("Oak").pnlRoomTotals.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub GridColumnsAreCheckedAndValuesFollowTheBasisAndTax()
        Ui.Run(Sub()
                   Data.MakeProject("Elm", "Kitchen")
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Data.SelectRoom(main, "Kitchen")
                   ' The first value typed into the new row makes the item with it.
                   Data.EditCell(main, 0, "Desc", "Sofa")
                   ' The first value makes item 1, saved as I_0000 with the item number as the
                   ' first pipe-separated field and the description second; its action starts as
                   ' Rep.
                   Assert.StartsWith("1|Sofa|", File.ReadAllText(myPath & "\P_Elm\R_0001_Kitchen\I_0000"))
                   Assert.Equal("Rep", main.gvItems.Rows(0).Cells("Act").Value)
                   ' A quantity that is not a number is refused and the cell shows 1 again.
                   Data.EditCell(main, 0, "Qty", "two")
                   Assert.Equal(1, CInt(main.gvItems.Rows(0).Cells("Qty").Value))
                   Data.EditCell(main, 0, "Qty", "2")
                   Data.EditCell(main, 0, "Price", "100")
                   ' A price that is not a number is stored as 0, the eighth pipe-separated field
                   ' of the item file; the next edit puts 100 back.
                   Data.EditCell(main, 0, "Price", "abc")
                   Assert.Equal("0", File.ReadAllText(myPath & "\P_Elm\R_0001_Kitchen\I_0000").Split("|"c)(7))
                   Data.EditCell(main, 0, "Price", "100")
                   ' A life that is not a number shows 0; 10 is then entered so the values below
                   ' can be worked out.
                   Data.EditCell(main, 0, "Life", "ten")
                   Assert.Equal(0, CInt(main.gvItems.Rows(0).Cells("Life").Value))
                   Data.EditCell(main, 0, "Life", "10")
                   Data.EditCell(main, 0, "Age", "2.5")
                   ' With quantity 2, price 100, life 10 and age 2.5: replace is 200 plus 8% =
                   ' 216.00, depreciation is 216 × 2.5 / 10 = 54.00, and actual cash value is 216
                   ' − 54 = 162.00, which the room total shows as well.
                   Assert.Equal("216.00", main.gvItems.Rows(0).Cells("Replace").Value)
                   Assert.Equal("54.00", main.gvItems.Rows(0).Cells("Dep").Value)
                   Assert.Equal("162.00", main.gvItems.Rows(0).Cells("ACV").Value)
                   Assert.Contains("$162.00".Substring(1), main.txtRoomACV.Text)
                   ' An unknown action code asks whether to add it: the first try, answered No,
                   ' keeps Rep; the second, answered Yes, writes a file for ZAP under A_Actions.
                   Ui.Answer(Ui.Press("No"), Ui.Press("Yes"))
                   Data.EditCell(main, 0, "Act", "ZAP")
                   Assert.Equal("Rep", CType(myRoom.colItems("K0"), clsItem).ActionCode)
                   Data.EditCell(main, 0, "Act", "ZAP")
                   Assert.True(File.Exists(myPath & "\A_Actions\ZAP"))
                   ' The condition basis: outside 1 to 10 becomes 10.
                   Ui.Answer(Sub(f As Form)
                                 CType(f, frmProperty).rdoConditionBasis.Checked = True
                                 CType(f, frmProperty).btnSave.PerformClick()
                             End Sub)
                   main.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem.PerformClick()
                   Data.SelectRoom(main, "Kitchen")
                   ' A condition of 12 lies outside 1 to 10 and must show as 10.
                   Data.EditCell(main, 0, "Condition", "12")
                   Assert.Equal(10, CInt(main.gvItems.Rows(0).Cells("Condition").Value))
                   Data.EditCell(main, 0, "Condition", "7")
                   ' On the condition basis, condition 7 of 10 gives 216 × (10 − 7) / 10 = 64.80.
                   Assert.Equal("64.80", main.gvItems.Rows(0).Cells("Dep").Value)
                   ' Sales tax off and on from the grid's menu.
                   main.gvItems.ClearSelection()
                   main.gvItems.Rows(0).Selected = True
                   ' Marked checked before the click, the click must turn tax off for the selected
                   ' row: replace drops to the untaxed 2 × 100 = 200.00.
                   main.ApplySalesTaxToolStripMenuItem.Checked = True
                   main.ApplySalesTaxToolStripMenuItem.PerformClick()
                   Assert.Equal("200.00", main.gvItems.Rows(0).Cells("Replace").Value)
                   Dim saved As New clsItem
                   ' Reloading item 0 from disk checks that the tax flag, description and
                   ' condition were saved, not only shown in the grid.
                   saved.Load(myPath & "\P_Elm\R_0001_Kitchen", 0)
                   Assert.False(saved.ApplyTax)
                   Assert.Equal("Sofa", saved.Description)
                   Assert.Equal(7, saved.Condition)
               End Sub)
    End Sub

    <Fact>
    Public Sub ItemsAreDeletedFromTheMenuAndRenumbered()
        Ui.Run(Sub()
                   Data.MakeProject("Elm", "Kitchen")
                   For i As Integer = 0 To 3
                       ' Four items, Thing 0 to Thing 3, saved as I_0000 to I_0003 with price 10
                       ' each.
                       Data.AddItem("Elm", 1, "Kitchen", i, "Thing " & i, 10)
                   Next
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Data.SelectRoom(main, "Kitchen")
                   main.gvItems.ClearSelection()
                   ' Row 1, Thing 1, is the selected row the delete acts on, and the Yes reply
                   ' confirms it.
                   main.gvItems.Rows(1).Selected = True
                   Ui.Answer(Ui.Press("Yes"))
                   main.DeleteThisItemToolStripMenuItem.PerformClick()
                   Assert.Equal({"Thing 0", "Thing 2", "Thing 3"}, myRoom.colItems.Cast(Of clsItem)().Select(Function(i) i.Description).ToArray())
                   ' Items are renumbered after the delete: Thing 2, now on row 1, must show item
                   ' number 2, and with three items left the file I_0003 must be gone.
                   Assert.Equal(2, CInt(main.gvItems.Rows(1).Cells("Item").Value))
                   Assert.False(File.Exists(myPath & "\P_Elm\R_0001_Kitchen\I_0003"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ActionCodesArePickedAddedEditedDefaultedDeletedAndReset()
        Ui.Run(Sub()
                   Data.MakeProject("Elm", "Kitchen")
                   Data.AddItem("Elm", 1, "Kitchen", 0, "Sofa", 10)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Data.SelectRoom(main, "Kitchen")
                   ' As the checks below read action files, the first field is the description,
                   ' the second the default flag and the third the sales-tax flag; CLN starts
                   ' taxed and not default.
                   File.WriteAllText(myPath & "\A_Actions\CLN", "Clean|False|True|")
                   ' Reloads the action list so CLN, written straight to disk, is known before the
                   ' action window opens.
                   LoadActions()
                   Dim pick As Func(Of String, frmAction, ListViewItem) = Function(code, form) form.lstAction.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = code)
                   Ui.Answer(Sub(f As Form)
                                 Dim form As frmAction = CType(f, frmAction)
                                 ' The first add types CLN, which exists, so its error is
                                 ' dismissed with OK; the second add makes MOV with the
                                 ' description Move.
                                 form.btnAdd.PerformClick()
                                 form.btnAdd.PerformClick()
                                 pick("MOV", form).Selected = True
                                 form.btnDefault.PerformClick()
                                 ' Editing the default code's description keeps it the default.
                                 pick("MOV", form).Selected = True
                                 ' The two edits are answered in turn with Move out for MOV and
                                 ' Clean up for CLN.
                                 form.btnEdit.PerformClick()
                                 ' Setting the default and editing keep a code's sales tax.
                                 pick("CLN", form).Selected = True
                                 form.btnEdit.PerformClick()
                                 pick("MOV", form).Selected = True
                                 ' Select puts MOV on the item whose Act cell was clicked.
                                 form.btnSelect.PerformClick()
                             End Sub, Ui.Type("CLN"), Ui.Press("OK"), Ui.Type("MOV"), Ui.Type("Move"), Ui.Type("Move out"), Ui.Type("Clean up"))
                   ' Clicking row 0's Act cell opens the action window that the replies above
                   ' drive.
                   Data.ClickCell(main, 0, "Act")
                   Assert.Contains("Adding a new Action Code: That Action code already exists", Ui.Dialogs)
                   Assert.Equal("MOV", CType(myRoom.colItems("K0"), clsItem).ActionCode)
                   Assert.Equal("Move out", CType(myRoom.colItems("K0"), clsItem).ActionDesc)
                   ' MOV is now the default and Rep no longer is; CLN keeps its tax flag through
                   ' the edit of its description.
                   Assert.Equal("Move out|True|False|", File.ReadAllText(myPath & "\A_Actions\MOV"))
                   Assert.Equal("Replace|False|False|", File.ReadAllText(myPath & "\A_Actions\Rep"))
                   Assert.Equal("Clean up|False|True|", File.ReadAllText(myPath & "\A_Actions\CLN"))
                   Ui.Answer(Sub(f As Form)
                                 Dim form As frmAction = CType(f, frmAction)
                                 pick("MOV", form).Selected = True
                                 form.btnDelete.PerformClick()
                                 ' Delete of MOV and reset are each confirmed with Yes; reset
                                 ' brings back 13 codes with Rep as the default again.
                                 form.btnReset.PerformClick()
                                 form.Close()
                             End Sub, Ui.Press("Yes"), Ui.Press("Yes"))
                   Data.ClickCell(main, 0, "Act")
                   Assert.False(File.Exists(myPath & "\A_Actions\MOV"))
                   Assert.Equal(13, colActions.Count)
                   Assert.Equal("Replace|True|False|", File.ReadAllText(myPath & "\A_Actions\Rep"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PreferencesAboutSaveAndExit()
        Ui.Run(Sub()
                   Data.MakeProject("Elm", "Kitchen")
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Dim shown As String = ""
                   Ui.Answer(Sub(f As Form)
                                 Dim prefs As frmPreferences = CType(f, frmPreferences)
                                 prefs.rdoConditionBasis.Checked = True
                                 ' Condition basis is saved from the first tab, and pictures with
                                 ' zoom from the third tab through its own save button.
                                 prefs.btnSave1.PerformClick()
                                 prefs.myTabs.SelectedTab = prefs.TabPage3
                                 prefs.chkPictures.Checked = True
                                 prefs.chkPicturesZoom.Checked = True
                                 prefs.btnSave3.PerformClick()
                                 prefs.Close()
                             End Sub, Ui.Press("OK"),
                             Sub(f As Form)
                                 Dim prefs As frmPreferences = CType(f, frmPreferences)
                                 ' The second opening records what the window shows, proving the
                                 ' saved choices are read back in.
                                 shown = prefs.rdoConditionBasis.Checked & "|" & prefs.chkPictures.Checked & "|" & prefs.chkPicturesZoom.Checked
                                 prefs.Close()
                             End Sub)
                   main.PreferencesToolStripMenuItem.PerformClick()
                   main.PreferencesToolStripMenuItem.PerformClick()
                   Assert.Equal("True|True|True", shown)
                   Dim settings As New clsSettings
                   settings.Load()
                   ' Condition basis is stored as depreciation model 1.
                   Assert.Equal(1, settings.DepreciationModel)
                   Assert.True(settings.IncludePictures)
                   Assert.True(settings.ZoomPictures)
                   Ui.Answer(Sub(f As Form)
                                 ' The About window's version label must match the application
                                 ' assembly's version.
                                 Assert.Equal("Version : " & GetType(frmAbout).Assembly.GetName().Version.ToString(), CType(f, frmAbout).lblVersion.Text)
                                 Assert.Equal("SelnoLin", CType(f, frmAbout).Label1.Text)
                                 f.Close()
                             End Sub)
                   main.AboutToolStripMenuItem.PerformClick()
                   ' With the NAME file removed, Save must write the holder's name back to it.
                   File.Delete(myPath & "\P_Elm\NAME")
                   Ui.Answer(Ui.Press("OK"))
                   main.btnSave.PerformClick()
                   Assert.Equal("Pat Doe", File.ReadAllText(myPath & "\P_Elm\NAME"))
                   Ui.Answer(Ui.Press("OK"))
                   main.ExitToolStripMenuItem.PerformClick()
                   ' Exit closes the project window and brings back the project list, and the
                   ' check waits until both are true.
                   Ui.WaitFor(Function() main.IsDisposed AndAlso Ui.OpenForm(Of frmProject)() IsNot Nothing, "the project list")
               End Sub)
    End Sub

End Class
