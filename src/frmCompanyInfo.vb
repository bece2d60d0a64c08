Public Class frmCompanyInfo


    Private Sub frmCompanyInfo_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        PopulateCombo()
        lnkImage.Visible = False

    End Sub
    Private Sub PopulateCombo()
        grpCompany.Visible = False
        cboCode.Items.Clear()
        cboCode.Items.Add("Add New")
        For Each cs As clsCompanyInfo In colCompanyInfo
            cboCode.Items.Add(cs.Abbrev)
        Next
    End Sub

    Private Sub cboCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCode.SelectedIndexChanged

        ' Clearing the list in PopulateCombo leaves nothing selected, so there is no record to
        ' load.
        If cboCode.SelectedIndex = -1 Then Exit Sub

        ' Index 0 is the "Add New" entry that PopulateCombo adds first, so records start at index
        ' 1.
        If cboCode.SelectedIndex = 0 Then
            'a new company information file
            btnDelete.Visible = False
            txtCode.Text = ""
            txtName.Text = ""
            txtInfo.Text = ""
            lnkImage.Text = ""
            picImage.Image = Nothing
        Else
            btnDelete.Visible = True
        End If
        '
        ' Cleared out the box
        ' Now see if there is an existing file to fill data in
        EditInfo()

    End Sub

    Private Sub EditInfo()

        'now cycle through the Company info class for a match on Abbrev
        grpCompany.Visible = True

        For Each comp As clsCompanyInfo In colCompanyInfo

            ' For "Add New" no record matches unless one has that code, so the cleared fields stay
            ' blank.
            If comp.Abbrev = cboCode.SelectedItem Then

                'this gets the data from the Company Info class and copies it into the fields

                txtCode.Text = comp.Abbrev
                txtName.Text = comp.CompanyName
                txtInfo.Text = comp.Info
                comp.DataPath = myPath & "\" & "C_" & comp.Abbrev
                If Len(comp.ImagePath) > 0 Then
                    Try
                        ' Image.FromFile keeps this file open while the picture is shown.
                        picImage.Image = Image.FromFile(IO.Path.GetFullPath(comp.DataPath & "\" & "" & comp.ImagePath))
                    Catch ex As Exception
                        'if there's an error eg. image path wrong, no access, then clear the path from Comp Class
                        comp.ImagePath = ""
                        picImage.Image = Nothing
                    End Try

                    ' This is empty after a failed load, so the next save stores no logo name.
                    lnkImage.Text = comp.ImagePath
                Else
                    lnkImage.Text = ""
                    picImage.Image = Nothing
                End If

            End If

        Next

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Len(txtCode.Text) = 0 Then
            MsgBox("You need to enter an abbreviation or code for this company info", MsgBoxStyle.Information, "Data missing")
            Exit Sub
        End If

        Dim comp As New clsCompanyInfo

        comp.Abbrev = txtCode.Text
        comp.CompanyName = txtName.Text
        comp.DataPath = myPath & "\" & "C_" & comp.Abbrev
        comp.Info = txtInfo.Text
        comp.ImagePath = lnkImage.Text

        comp.Save()

        ' The list is rebuilt and the group hidden until the user picks again.
        BuildCompanyInfoCollection()
        PopulateCombo()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        'check if this company info is linked to a project 
        For Each prop As clsProperty In colProperties
            ' Projects refer to a record by its code, so a match here blocks the delete.
            If prop.CompanyInfo = cboCode.Text Then
                MsgBox("This Company Info is used in project " & prop.PropertyName & " and cannot be deleted", MsgBoxStyle.Exclamation, "Cannot delete Company Info that is in use")
                Exit Sub
            End If
        Next

        ' Only Yes goes on. No and Cancel both stop.
        If Not MsgBox("Are you sure you want to DELETE this Company Info ?" & vbCrLf & "This action is permanent", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Confirm Delete") = MsgBoxResult.Yes Then Exit Sub

        ' The record deleted is the one picked in the list, whatever the code box now holds.
        DeleteFolder(myPath & "\" & "C_" & cboCode.Text)

        BuildCompanyInfoCollection()
        grpCompany.Visible = False
        PopulateCombo()

    End Sub

    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage.Click

        ' The code names the folder that the logo is copied into.
        If Len(txtCode.Text) = 0 Then
            MsgBox("Before choosing an image you need to enter an abbreviation or code for this company info", MsgBoxStyle.Information, "Data missing")
            Exit Sub
        End If

        dlgImage.Title = "Company Info - browse for image"
        dlgImage.Filter = "Image Files|*.jpg;*.png;*.gif;*.bmp;*.wmf"
        dlgImage.FileName = lnkImage.Text
        dlgImage.Multiselect = False
        If Not dlgImage.ShowDialog = Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        '
        ' add the safe file name to the Path
        'then copy to directory this company info is stored in
        'NOTE: This does NOT just copy the file from the user's location
        ' to the data location but insists that the Code has been set.
        ' The folder of a Company Info that has not been saved yet is made here.
        Try
            ' Only the bare file name is kept in lnkImage. EditInfo joins it to myPath\C_<code> to
            ' find the copy.
            CreateFolder(myPath & "\C_" & txtCode.Text)
            FileCopy(dlgImage.FileName, myPath & "\C_" & txtCode.Text & "\" & dlgImage.SafeFileName)
        Catch ex As Exception
        End Try

        'show image in pic box
        'check if its a fiddly size

        lnkImage.Text = dlgImage.SafeFileName
        ' The preview reads the chosen original, not the copy, and holds no lock on it. The picture
        ' shown before is released.
        If picImage.Image IsNot Nothing Then picImage.Image.Dispose()
        picImage.Image = LoadOriginalImage(dlgImage.FileName)
        ' Either side over the limit warns. For example, 600 x 80 warns on width alone.
        If picImage.Image.Width > 500 Or picImage.Image.Height > 100 Then
            MsgBox("This image is larger than the space available on the report and will be shrunk to fit", MsgBoxStyle.Information, "Image is larger than 500 x 100 pixels")
        End If


    End Sub
End Class
