''' <summary>
''' Checks a typed name for a new project, rejects a blank or already listed name, and builds the
''' project from the global settings before confirming the dialog.
''' </summary>
Public Class frmAddProject

    ''' <summary>
    ''' Creates the project folder and saves the new project with the defaults from the
    ''' preferences. frmProject.AddProject then opens it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Trimmed, so "  Oak " and "Oak" count as the same name here and in the checks below.
        Dim NewName As String = Trim(txtNewName.Text)

        If NewName = "" Then
            MsgBox("Enter a Name for the new project", MsgBoxStyle.Exclamation, "Add a Project")
            Exit Sub
        End If

        ' Compared with plain = against every project already held in colProperties.
        For Each myProject As clsProperty In colProperties
            If myProject.PropertyName = NewName Then
                MsgBox("A project with this name already exists", MsgBoxStyle.Exclamation, "Cannot Add Project")
                Exit Sub
            End If
        Next

        Try
            Dim NewProject As New clsProperty
            NewProject.PropertyName = NewName
            ' The folder is P_ followed by the name, so Oak gives myPath\P_Oak.
            NewProject.DataPath = myPath & "\P_" & NewName
            NewProject.Overhead = mySettings.DefaultOverhead
            NewProject.Profit = mySettings.DefaultProfit
            NewProject.CumulativeOP = mySettings.CumulativeOP
            NewProject.SalesTaxOP = mySettings.SalesTaxOP
            NewProject.IncludePictures = mySettings.IncludePictures
            CreateFolder(NewProject.DataPath)
            NewProject.Save()
            WriteLog("Project " & NewName & " added")
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Hands the trimmed name back to whatever reads the text box after OK.
        txtNewName.Text = NewName
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
