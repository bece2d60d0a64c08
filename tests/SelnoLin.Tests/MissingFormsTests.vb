Imports System.Drawing.Imaging

''' <summary>
''' Each test runs its steps inside Ui.Run and then checks two things: the forms that are still
''' open, and the files written under myPath. A change to a form's behaviour, or to the layout of
''' the project folder, therefore shows up here.
''' </summary>
Public Class MissingFormsTests

    <Fact>
    Public Sub AddProjectRefusesEmptyOrTakenNamesAndOpensTheNewOneWithItsDetails()
        Ui.Run(Sub()
                   Data.MakeProject("Elm")
                   ' DepreciationModel 1 goes with two later checks: the condition-basis radio
                   ' button asserted in the details form, and the "1" read back from the new
                   ' project's DEPRECIATIONMODEL file. Together they show that a new project
                   ' starts from these saved settings.
                   mySettings.DepreciationModel = 1
                   mySettings.IncludePictures = True
                   mySettings.Save()
                   Ui.Start()
                   Dim details As frmProperty = Nothing
                   ' Three names are tried in turn: an empty one, the existing Elm, then Oak. The
                   ' two refusal messages asserted below belong to the first two names. Only Oak
                   ' reaches the details form, whose defaults are checked before a name is typed
                   ' and saved.
                   Ui.Answer(Ui.Type(""), Ui.Press("OK"), Ui.Type("Elm"), Ui.Press("OK"), Ui.Type("Oak"),
                             Sub(f As Form)
                                 details = CType(f, frmProperty)
                                 Assert.True(details.rdoConditionBasis.Checked)
                                 Assert.True(details.chkPictures.Checked)
                                 details.txtName.Text = "Lee Roe"
                                 details.btnSave.PerformClick()
                             End Sub)
                   Ui.OpenForm(Of frmProject)().btnAdd.PerformClick()
                   Dim main As frmMain = Data.WaitForProject()
                   Assert.Contains("Add a Project: Enter a Name for the new project", Ui.Dialogs)
                   Assert.Contains("Cannot Add Project: A project with this name already exists", Ui.Dialogs)
                   Assert.NotNull(details)
                   ' Oak appears as the root node of the tree, Print is enabled and the picture
                   ' import entry is visible. This shows the main form opened on the new project
                   ' with pictures turned on.
                   Assert.Equal("Oak", main.tvwProperty.Nodes(0).Text)
                   Assert.True(main.PrintToolStripMenuItem.Enabled)
                   Assert.True(main.ImportPicturesToolStripMenuItem.Visible)
                   ' The details form writes each field as its own file in a folder named P_ plus
                   ' the project name. That is why the typed name and the depreciation model can
                   ' be read straight back from disk.
                   Assert.Equal("Lee Roe", File.ReadAllText(myPath & "\P_Oak\NAME"))
                   Assert.Equal("1", File.ReadAllText(myPath & "\P_Oak\DEPRECIATIONMODEL"))
                   ' Save and Exit shows a message before the project list comes back, and OK is
                   ' given for it.
                   Ui.Answer(Ui.Press("OK"))
                   main.btnSaveExit.PerformClick()
                   ' The project list is rebuilt only after the main form closes. The test
                   ' therefore waits until both Elm and Oak are listed rather than reading the
                   ' list at once.
                   Ui.WaitFor(Function() Ui.OpenForm(Of frmProject)() IsNot Nothing AndAlso Ui.OpenForm(Of frmProject)().lvwProjects.Items.Count = 2, "the project list")
                   Dim listed As ListViewItem = Ui.OpenForm(Of frmProject)().lvwProjects.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Oak")
                   ' Column 1 of the project list holds the name saved in the details form, so
                   ' this checks that the typed value survives the round trip through the files.
                   Assert.Equal("Lee Roe", listed.SubItems(1).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub RenameRoomKeepsItsItemsAndPicturesAndRefusesATakenName()
        Ui.Run(Sub()
                   Data.MakeProject("Elm", "Kitchen", "Bedroom")
                   ' The toaster is item 0 of room 1, Kitchen. Images.txt ties the picture to it
                   ' with a line of the form path|title|room, and that room field is what the
                   ' rename must rewrite.
                   Data.AddItem("Elm", 1, "Kitchen", 0, "Toaster", 30)
                   Dim picture As String = Data.MakePicture(myPath & "\P_Elm\toaster.jpg", ImageFormat.Jpeg)
                   File.WriteAllText(myPath & "\P_Elm\Images.txt", picture & "|Toaster|Kitchen" & vbCrLf)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Data.SelectRoom(main, "Kitchen")
                   ' Bedroom is already taken, so the first name is refused with a message and Den
                   ' is given next.
                   Ui.Answer(Ui.Type("Bedroom"), Ui.Press("OK"), Ui.Type("Den"))
                   main.RenameThisRoomToolStripMenuItem.PerformClick()
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("Rename a Room: A Room with this name already exists"))
                   Dim rooms As List(Of String) = main.tvwProperty.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
                   ' The renamed room keeps its place as the first node, ahead of Bedroom.
                   Assert.Equal({"Den", "Bedroom"}, rooms)
                   Data.SelectRoom(main, "Den")
                   ' After Den is selected, the grid still shows the toaster, so the room's items
                   ' are found under the new name.
                   Assert.Equal("Toaster", main.gvItems.Rows(0).Cells("Desc").Value)
                   ' The picture's line now ends in Den, showing that the rename also updates the
                   ' room field in Images.txt.
                   Assert.Contains("|Toaster|Den", File.ReadAllText(myPath & "\P_Elm\Images.txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ItemNoteIsKeptAndCancelKeepsTheOldOne()
        Ui.Run(Sub()
                   Data.MakeProject("Elm", "Kitchen")
                   Data.AddItem("Elm", 1, "Kitchen", 0, "Toaster", 30)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Data.SelectRoom(main, "Kitchen")
                   Ui.Answer(Sub(f As Form)
                                 ' The note form labels the item as "Item # " plus its number and
                                 ' description; the three spaces are part of the expected text.
                                 Assert.Equal("Item # 1   Toaster", CType(f, frmNote).lblItem.Text)
                                 CType(f, frmNote).txtNote.Text = "Bought in Paris"
                                 CType(f, frmNote).btnOK.PerformClick()
                             End Sub)
                   ' Clicking the Note cell opens the note form. OK must both tick the cell and
                   ' fill lblNotes with the note text.
                   Data.ClickCell(main, 0, "Note")
                   Assert.True(CBool(main.gvItems.Rows(0).Cells("Note").Value))
                   Assert.Equal("Item Notes : Bought in Paris", main.lblNotes.Text)
                   Ui.Answer(Sub(f As Form)
                                 CType(f, frmNote).txtNote.Text = "changed"
                                 CType(f, frmNote).btnCancel.PerformClick()
                             End Sub)
                   ' The second edit is cancelled, and the item reloaded from disk must still hold
                   ' the first note, so Cancel writes nothing.
                   Data.ClickCell(main, 0, "Note")
                   Dim saved As New clsItem
                   ' The room folder is named R_ plus a four-digit room number and the room name,
                   ' and item 0 is the toaster.
                   saved.Load(myPath & "\P_Elm\R_0001_Kitchen", 0)
                   Assert.Equal("Bought in Paris", saved.Notes)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadingPicturesCountsThemAndZoomShowsOnHover()
        Ui.Run(Sub()
                   Dim folder As String = Path.Combine(myPath, "camera")
                   Directory.CreateDirectory(folder)
                   ' The camera folder holds three images in different formats plus one text file.
                   ' The count of 3 shows that the text file is skipped. The jpeg made with True
                   ' is the one whose copied size is checked at the end.
                   Data.MakePicture(Path.Combine(folder, "a.jpg"), ImageFormat.Jpeg, True)
                   Data.MakePicture(Path.Combine(folder, "b.png"), ImageFormat.Png)
                   Data.MakePicture(Path.Combine(folder, "c.gif"), ImageFormat.Gif)
                   File.WriteAllText(Path.Combine(folder, "notes.txt"), "not a picture")
                   Data.MakeProject("Elm", "Kitchen")
                   File.WriteAllText(myPath & "\P_Elm\INCLUDEPICTURES", "True")
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Dim waitTexts As New List(Of String)
                   ' The wait form exists only while pictures load. A 5 ms timer therefore samples
                   ' its message as the import runs, keeping each distinct text for the check
                   ' afterwards.
                   Dim watch As New System.Windows.Forms.Timer With {.Interval = 5}
                   AddHandler watch.Tick, Sub()
                                              Dim wait As frmPleaseWait = Ui.OpenForm(Of frmPleaseWait)()
                                              If wait IsNot Nothing AndAlso Not waitTexts.Contains(wait.lblMessage.Text) Then waitTexts.Add(wait.lblMessage.Text)
                                          End Sub
                   watch.Start()
                   Dim pictures As frmPictures = Nothing
                   Ui.Answer(Sub(f As Form)
                                 pictures = CType(f, frmPictures)
                                 pictures.btnAdd.PerformClick()
                                 Assert.Equal("3 pictures", pictures.lblCount.Text)
                                 ' Index 3 of the size list is the choice that gives the zoom box
                                 ' the 600-pixel client width asserted below.
                                 pictures.cboSize.SelectedIndex = 3
                                 Dim box As PictureBox = Ui.FindAll(Of PictureBox)(pictures.pnlFlow).First()
                                 ' Mouse enter and leave are raised directly because no real
                                 ' pointer moves during the test. On leave the zoom box must be
                                 ' hidden, not closed, since the same instance is checked
                                 ' afterwards.
                                 Data.Raise(box, "OnMouseEnter", EventArgs.Empty)
                                 Dim zoom As ZoomBox = Ui.OpenForm(Of ZoomBox)()
                                 Assert.True(zoom IsNot Nothing AndAlso zoom.Visible)
                                 Assert.Equal(600, zoom.ClientSize.Width)
                                 Data.Raise(box, "OnMouseLeave", EventArgs.Empty)
                                 Assert.False(zoom.Visible)
                                 pictures.Close()
                             End Sub, Ui.Choose(folder), Ui.Press("OK"))
                   main.ImportPicturesToolStripMenuItem.PerformClick()
                   watch.Stop()
                   Assert.NotNull(pictures)
                   ' The wait message counts from 1 against a total of 3.
                   Assert.Contains("Loading image 1 of 3", waitTexts)
                   ' None of the imported pictures is tied to an item, so closing the pictures
                   ' form gives the unassigned warning.
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("Warning: One or more pictures have not been assigned"))
                   ' The jpeg copied into the project must be at most 51 * 1024 = 52224 bytes.
                   Assert.True(New FileInfo(myPath & "\P_Elm\a.jpg").Length <= 51 * 1024)
                   ' Images.txt gets one line per imported picture, three in all; the text file
                   ' gets none.
                   Assert.Equal(3, File.ReadAllLines(myPath & "\P_Elm\Images.txt").Length)
               End Sub)
    End Sub

End Class
