Imports System.Drawing.Imaging

''' <summary>
''' Each test builds a project, either with MakePictures or from its own camera folder, then drives
''' the picture forms. It checks the results in Images.txt, in the room's items and in the item
''' grid.
''' </summary>
Public Class PicturesTests

    ''' <summary>Project Elm with pictures on, room Kitchen with a toaster, and three pictures of the Kitchen.</summary>
    Private Function MakePictures() As String()
        Data.MakeProject("Elm", "Kitchen", "Den")
        File.WriteAllText(myPath & "\P_Elm\INCLUDEPICTURES", "True")
        Data.AddItem("Elm", 1, "Kitchen", 0, "Toaster", 30)
        ' Each name picks its format from its extension: png and gif by name, anything else jpeg.
        ' The array keeps the a, b, c order, so pictures(0) is the jpeg, pictures(1) the png and
        ' pictures(2) the gif.
        Dim pictures() As String = {"a.jpg", "b.png", "c.gif"}.Select(Function(n) Data.MakePicture(myPath & "\P_Elm\" & n, If(n.EndsWith("png"), ImageFormat.Png, If(n.EndsWith("gif"), ImageFormat.Gif, ImageFormat.Jpeg)))).ToArray()
        ' Each picture gets one line, path|title|room, where the title is the file name without
        ' its extension and every room is Kitchen. The final vbCrLf ends the last line like all
        ' the others.
        File.WriteAllText(myPath & "\P_Elm\Images.txt", String.Join(vbCrLf, pictures.Select(Function(p) p & "|" & Path.GetFileNameWithoutExtension(p) & "|Kitchen")) & vbCrLf)
        Return pictures
    End Function

    ''' <summary>
    ''' A picture panel is selected by its click handler, so raising OnClick picks a picture without
    ''' a real mouse.
    ''' </summary>
    Private Sub ClickPanel(ByVal Panel As Control)
        Data.Raise(Panel, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub ItemPicturesArePickedAddedAsItemsRemovedAndShownAsThumbnails()
        Ui.Run(Sub()
                   Dim pictures() As String = MakePictures()
                   mySettings.ZoomPictures = True
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Data.SelectRoom(main, "Kitchen")
                   Ui.Answer(Sub(f As Form)
                                 Dim pick As frmAddPictureToItem = CType(f, frmAddPictureToItem)
                                 ' No item has a picture yet, so all three are offered.
                                 Assert.Equal(3, pick.pnlFlow.Controls.Count)
                                 ClickPanel(pick.pnlFlow.Controls(0))
                                 pick.btnOK.PerformClick()
                             End Sub)
                   Data.ClickCell(main, 0, "Picture")
                   ' The first panel holds pictures(0), and the item keyed K0, the first item,
                   ' must now point at it.
                   Assert.Equal(pictures(0), CType(myRoom.colItems("K0"), clsItem).PictureFile)
                   Assert.NotNull(main.gvItems.Rows(0).Cells("Picture").Value)
                   ' A row that shows a thumbnail grows to 90 pixels tall.
                   Assert.Equal(90, main.gvItems.Rows(0).Height)
                   ' Zoom on hover, with the preference on.
                   Data.Raise(main.gvItems, "OnCellMouseEnter", New DataGridViewCellEventArgs(1, 0))
                   ' Cell (1, 0) is the picture cell of the first row. ZoomPictures set to True
                   ' above is what lets hovering over it show the zoom box.
                   Assert.True(Ui.OpenForm(Of ZoomBox)().Visible)
                   Data.Raise(main.gvItems, "OnCellMouseLeave", New DataGridViewCellEventArgs(1, 0))
                   Assert.False(Ui.OpenForm(Of ZoomBox)().Visible)
                   ' "Add all" offers only the pictures no item has, and makes an item of each.
                   Ui.Answer(Sub(f As Form)
                                 Dim pick As frmAddPictureToItem = CType(f, frmAddPictureToItem)
                                 ' The picture already on the toaster is left out, leaving two to
                                 ' offer.
                                 Assert.Equal(2, pick.pnlFlow.Controls.Count)
                                 pick.chkAddAll.Checked = True
                                 pick.btnOK.PerformClick()
                             End Sub)
                   ' The picture cell is clicked on the new row, and with Add all ticked every
                   ' offered picture becomes an item. The room then has three items, and the last
                   ' one, K2, holds pictures(2).
                   Data.ClickCell(main, main.gvItems.NewRowIndex, "Picture")
                   ' Selecting the room again reloads myRoom and the grid from the saved items.
                   Data.SelectRoom(main, "Kitchen")
                   Assert.Equal(3, myRoom.colItems.Count)
                   Assert.Equal(pictures(2), CType(myRoom.colItems("K2"), clsItem).PictureFile)
                   ' Remove on the first row's picture form must clear the picture both in the
                   ' saved item and in the grid cell.
                   Ui.Answer(Sub(f As Form) CType(f, frmAddPictureToItem).btnRemove.PerformClick())
                   Data.ClickCell(main, 0, "Picture")
                   Dim saved As New clsItem
                   saved.Load(myPath & "\P_Elm\R_0001_Kitchen", 0)
                   Assert.Equal("", saved.PictureFile)
                   Assert.Null(main.gvItems.Rows(0).Cells("Picture").Value)
                   ' Thumbnails show again when the project is opened anew.
                   Ui.Answer(Ui.Press("OK"))
                   ' Save and Exit returns to the project list, and the project has to be reopened
                   ' from there for the thumbnails to be rebuilt from disk.
                   main.btnSaveExit.PerformClick()
                   Dim list As frmProject = Nothing
                   Ui.WaitFor(Function()
                                  list = Ui.OpenForm(Of frmProject)()
                                  ' Waiting until the one project is listed, because the list is
                                  ' filled only after the main form closes.
                                  Return list IsNot Nothing AndAlso list.lvwProjects.Items.Count = 1
                              End Function, "the project list")
                   list.lvwProjects.Items(0).Selected = True
                   list.WorkWithThisProjectToolStripMenuItem.PerformClick()
                   main = Data.WaitForProject()
                   Data.SelectRoom(main, "Kitchen")
                   ' Row 1 is the item that still has a picture after row 0's was removed, so its
                   ' thumbnail must load again from the saved item.
                   Assert.NotNull(main.gvItems.Rows(1).Cells("Picture").Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportingPicturesToARoomMakesAnItemOfEach()
        Ui.Run(Sub()
                   Dim folder As String = Path.Combine(myPath, "camera")
                   Directory.CreateDirectory(folder)
                   ' These two pictures sit outside the project, apart from the three that
                   ' MakePictures puts inside it.
                   Data.MakePicture(Path.Combine(folder, "x.jpg"), ImageFormat.Jpeg)
                   Data.MakePicture(Path.Combine(folder, "y.png"), ImageFormat.Png)
                   MakePictures()
                   Dim main As frmMain = Data.OpenProject("Elm")
                   ' Den starts empty. After the import it must hold exactly the two new items,
                   ' and the grid shows three rows: those two plus the row for new items.
                   Data.SelectRoom(main, "Den")
                   Ui.Answer(Ui.Choose(folder))
                   main.ImportPicturesToThisRoomToolStripMenuItem.PerformClick()
                   Assert.Equal(2, myRoom.colItems.Count)
                   Assert.Equal(3, main.gvItems.Rows.Count)
                   ' The imported file is copied into the project folder and logged with its file
                   ' name as the title and Den as the room.
                   Assert.Contains(myPath & "\P_Elm\y.png|y|Den", File.ReadAllText(myPath & "\P_Elm\Images.txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ProjectPicturesAreTitledAssignedSelectedAndDeleted()
        Ui.Run(Sub()
                   Dim pictures() As String = MakePictures()
                   Dim toaster As clsItem = Data.AddItem("Elm", 1, "Kitchen", 0, "Toaster", 30)
                   ' The toaster is tied to pictures(1) in its saved file. By the end that link is
                   ' empty, while b stays in Images.txt under Den.
                   toaster.PictureFile = pictures(1)
                   Dim kitchen As New clsRoom
                   kitchen.DataPath = myPath & "\P_Elm\R_0001_Kitchen"
                   kitchen.SaveItem(toaster)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Ui.Answer(Sub(f As Form)
                                 Dim form As frmPictures = CType(f, frmPictures)
                                 Dim titles As List(Of TextBox) = Ui.FindAll(Of TextBox)(form.pnlFlow)
                                 titles(0).Text = "Front door"
                                 ' Raising OnValidated stands in for leaving the title box, which
                                 ' is when the new title is taken.
                                 Data.Raise(titles(0), "OnValidated", EventArgs.Empty)
                                 ' A click selects one picture; the check boxes add others.
                                 ClickPanel(form.pnlFlow.Controls(0))
                                 ClickPanel(form.pnlFlow.Controls(1))
                                 Assert.True(form.btnDelete.Enabled)
                                 ' Delete in a title box edits the title and deletes no picture.
                                 form.ActiveControl = titles(1)
                                 Data.Raise(form, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                                 Assert.DoesNotContain(Ui.Dialogs, Function(d) d.StartsWith("Delete "))
                                 Ui.FindAll(Of CheckBox)(form.pnlFlow.Controls(0))(0).Checked = True
                                 form.cboRoom.SelectedItem = "Den"
                                 ' Ticking and then clearing chkAll leaves nothing selected. The
                                 ' following tick therefore selects only the gif, and a and b stay
                                 ' in Images.txt.
                                 form.chkAll.Checked = True
                                 form.chkAll.Checked = False
                                 Ui.FindAll(Of CheckBox)(form.pnlFlow.Controls(2))(0).Checked = True
                                 ' Delete is pressed twice: the first is declined and the second
                                 ' confirmed, so the gif is removed only once.
                                 form.btnDelete.PerformClick()
                                 form.btnDelete.PerformClick()
                                 Dim shown As Control = form.pnlFlow.Controls(0)
                                 ' Refresh rebuilds the panels and disposes the old ones, so a
                                 ' panel held from before must be disposed, and the count reflects
                                 ' the deleted gif.
                                 form.btnRefresh.PerformClick()
                                 Assert.True(shown.IsDisposed)
                                 Assert.Equal("2 pictures", form.lblCount.Text)
                                 form.cboSize.SelectedIndex = 1
                                 form.Close()
                             End Sub, Ui.Press("No"), Ui.Press("Yes"))
                   main.ImportPicturesToolStripMenuItem.PerformClick()
                   Dim lines() As String = File.ReadAllLines(myPath & "\P_Elm\Images.txt")
                   ' The lines keep the pictures' order: a with its new title, and b with its
                   ' file-name title, both now in Den.
                   Assert.Equal({pictures(0) & "|Front door|Den", pictures(1) & "|b|Den"}, lines)
                   Assert.False(File.Exists(pictures(2)))
                   Dim saved As New clsItem
                   saved.Load(myPath & "\P_Elm\R_0001_Kitchen", 0)
                   Assert.Equal("", saved.PictureFile)
               End Sub)
    End Sub

    <Fact>
    Public Sub CompanyLogoIsChosenShownAndKept()
        Ui.Run(Sub()
                   ' Each company is a folder named C_ plus its code, with its fields stored as
                   ' files inside it, such as CompanyName.
                   CreateFolder(myPath & "\C_ACME")
                   File.WriteAllText(myPath & "\C_ACME\CompanyName", "Acme Adjusters")
                   Dim logo As String = Data.MakePicture(Path.Combine(myPath, "logo.png"), ImageFormat.Png)
                   Ui.Start()
                   Ui.Answer(Sub(f As Form)
                                 Dim company As frmCompanyInfo = CType(f, frmCompanyInfo)
                                 company.cboCode.SelectedItem = "ACME"
                                 ' The chosen file is shown in picImage before anything is saved.
                                 company.btnImage.PerformClick()
                                 Assert.NotNull(company.picImage.Image)
                                 company.btnSave.PerformClick()
                                 ' Selecting ACME again after the save reloads it from disk, so
                                 ' the image and the file name in lnkImage come from the saved
                                 ' record.
                                 company.cboCode.SelectedItem = "ACME"
                                 Assert.NotNull(company.picImage.Image)
                                 Assert.Equal("logo.png", company.lnkImage.Text)
                                 company.btnSave.PerformClick()
                                 ' A new company's logo is kept though it was chosen before the first save.
                                 company.cboCode.SelectedIndex = 0
                                 ' Index 0 is the entry for adding a company; the code NEW leads
                                 ' to a folder named C_NEW.
                                 company.txtCode.Text = "NEW"
                                 company.btnImage.PerformClick()
                                 company.btnSave.PerformClick()
                                 company.Close()
                             End Sub, Ui.Choose(logo), Ui.Press("OK"), Ui.Choose(logo), Ui.Press("OK"))
                   Ui.OpenForm(Of frmProject)().btnCompanyInfo.PerformClick()
                   ' The company folder stores the logo's file name in Image and keeps a copy of
                   ' the logo beside it.
                   Assert.Equal("logo.png", File.ReadAllText(myPath & "\C_ACME\Image"))
                   Assert.True(File.Exists(myPath & "\C_ACME\logo.png"))
                   Assert.True(File.Exists(myPath & "\C_NEW\logo.png"))
                   Assert.Equal("logo.png", File.ReadAllText(myPath & "\C_NEW\Image"))
               End Sub)
    End Sub

End Class
