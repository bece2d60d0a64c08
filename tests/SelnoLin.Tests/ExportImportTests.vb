''' <summary>
''' Drives the project list, the project screen and the statement and action-code forms through
''' export and import, then checks the files on disk and the messages shown. Each test builds its
''' data with Data and runs inside Ui.Run. Answers are queued with Ui.Answer before the click that
''' opens the dialogs: first a Sub that works the opened form, then Ui.Choose, Ui.KeepName or
''' Ui.Press for the file dialogs and message boxes, in the order they come up. Ui.Dialogs collects
''' the messages as title, colon and text, and the asserts search it. ExportProject, ImportProject
''' and LoadProject are the steps the tests share.
''' </summary>
Public Class ExportImportTests

    ''' <summary>Exports the highlighted project from the project list to File, or, when File is Nothing, under the name that the dialog proposes in the data folder.</summary>
    Private Sub ExportProject(ByVal List As frmProject, ByVal Project As String, ByVal File As String, ByVal WithPictures As Boolean)
        ' The export menu item is clicked with this entry selected.
        List.lvwProjects.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = Project).Selected = True
        ' Browse raises the file dialog answered by the second answer, and Back Up raises the
        ' message answered by OK; with File Nothing, the proposed name is kept in the data folder.
        Ui.Answer(Sub(f As Form)
                      Dim export As frmExport = CType(f, frmExport)
                      export.chkIncludePictures.Checked = WithPictures
                      export.btnBrowse.PerformClick()
                      export.btnBackUp.PerformClick()
                      export.Close()
                  End Sub, If(File Is Nothing, Ui.KeepName(myPath), Ui.Choose(File)), Ui.Press("OK"))
        List.ExportThisProjectToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>Imports File, from the project list or the project screen's Menu, into the project named Project.</summary>
    Private Sub ImportProject(ByVal Menu As ToolStripMenuItem, ByVal File As String, ByVal Project As String, ByVal ParamArray Answers() As Action(Of Form))
        ' The folder button takes its file from Ui.Choose; with Project Nothing the name box is
        ' left as the form fills it, which the zip test relies on to take the name from the file.
        Ui.Answer(Sub(f As Form)
                      Dim import As frmImport = CType(f, frmImport)
                      import.btnFolder.PerformClick()
                      If Project IsNot Nothing Then import.cboProject.Text = Project
                      import.btnRestore.PerformClick()
                      import.Close()
                  End Sub, Ui.Choose(File))
        ' These come after the form's own answers, for the overwrite question and the result
        ' messages.
        Ui.Answer(Answers)
        Menu.PerformClick()
    End Sub

    ''' <summary>
    ''' Reads the project back from disk into a fresh clsProperty with every room's items, so the
    ''' asserts see what the import wrote rather than any open window's copy.
    ''' </summary>
    Private Function LoadProject(ByVal Name As String) As clsProperty
        Dim project As New clsProperty
        project.PropertyName = Name
        project.DataPath = myPath & "\P_" & Name
        project.Load(True)
        For Each room As clsRoom In project.Rooms
            room.LoadItems()
        Next
        Return project
    End Function

    <Fact>
    Public Sub ProjectXmlExportImportsUnderANewNameAndOverAnExistingOne()
        Ui.Run(Sub()
                   ' Its statement Terms is printed on every page, so it is stored as ^Terms.stx.
                   Data.MakeReportProject(1)
                   Ui.Start()
                   Dim list As frmProject = Ui.OpenForm(Of frmProject)()
                   ' Under the name that the export proposes.
                   Dim xml As String = Path.Combine(myPath, "Elm_" & Format(Now, "MM.dd.yy") & ".xml")
                   ExportProject(list, "Elm", Nothing, False)
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("Successful: Export Completed"))
                   ' The company folder is deleted and the statement text changed after the
                   ' export, so what the checks find next can only come from the file.
                   Directory.Delete(myPath & "\C_ACME", True)
                   File.WriteAllText(myPath & "\S_Statements\^Terms.stx", "Changed since")
                   ' Imported under the new name Copy; the one OK answers the result message.
                   ImportProject(list.ImportAProjectToolStripMenuItem, xml, "Copy", Ui.Press("OK"))
                   Assert.Contains("Successful: Import Completed", Ui.Dialogs)
                   Dim copy As clsProperty = LoadProject("Copy")
                   Assert.Equal("32801", copy.ZIP)
                   Assert.Equal("Pat Doe", copy.PolicyHolder)
                   Assert.Equal("ACME", copy.CompanyInfo)
                   Assert.Equal(1, copy.DepreciationModel)
                   ' The deleted company files are rebuilt from the export.
                   Assert.Equal("Acme Adjusters", File.ReadAllText(myPath & "\C_ACME\CompanyName"))
                   ' The statement stays one, printed on all pages.
                   Assert.Contains("I swear this list is true.", File.ReadAllText(myPath & "\S_Statements\^Terms.stx"))
                   Assert.False(File.Exists(myPath & "\S_Statements\Terms.stx"))
                   Assert.Equal({"Kitchen", "Den"}, copy.Rooms.Cast(Of clsRoom)().Select(Function(r) r.RoomName).ToArray())
                   ' Rooms and colItems count from 1, so this is Kitchen's first item, the
                   ' toaster; colItems(2) below is the untaxed kettle.
                   Dim toaster As clsItem = copy.Rooms(1).colItems(1)
                   Assert.Equal("Toaster", toaster.Description)
                   Assert.Equal("Bought in Paris", toaster.Notes)
                   Assert.Equal(2, toaster.Qty)
                   Assert.False(CType(copy.Rooms(1).colItems(2), clsItem).ApplyTax)
                   ' The list refreshes by itself to two entries, Elm and Copy.
                   Ui.WaitFor(Function() list.lvwProjects.Items.Count = 2, "the imported project in the list")
                   ' Over an existing project only after the overwrite question.
                   File.WriteAllText(myPath & "\P_Elm\NAME", "Someone Else")
                   ' No to the overwrite question leaves the files untouched and raises no further
                   ' message.
                   ImportProject(list.ImportAProjectToolStripMenuItem, xml, "Elm", Ui.Press("No"))
                   Assert.Equal("Someone Else", File.ReadAllText(myPath & "\P_Elm\NAME"))
                   ' Yes to the overwrite question, then OK for the result.
                   ImportProject(list.ImportAProjectToolStripMenuItem, xml, "Elm", Ui.Press("Yes"), Ui.Press("OK"))
                   Assert.Equal("Pat Doe", File.ReadAllText(myPath & "\P_Elm\NAME"))
                   ' Over the open project from its own screen: the screen, and Save, keep what was imported.
                   Dim main As frmMain = Data.OpenProject("Elm")
                   ' Queued before the menu click: changes the holder in the project's details
                   ' form and saves it, so the screen holds a value the import must replace.
                   Ui.Answer(Sub(f As Form)
                                 CType(f, frmProperty).txtName.Text = "Someone Else"
                                 CType(f, frmProperty).btnSave.PerformClick()
                             End Sub)
                   main.EditPropertyPreferencesAndPolicyHolderDetailsToolStripMenuItem.PerformClick()
                   ImportProject(main.DataRestoreToolStripMenuItem, xml, "Elm", Ui.Press("Yes"), Ui.Press("OK"))
                   ' The open screen shows the imported holder at once.
                   Assert.Contains("Pat Doe", main.txtNameAddress.Text)
                   Ui.Answer(Ui.Press("OK"))
                   ' Saving from the screen must not write back the holder it held before the
                   ' import.
                   main.btnSaveExit.PerformClick()
                   Assert.Equal("Pat Doe", File.ReadAllText(myPath & "\P_Elm\NAME"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ProjectZipExportBringsThePicturesBack()
        Ui.Run(Sub()
                   Data.MakeReportProject(0)
                   Ui.Start()
                   Dim list As frmProject = Ui.OpenForm(Of frmProject)()
                   ' Under the name that the export proposes, so that the import takes the project's name from it.
                   Dim zip As String = Path.Combine(myPath, "Elm_" & Format(Now, "MM.dd.yy") & ".zip")
                   ExportProject(list, "Elm", Nothing, True)
                   ' Over the project, what the archive doesn't hold goes.
                   File.Delete(myPath & "\P_Elm\toaster.jpg")
                   CreateFolder(myPath & "\P_Elm\R_0003_Garage")
                   ' With Project Nothing the name Elm comes from the file name, so the overwrite
                   ' question is asked and answered Yes.
                   ImportProject(list.ImportAProjectToolStripMenuItem, zip, Nothing, Ui.Press("Yes"), Ui.Press("OK"))
                   Assert.Contains("Successful: Import Completed", Ui.Dialogs)
                   Assert.True(File.Exists(myPath & "\P_Elm\toaster.jpg"))
                   Assert.False(Directory.Exists(myPath & "\P_Elm\R_0003_Garage"))
                   ' Rooms(2) is Den, whose only item is the lamp.
                   Assert.Equal("Lamp", CType(LoadProject("Elm").Rooms(2).colItems(1), clsItem).Description)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportRefusesAWrongFileAndAMissingNameOrFile()
        Ui.Run(Sub()
                   Data.MakeProject("Elm")
                   Dim wrong As String = Path.Combine(myPath, "wrong.xml")
                   ' Well-formed XML whose root is not SelnoLin.
                   File.WriteAllText(wrong, "<Other><Project>x</Project></Other>")
                   ' Named like an export of project Oak, but CreateZIP builds it from
                   ' myPath\C_None rather than from a project folder.
                   Dim wrongZip As String = Path.Combine(myPath, "Oak_12.15.26.zip")
                   CreateZIP(wrongZip, myPath & "\C_None")
                   Ui.Start()
                   Dim list As frmProject = Ui.OpenForm(Of frmProject)()
                   ImportProject(list.ImportAProjectToolStripMenuItem, wrong, "New", Ui.Press("OK"), Ui.Press("OK"))
                   Assert.Contains("Import Project: The file is not a valid SelnoLin Project Export", Ui.Dialogs)
                   ' Counts the messages so far, so the checks below look only at later ones.
                   Dim refused As Integer = Ui.Dialogs.Count
                   ImportProject(list.ImportAProjectToolStripMenuItem, wrongZip, "Oak", Ui.Press("OK"))
                   Assert.Contains("Import Project: The file is not a valid SelnoLin Project Export", Ui.Dialogs.Skip(refused))
                   ' When the import into a new name is refused, no project folder is made.
                   Assert.False(Directory.Exists(myPath & "\P_Oak"))
                   ' Into Elm, the overwrite question is answered Yes and the archive is still
                   ' refused; ADDRESS shows that Elm was not wiped.
                   ImportProject(list.ImportAProjectToolStripMenuItem, wrongZip, "Elm", Ui.Press("Yes"), Ui.Press("OK"))
                   ' Two refusals after the count: one for Oak and one for Elm.
                   Assert.Equal(2, Ui.Dialogs.Skip(refused).Count(Function(d) d = "Import Project: The file is not a valid SelnoLin Project Export"))
                   Assert.True(File.Exists(myPath & "\P_Elm\ADDRESS"))
                   ' The folder button is never clicked, so the first Restore has neither name nor
                   ' file and the second has a name but no file; each is answered by one OK.
                   Ui.Answer(Sub(f As Form)
                                 Dim import As frmImport = CType(f, frmImport)
                                 import.btnRestore.PerformClick()
                                 import.cboProject.Text = "Elm"
                                 import.btnRestore.PerformClick()
                                 import.Close()
                             End Sub, Ui.Press("OK"), Ui.Press("OK"))
                   list.ImportAProjectToolStripMenuItem.PerformClick()
                   Assert.Contains("Import Project: You need to specify a Project name to import to", Ui.Dialogs)
                   Assert.Contains("Import Project: You need to choose an import file", Ui.Dialogs)
               End Sub)
    End Sub

    <Fact>
    Public Sub FailedExportOrImportIsToldAndNotCalledCompletedAndAShortZipNameIsTaken()
        Ui.Run(Sub()
                   ' The statement's file is missing, so the export fails part-way.
                   Dim elm As clsProperty = Data.MakeProject("Elm", "Kitchen")
                   elm.OpeningStatement = "Gone"
                   elm.Save()
                   Dim bad As String = Path.Combine(myPath, "bad.xml")
                   ' The root is SelnoLin, unlike the refused files, so this reaches the import
                   ' itself, where the test expects it to fail.
                   File.WriteAllText(bad, "<SelnoLin><Project>Bad<Name>Pat</Name><TaxRate>abc</TaxRate><Rooms><RoomName>Den</RoomName></Rooms></Project></SelnoLin>")
                   Dim zip As String = Path.Combine(myPath, "jones.zip")
                   ' An archive of Elm's folder, named without the name_date form that the export
                   ' uses.
                   CreateZIP(zip, myPath & "\P_Elm")
                   Ui.Start()
                   Dim list As frmProject = Ui.OpenForm(Of frmProject)()
                   ExportProject(list, "Elm", Path.Combine(myPath, "Elm.xml"), False)
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("Export Error: Export failed with error"))
                   ImportProject(list.ImportAProjectToolStripMenuItem, bad, "Bad", Ui.Press("OK"))
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("Import Project: Failed during Project Import with error"))
                   ' Neither failed run may be reported as successful.
                   Assert.DoesNotContain(Ui.Dialogs, Function(d) d.StartsWith("Successful:"))
                   ' A ZIP file named otherwise than the export names it imports under the name typed.
                   ImportProject(list.ImportAProjectToolStripMenuItem, zip, "Jones", Ui.Press("OK"))
                   Assert.Contains("Successful: Import Completed", Ui.Dialogs)
                   ' The typed name Jones is used, and ADDRESS holds Elm's address from
                   ' MakeProject.
                   Assert.Equal("1 Elm Street", File.ReadAllText(myPath & "\P_Jones\ADDRESS"))
                   ' With the data folder gone, the list tells that it cannot read it.
                   Directory.Move(myPath, myPath & "_moved")
                   list.ImportAProjectToolStripMenuItem.PerformClick()
                   ' Moved back right after the click, before the message is checked.
                   Directory.Move(myPath & "_moved", myPath)
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("Projects: Your projects could not all be listed"))
               End Sub)
    End Sub

    <Fact>
    Public Sub StatementsExportAndImportBackAndRefuseAWrongFile()
        Ui.Run(Sub()
                   ' The Florida statement is written at the first start and loaded with its flag at the next.
                   BuildOpeningStatementCollection()
                   BuildOpeningStatementCollection()
                   Dim xml As String = Path.Combine(myPath, "statements.xml")
                   Dim statements As New frmStatements
                   ' These run during ShowDialog below: export to xml, then the flagged Florida
                   ' file is deleted, rebuilt and deleted again, then two imports follow, the
                   ' first from the export and the second from SETTINGS.xml.
                   Ui.Answer(Sub(f As Form)
                                 CType(f, frmStatements).btnExport.PerformClick()
                                 File.Delete(myPath & "\S_Statements\^Florida Fraud Statement.stx")
                                 BuildOpeningStatementCollection()
                                 File.Delete(myPath & "\S_Statements\^Florida Fraud Statement.stx")
                                 CType(f, frmStatements).btnImport.PerformClick()
                                 CType(f, frmStatements).btnImport.PerformClick()
                                 f.Close()
                             End Sub, Ui.Choose(xml), Ui.Press("OK"), Ui.Choose(xml), Ui.Press("OK"), Ui.Choose(Path.Combine(myPath, "SETTINGS.xml")), Ui.Press("OK"))
                   ' Written before ShowDialog, which is when the queued answers run, so the
                   ' second import reads this <Other/> file.
                   File.WriteAllText(Path.Combine(myPath, "SETTINGS.xml"), "<Other/>")
                   statements.ShowDialog()
                   Assert.Contains("Import complete: Your Statements have been imported", Ui.Dialogs)
                   ' After the import the statement is found under its name without the ^.
                   Assert.Contains("Pursuant to s. 817.234", File.ReadAllText(myPath & "\S_Statements\Florida Fraud Statement.stx"))
                   Assert.Contains("Import Statements: The file is not a valid SelnoLin Statements Export", Ui.Dialogs)
               End Sub)
    End Sub

    <Fact>
    Public Sub ActionCodesExportAndImportKeepingOrReplacingTheList()
        Ui.Run(Sub()
                   ' Loaded, standard codes added, then loaded again after the two files are
                   ' rewritten, so the export carries the rewritten codes.
                   LoadActions()
                   AddStandardActions()
                   ' Two codes carry sales tax, and one description is not plain ASCII.
                   File.WriteAllText(myPath & "\A_Actions\CLN", "Nettoyé|False|True|")
                   File.WriteAllText(myPath & "\A_Actions\Rep", "Replace|True|True|")
                   LoadActions()
                   Dim xml As String = Path.Combine(myPath, "actions.xml")
                   Dim wrong As String = Path.Combine(myPath, "wrong.xml")
                   File.WriteAllText(wrong, "<Other/>")
                   Dim actions As New frmAction
                   Ui.Answer(Sub(f As Form)
                                 Dim form As frmAction = CType(f, frmAction)
                                 form.btnExport.PerformClick()
                                 ' ZZ is added after the export, so it shows which import keeps
                                 ' the list and which replaces it.
                                 AddAction("ZZ", "Extra", False)
                                 LoadActions()
                                 ' Answered Yes, the import keeps the existing codes, so ZZ
                                 ' survives.
                                 form.btnImport.PerformClick()
                                 Assert.True(File.Exists(myPath & "\A_Actions\ZZ"))
                                 ' Answered No, the import replaces the list with the export, so
                                 ' ZZ goes; this run needs two OKs.
                                 form.btnImport.PerformClick()
                                 Assert.False(File.Exists(myPath & "\A_Actions\ZZ"))
                                 ' The wrong file is refused even after Yes.
                                 form.btnImport.PerformClick()
                                 f.Close()
                             End Sub, Ui.Choose(xml), Ui.Press("OK"),
                             Ui.Choose(xml), Ui.Press("Yes"), Ui.Press("OK"),
                             Ui.Choose(xml), Ui.Press("No"), Ui.Press("OK"), Ui.Press("OK"),
                             Ui.Choose(wrong), Ui.Press("Yes"), Ui.Press("OK"))
                   actions.ShowDialog()
                   ' Only the replacing import's list remains, with ZZ gone and nothing added by
                   ' the refused file.
                   Assert.Equal(13, colActions.Count)
                   Assert.Equal("Replace|True|True|", File.ReadAllText(myPath & "\A_Actions\Rep"))
                   ' The accented description comes back unchanged after the round trip.
                   Assert.Equal("Nettoyé|False|True|", File.ReadAllText(myPath & "\A_Actions\CLN"))
                   Assert.Contains("Import Action Codes: The file is not a valid SelnoLin Action Codes Export", Ui.Dialogs)
               End Sub)
    End Sub

End Class
