' Lists project folders under a base path and lets the user open, add, rename, delete, export or
' import projects. When the form is first shown, it builds the company and statement lists, fills
' the shared colProperties collection from subfolders whose names start with "P_", and shows one
' list row per project. Actions that change folders reload colProperties and redraw the list,
' because rows are matched back to collection entries only by the name text. Opening a project
' sets the shared myProperty, myCompanyInfo and myStatement, calls mdiMain.LoadProject and then
' disposes this form.
Imports System.IO

Public Class frmProject

    Private Sub frmProject_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub frmProject_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The company and statement collections are built before any project is chosen, so
        ' SelectProject and the export handler can search them by each project's stored values.
        BuildCompanyInfoCollection()
        BuildOpeningStatementCollection()
        LoadProjects()
        DisplayProjects()
        LoadActions()
        ' Standard actions are added only when LoadActions leaves colActions empty.
        If colActions.Count = 0 Then AddStandardActions()
        ' The help text is hidden only when no projects were found, and nothing in this form shows
        ' it again.
        If colProperties.Count = 0 Then
            txtHelp.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clears and rebuilds colProperties from disk. An exception from listing folders or loading a
    ''' project ends the loop, so the collection keeps the projects read before the failure.
    ''' </summary>
    Private Sub LoadProjects()
        Dim myDirectory As New DirectoryInfo(myPath)
        Dim mySubDirectory As DirectoryInfo
        Dim myProject As clsProperty

        Try
            colProperties.Clear()
            For Each mySubDirectory In myDirectory.GetDirectories()
                ' Mid is 1-based, so this takes the first two characters. A name shorter than two
                ' characters returns the whole name, which cannot equal "P_".
                If Mid(mySubDirectory.Name, 1, 2) = "P_" Then
                    myProject = New clsProperty
                    ' Strips the two-character prefix, for example a folder named "P_Smith"
                    ' (length 7) gives Mid(name, 3, 5) = "Smith".
                    myProject.PropertyName = Mid(mySubDirectory.Name, 3, Len(mySubDirectory.Name) - 2)
                    ' The data path is rebuilt from myPath and the stripped name, which gives back
                    ' the folder being read.
                    myProject.DataPath = myPath & "\P_" & myProject.PropertyName
                    myProject.Load(False)
                    colProperties.Add(myProject)
                End If
            Next
        Catch ex As Exception
            MsgBox("Your projects could not all be listed with error " & ex.Message, MsgBoxStyle.Exclamation, "Projects")
        End Try
    End Sub

    Private Sub DisplayProjects()
        ' Items.Add appends each row at the end, so i tracks the index of the row just added. Its
        ' subitems fill the policy holder, company and statement columns in that order.
        Dim i As Integer = 0

        lvwProjects.Items.Clear()
        For Each myProject As clsProperty In colProperties
            lvwProjects.Items.Add(myProject.PropertyName)
            lvwProjects.Items(i).SubItems.Add(myProject.PolicyHolder)
            lvwProjects.Items(i).SubItems.Add(myProject.CompanyInfo)
            lvwProjects.Items(i).SubItems.Add(myProject.OpeningStatement)
            i += 1
        Next
    End Sub

    Private Sub RenameProject()
        Dim NewName As String
        Dim myProject As clsProperty

        If lvwProjects.SelectedItems.Count < 1 Then
            MsgBox("Highlight the Project you want to rename before choosing this option", MsgBoxStyle.Information, "Rename a Project")
            Exit Sub
        End If

        NewName = InputBox("Enter the new Name for the project", "Rename Project '" & lvwProjects.SelectedItems(0).Text & "'")
        ' Cancelling the InputBox also returns an empty string, so it is handled the same as an
        ' empty entry.
        If NewName = "" Then Exit Sub

        Try
            For Each myProject In colProperties
                ' Names are checked against the loaded collection. Entering the current name also
                ' hits this branch, and Exit Sub skips the reload below.
                If myProject.PropertyName = NewName Then
                    MsgBox("A project with this name already exists", MsgBoxStyle.Exclamation, "Cannot Rename Project")
                    Exit Sub
                End If
            Next
            ' Both paths keep the "P_" prefix, so LoadProjects still finds the renamed folder.
            RenameFolder(myPath & "\P_" & lvwProjects.SelectedItems(0).Text, myPath & "\P_" & NewName)
            ' The log line is written only if RenameFolder did not throw.
            WriteLog("Project " & lvwProjects.SelectedItems(0).Text & " renamed to " & NewName)
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteLog("Project Rename failed with error " & ex.Message)
        End Try

        ' The reload runs after success or failure, so the list shows whatever is on disk.
        LoadProjects()
        DisplayProjects()
    End Sub

    ''' <summary>
    ''' Finds the first project with a matching name. If none matches, myProperty stays Nothing and
    ''' the form stays open.
    ''' </summary>
    Private Sub SelectProject(ByVal ProjectName As String, ByVal EditNew As Boolean)
        myProperty = Nothing
        For Each thisProperty As clsProperty In colProperties
            If thisProperty.PropertyName = ProjectName Then
                myProperty = thisProperty
                Exit For
            End If
        Next

        If Not (myProperty Is Nothing) Then
            myCompanyInfo = Nothing
            For Each thisCompanyInfo As clsCompanyInfo In colCompanyInfo
                ' These loops do not exit early, so when entries repeat, the last one whose Abbrev
                ' matches wins. If none matches, the value stays Nothing.
                If thisCompanyInfo.Abbrev = myProperty.CompanyInfo Then myCompanyInfo = thisCompanyInfo
            Next
            myStatement = Nothing
            For Each thisStatement As clsStatement In colStatements
                If thisStatement.Name = myProperty.OpeningStatement Then myStatement = thisStatement
            Next
            WriteLog("Project selected is " & myProperty.PropertyName)
            ' EditNew is True only when coming from AddProject. Opening an existing project passes
            ' False.
            mdiMain.LoadProject(EditNew)
            ' The form is disposed only after LoadProject returns, ending the project picker.
            Dispose()
        End If
    End Sub

    Private Sub AddProject()
        Dim frm As New frmAddProject
        Dim NewName As String

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The name is read from the dialog's text box before the dialog is disposed.
            NewName = frm.txtNewName.Text
            frm.Dispose()
            ' The reload lets SelectProject find the new name in colProperties.
            LoadProjects()
            SelectProject(NewName, True)
        Else
            frm.Dispose()
        End If

    End Sub

    Private Sub DeleteProject()
        If lvwProjects.SelectedItems.Count < 1 Then
            MsgBox("Highlight the Project you want to delete before choosing this option", MsgBoxStyle.Information, "Delete a Project")
            Exit Sub
        End If

        ' Only Yes deletes. No and Cancel both leave the project in place.
        If MsgBox("Continuing will permanently DELETE all records for " & lvwProjects.SelectedItems(0).Text & vbCrLf & "Are you sure you want to continue ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "Confrim DELETE") = MsgBoxResult.Yes Then
            DeleteFolder(myPath & "\P_" & lvwProjects.SelectedItems(0).Text)
            ' The selected item's text is read after DeleteFolder, while the list still holds the
            ' old rows. The reload follows.
            WriteLog("Project " & lvwProjects.SelectedItems(0).Text & " deleted")
            LoadProjects()
            DisplayProjects()
        End If
    End Sub

    Private Sub lvwProjects_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwProjects.MouseDoubleClick
        ' A double-click with no selection does nothing, with no message.
        If lvwProjects.SelectedItems.Count > 0 Then SelectProject(lvwProjects.SelectedItems(0).Text, False)
    End Sub

    Private Sub WorkWithThisProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WorkWithThisProjectToolStripMenuItem.Click
        If lvwProjects.SelectedItems.Count < 1 Then
            MsgBox("Highlight the Project you want to work with before choosing this option", MsgBoxStyle.Information, "Open a Project")
            Exit Sub
        End If

        SelectProject(lvwProjects.SelectedItems(0).Text, False)
    End Sub

    Private Sub AddANewProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddANewProjectToolStripMenuItem.Click
        AddProject()
    End Sub

    Private Sub DeleteThisProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteThisProjectToolStripMenuItem.Click
        DeleteProject()
    End Sub

    Private Sub RenameThisProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameThisProjectToolStripMenuItem.Click
        RenameProject()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddProject()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        OpenLink("mailto:info@adjusterapps.example")
    End Sub

    Private Sub lnkVideo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkVideo.LinkClicked
        OpenLink("http://www.screencast.com/t/EXAMPLE")
    End Sub

    Private Sub picPayPalDonate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPayPalDonate.Click
        OpenLink("http://www.adjusterapps.example/donate.php")
    End Sub

    Private Sub btnCompanyInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCompanyInfo.Click
        Dim frm As New frmCompanyInfo
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub ExportThisProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportThisProjectToolStripMenuItem.Click
        If lvwProjects.SelectedItems.Count < 1 Then
            MsgBox("Highlight the Project you want to export before choosing this option", MsgBoxStyle.Information, "Export a Project")
            Exit Sub
        End If

        ' Repeats SelectProject's lookups but keeps this form open, so the export dialog can read
        ' the shared selections.
        myProperty = Nothing
        For Each thisProperty As clsProperty In colProperties
            If thisProperty.PropertyName = lvwProjects.SelectedItems(0).Text Then
                myProperty = thisProperty
                Exit For
            End If
        Next
        myCompanyInfo = Nothing
        For Each thisCompanyInfo As clsCompanyInfo In colCompanyInfo
            If thisCompanyInfo.Abbrev = myProperty.CompanyInfo Then myCompanyInfo = thisCompanyInfo
        Next
        myStatement = Nothing
        For Each thisStatement As clsStatement In colStatements
            If thisStatement.Name = myProperty.OpeningStatement Then myStatement = thisStatement
        Next
        ' Rooms and their items are loaded here because the projects were loaded with Load(False).
        myProperty.Load(True)
        ' Items are loaded for each room after Load(True) has filled the Rooms collection.
        For Each myRoom As clsRoom In myProperty.Rooms
            myRoom.LoadItems()
        Next

        ' The dialog is modal, so the shared selections stay set until it closes.
        Dim frm As New frmExport
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub ImportAProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportAProjectToolStripMenuItem.Click
        Dim frm As New frmImport()
        frm.ShowDialog()
        frm.Dispose()
        ' The list is refreshed after the import dialog closes, whatever the dialog's result.
        LoadProjects()
        DisplayProjects()
    End Sub

    Private Sub picLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click
        OpenLink("www.adjusterapps.example")
    End Sub

    Private Sub picLogo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.MouseEnter
        ' The hand cursor is set on the form itself, and MouseLeave puts back the arrow.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picLogo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub picPayPalDonate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPayPalDonate.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub picPayPalDonate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPayPalDonate.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnStatement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStatement.Click
        Dim frm As New frmStatements
        frm.ShowDialog()
        frm.Dispose()
        ' Rebuilt after editing, so later lookups by OpeningStatement name in SelectProject and
        ' export use the updated statements.
        BuildOpeningStatementCollection()
    End Sub

    Private Sub lvwProjects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwProjects.SelectedIndexChanged

    End Sub

End Class
