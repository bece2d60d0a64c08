''' <summary>
''' Drives the project list form with its menu commands, links and buttons, checking both the dialog
''' texts collected in Ui.Dialogs and the folders under myPath. Each project is a folder named P_
''' plus its name, so renames and deletes are checked through Directory.Exists. Company info lives
''' in C_ folders and opening statements in S_Statements. Both are edited from forms opened off the
''' list, and neither may be deleted while a project refers to it. Highlight selects a row by name
''' before each command, since the commands act on the highlighted row.
''' </summary>
Public Class ProjectListTests

    ''' <summary>
    ''' Selects and returns the row whose text equals Name. First throws when no row matches, so
    ''' callers must pass a listed project.
    ''' </summary>
    Private Function Highlight(ByVal List As frmProject, ByVal Name As String) As ListViewItem
        Dim item As ListViewItem = List.lvwProjects.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = Name)
        item.Selected = True
        Return item
    End Function

    <Fact>
    Public Sub ProjectListShowsRenamesDeletesAndRefusesWithNothingHighlighted()
        Ui.Run(Sub()
                   Dim elm As clsProperty = Data.MakeProject("Elm")
                   elm.CompanyInfo = "ACME"
                   elm.OpeningStatement = "Terms"
                   elm.Save()
                   Data.MakeProject("Oak")
                   Ui.Start()
                   Dim list As frmProject = Ui.OpenForm(Of frmProject)()
                   Dim row As ListViewItem = Highlight(list, "Elm")
                   ' The columns are the project name, the name saved in its details, the company
                   ' code and the opening statement, in that order.
                   Assert.Equal({"Elm", "Pat Doe", "ACME", "Terms"}, row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
                   ' With nothing highlighted, each of the four commands must refuse with a
                   ' message. The titles before the colon are compared in the order the commands
                   ' are clicked.
                   row.Selected = False
                   Ui.Answer(Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("OK"))
                   list.RenameThisProjectToolStripMenuItem.PerformClick()
                   list.DeleteThisProjectToolStripMenuItem.PerformClick()
                   list.WorkWithThisProjectToolStripMenuItem.PerformClick()
                   list.ExportThisProjectToolStripMenuItem.PerformClick()
                   Assert.Equal({"Rename a Project", "Delete a Project", "Open a Project", "Export a Project"}, Ui.Dialogs.Select(Function(d) d.Split(":"c)(0)).ToArray())
                   Highlight(list, "Oak")
                   Ui.Answer(Ui.Type("Elm"), Ui.Press("OK"))
                   ' Renaming Oak to the existing Elm is refused as a taken name.
                   list.RenameThisProjectToolStripMenuItem.PerformClick()
                   Assert.Contains("Cannot Rename Project: A project with this name already exists", Ui.Dialogs)
                   Highlight(list, "Oak")
                   Ui.Answer(Ui.Type("Ash"))
                   ' The rename succeeds, and the folder is renamed to P_Ash.
                   list.RenameThisProjectToolStripMenuItem.PerformClick()
                   Assert.True(Directory.Exists(myPath & "\P_Ash"))
                   Highlight(list, "Ash")
                   Ui.Answer(Ui.Press("No"))
                   ' Answering No leaves the folder in place; the Yes that follows removes both
                   ' the folder and the row.
                   list.DeleteThisProjectToolStripMenuItem.PerformClick()
                   Assert.True(Directory.Exists(myPath & "\P_Ash"))
                   Highlight(list, "Ash")
                   Ui.Answer(Ui.Press("Yes"))
                   list.DeleteThisProjectToolStripMenuItem.PerformClick()
                   Assert.False(Directory.Exists(myPath & "\P_Ash"))
                   Assert.Equal({"Elm"}, list.lvwProjects.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
                   ' A double-click opens the project.
                   Highlight(list, "Elm")
                   ' A left-button double-click at 5,5, raised directly on the list view.
                   Data.Raise(list.lvwProjects, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                   Assert.Equal("Elm", Data.WaitForProject().tvwProperty.Nodes(0).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub LinksOpenAndTheLogoOpensItsWebAddress()
        Ui.Run(Sub()
                   ' xdg-open hands web addresses to $BROWSER, here a script that records them.
                   Dim browser As String = Path.Combine(myPath, "browser.sh")
                   Dim opened As String = Path.Combine(myPath, "opened.txt")
                   ' The script appends its arguments as one line to opened.txt, and chmod makes
                   ' it runnable.
                   File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & opened & "'" & vbLf)
                   System.Diagnostics.Process.Start("chmod", "+x """ & browser & """").WaitForExit()
                   Environment.SetEnvironmentVariable("BROWSER", browser)
                   Ui.Start()
                   Dim list As frmProject = Ui.OpenForm(Of frmProject)()
                   ' Each link and picture is clicked by raising its handler. Only the logo's
                   ' address is waited for.
                   Data.Raise(list.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(list.LinkLabel1.Links(0)))
                   Data.Raise(list.lnkVideo, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(list.lnkVideo.Links(0)))
                   Data.Raise(list.picPayPalDonate, "OnClick", EventArgs.Empty)
                   Data.Raise(list.picLogo, "OnClick", EventArgs.Empty)
                   ' The donate link starts with the same address, so the whole line is looked for.
                   Ui.WaitFor(Function() File.Exists(opened) AndAlso File.ReadAllText(opened).Contains("http://www.adjusterapps.example" & vbLf), "the logo's web address")
                   ' Clearing BROWSER keeps the script from being used by any later test in the
                   ' same process.
                   Environment.SetEnvironmentVariable("BROWSER", Nothing)
               End Sub)
    End Sub

    <Fact>
    Public Sub CompanyInfoIsAddedEditedAndDeletedButNotWhileInUse()
        Ui.Run(Sub()
                   Dim elm As clsProperty = Data.MakeProject("Elm")
                   elm.CompanyInfo = "ACME"
                   elm.Save()
                   Ui.Start()
                   Ui.Answer(Sub(f As Form)
                                 Dim company As frmCompanyInfo = CType(f, frmCompanyInfo)
                                 ' Index 0 adds a company. Saving with an empty code gives the
                                 ' data-missing message.
                                 company.cboCode.SelectedIndex = 0
                                 company.btnSave.PerformClick()
                                 company.cboCode.SelectedIndex = 0
                                 company.txtCode.Text = "ACME"
                                 company.txtName.Text = "Acme"
                                 company.txtInfo.Text = "1 Main St"
                                 ' ACME is saved with its name and info, and BETA is added next,
                                 ' so that one record is in use and one is not.
                                 company.btnSave.PerformClick()
                                 company.cboCode.SelectedIndex = 0
                                 company.txtCode.Text = "BETA"
                                 company.btnSave.PerformClick()
                                 company.cboCode.SelectedItem = "ACME"
                                 Assert.Equal("1 Main St", company.txtInfo.Text)
                                 company.txtName.Text = "Acme Adjusters"
                                 company.btnSave.PerformClick()
                                 company.cboCode.SelectedItem = "ACME"
                                 ' Deleting ACME is refused because project Elm uses it.
                                 company.btnDelete.PerformClick()
                                 ' The picked record is deleted, whatever the code box was changed to.
                                 company.cboCode.SelectedItem = "BETA"
                                 company.txtCode.Text = "ACME"
                                 ' The record picked in the list is BETA, so C_BETA is removed
                                 ' even though the code box reads ACME, leaving Add New and ACME.
                                 company.btnDelete.PerformClick()
                                 Assert.Equal({"Add New", "ACME"}, company.cboCode.Items.Cast(Of String)().ToArray())
                                 company.Close()
                             End Sub, Ui.Press("OK"), Ui.Press("OK"), Ui.Press("Yes"))
                   Ui.OpenForm(Of frmProject)().btnCompanyInfo.PerformClick()
                   Assert.Contains("Data missing: You need to enter an abbreviation or code for this company info", Ui.Dialogs)
                   Assert.Contains("Cannot delete Company Info that is in use: This Company Info is used in project Elm and cannot be deleted", Ui.Dialogs)
                   ' The edited name is saved as the CompanyName file in the company's folder.
                   Assert.Equal("Acme Adjusters", File.ReadAllText(myPath & "\C_ACME\CompanyName"))
                   Assert.False(Directory.Exists(myPath & "\C_BETA"))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpeningStatementsAreAddedSavedFlaggedAndDeletedButNotWhileInUse()
        Ui.Run(Sub()
                   Dim elm As clsProperty = Data.MakeProject("Elm")
                   elm.OpeningStatement = "Florida Fraud Statement"
                   elm.Save()
                   Ui.Start()
                   Ui.Answer(Sub(f As Form)
                                 Dim statements As frmStatements = CType(f, frmStatements)
                                 ' Index 0 asks for a new statement's name. The first name given
                                 ' already exists and is refused. Going to -1 and back to 0 asks
                                 ' again, and Terms is accepted.
                                 statements.cboName.SelectedIndex = 0
                                 statements.cboName.SelectedIndex = -1
                                 statements.cboName.SelectedIndex = 0
                                 statements.rText.Text = "Signed by me"
                                 statements.chkAllPages.Checked = True
                                 ' Button1 saves the text and the all-pages flag. Selecting Terms
                                 ' again must bring both back.
                                 statements.Button1.PerformClick()
                                 statements.cboName.SelectedItem = "Terms"
                                 Assert.True(statements.chkAllPages.Checked)
                                 Assert.Equal("Signed by me", statements.rText.Text)
                                 statements.chkAllPages.Checked = False
                                 statements.Button1.PerformClick()
                                 ' One more add attempt, with a name that contains a slash, which
                                 ' is refused with its own message.
                                 statements.cboName.SelectedIndex = 0
                                 statements.cboName.SelectedItem = "Florida Fraud Statement"
                                 ' The Florida statement is used by Elm, so its delete is refused;
                                 ' Terms is not in use and is deleted after Yes.
                                 statements.btnDelete.PerformClick()
                                 statements.cboName.SelectedItem = "Terms"
                                 statements.btnDelete.PerformClick()
                                 statements.Close()
                             End Sub, Ui.Type("Florida Fraud Statement"), Ui.Press("OK"), Ui.Type("Terms"), Ui.Type("Terms/Draft"), Ui.Press("OK"), Ui.Press("OK"), Ui.Press("Yes"))
                   Ui.OpenForm(Of frmProject)().btnStatement.PerformClick()
                   Assert.Contains("Cannot add a new Opening Statement: Sorry an Opening Statement with that name already exists", Ui.Dialogs)
                   Assert.Contains("Cannot delete Statement that is in use: This Statement is used in project Elm and cannot be deleted", Ui.Dialogs)
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("Cannot add a new Opening Statement: Sorry an Opening Statement cannot be named Terms/Draft"))
                   ' Statements are kept as .stx files in S_Statements. After the delete, neither
                   ' Terms.stx nor ^Terms.stx may remain.
                   Assert.False(File.Exists(myPath & "\S_Statements\Terms.stx"))
                   Assert.False(File.Exists(myPath & "\S_Statements\^Terms.stx"))
               End Sub)
    End Sub

End Class
