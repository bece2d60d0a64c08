Imports System.Windows.Forms
Imports System.Xml

''' <summary>
''' Dialog for listing, adding, editing, deleting, defaulting, resetting, exporting and importing
''' action codes. The code picked for use is handed back in SelectedAction.
''' </summary>
Public Class frmAction
    Public SelectedAction As String
    Dim bSelected As Boolean

    Private Sub frmAction_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clear the selection if no action code was chosen
        If Not bSelected Then
            ' Closing by any route other than Select or double-click leaves SelectedAction as
            ' Nothing, even if a code is highlighted.
            SelectedAction = Nothing
        End If
    End Sub

    Private Sub frmAction_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Display the list of action codes for user to choose
        DisplayActions()
        ' Reset on every show so a choice from an earlier showing is not carried over.
        bSelected = False
    End Sub

    ''' <summary>
    ''' Row layout is Code, Description, Default marker, then sales tax as "Yes"/"No". The edit
    ''' handler reads the Default marker back from SubItems(2).
    ''' </summary>
    Private Sub DisplayActions()
        Dim iLin As Integer = 0
        ' Show the action codes from the collection
        lstAction.Items.Clear()
        For Each myAction As clsAction In colActions
            lstAction.Items.Add(myAction.ActionCode)
            lstAction.Items(iLin).SubItems.Add(myAction.ActionDescription)
            If myAction.ActionDefault Then
                lstAction.Items(iLin).SubItems.Add("Default")
            Else
                lstAction.Items(iLin).SubItems.Add("")
            End If
            If myAction.SalesTax Then
                lstAction.Items(iLin).SubItems.Add("Yes")
            Else
                lstAction.Items(iLin).SubItems.Add("No")
            End If
            iLin = iLin + 1
        Next
    End Sub

    Private Sub btnDefault_Click(sender As System.Object, e As System.EventArgs) Handles btnDefault.Click
        ' Set the Default Action
        Select Case lstAction.SelectedItems.Count
            Case 0
                ' None selected
                MsgBox("Select the code you want to have as the default", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Choose Default Action")
            Case 1
                ' One item selected
                For Each myAction As clsAction In colActions
                    ' Exactly one code ends up as the default and every code is saved. The match
                    ' against the row text is case-sensitive.
                    If myAction.ActionCode = lstAction.SelectedItems(0).Text Then
                        myAction.ActionDefault = True
                    Else
                        myAction.ActionDefault = False
                    End If
                    myAction.Save()
                Next
                LoadActions()
                DisplayActions()

            Case Else
                ' Too many selected
                MsgBox("Only one code can be the default. You have more than one code selected", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Choose Default Action")
        End Select
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        ' Delete the selected Action Codes
        Dim iCt As Integer = lstAction.SelectedItems.Count
        If iCt = 0 Then
            MsgBox("Select the code you want to DELETE", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Delete Action Code")
        Else
            For Each myAction As ListViewItem In lstAction.SelectedItems
                If MsgBox("Are you sure you want to delete Action Code " + myAction.Text, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Confirm Delete") = MsgBoxResult.Yes Then
                    For Each iAction As clsAction In colActions
                        If iAction.ActionCode = myAction.Text Then
                            iAction.Delete()
                        End If
                    Next
                    LoadActions()
                    DisplayActions()
                End If
            Next
        End If
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        ' Add a new Action Code and its description
        Dim siCode As String = InputBox("Enter New Code", "Add Action")
        ' An empty entry, including Cancel on the InputBox, stops the add.
        If Len(siCode) = 0 Then Exit Sub
        For Each mAction As clsAction In colActions
            ' The duplicate check ignores case, so "abc" is rejected when "ABC" exists.
            If UCase(mAction.ActionCode) = UCase(siCode) Then
                MsgBox("That Action code already exists", MsgBoxStyle.Exclamation, "Adding a new Action Code")
                Exit Sub
            End If
        Next
        Dim siDescription As String = InputBox("Enter Description for this new code", "Adding code " + siCode)
        ' The third argument is the default flag, so new codes do not start as the default.
        modMain.AddAction(siCode, siDescription, False)
        LoadActions()
        DisplayActions()
    End Sub

    Private Sub btnReset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
        ' Reset to the standard code list
        Select Case MsgBox("Continuing will delete any of your own custom codes. OK ?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Reset to Standard Action Codes list")
            Case MsgBoxResult.Yes

            Case Else
                Exit Sub
        End Select
        ' Deleting and recreating the folder removes every stored code, custom ones included,
        ' before the standard set is added back.
        DeleteFolder(myPath + "\A_Actions")
        CreateFolder(myPath + "\A_Actions")

        ' Add the Standard Actions 
        AddStandardActions()
        DisplayActions()
    End Sub

    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click
        ' Select the action code for use and exit the form
        If lstAction.SelectedItems.Count <> 1 Then Exit Sub
        SelectedAction = lstAction.SelectedItems(0).Text
        bSelected = True
        Me.Close()
    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        ' Edit the selected Action Code description
        Select Case lstAction.SelectedItems.Count
            Case 0
                MsgBox("Select the code you want to edit", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Edit Action Code")
            Case 1
                Dim siDescription As String = InputBox("Enter Description for this code", "Editing code " + lstAction.SelectedItems(0).Text)
                ' An empty description, including Cancel, leaves the code unchanged.
                If Len(siDescription) > 0 Then
                    Dim bDefault As Boolean = False
                    ' Carries over the current default and sales tax flags shown in the row.
                    If lstAction.SelectedItems(0).SubItems(2).Text = "Default" Then bDefault = True
                    modMain.AddAction(lstAction.SelectedItems(0).Text, siDescription, bDefault, lstAction.SelectedItems(0).SubItems(3).Text = "Yes")
                    LoadActions()
                    DisplayActions()
                End If
            Case Else
                MsgBox("You can only edit one Action code at a time", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Edit Action Code")
        End Select
    End Sub

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        ' Import a list of codes from another source
        If dlgImportFile.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim bKeep As Boolean = False
        Select Case MsgBox("Do you want to keep your existing codes and add to them ?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Import Action Codes List")
            Case MsgBoxResult.Cancel

                Exit Sub
            Case MsgBoxResult.No

                If MsgBox("All of your list will be replaced", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Confirm Import") <> MsgBoxResult.Ok Then Exit Sub

            Case MsgBoxResult.Yes

                ' Only a Yes answer keeps the existing codes. After a No the list is replaced once
                ' the extra confirmation is given.
                bKeep = True

        End Select

        Dim xmlrdr As XmlTextReader = Nothing
        Try
            ' Open the XML file ready for reading
            xmlrdr = New XmlTextReader(dlgImportFile.FileName)
            ' Stops the reader from fetching external resources referenced by the file.
            xmlrdr.XmlResolver = Nothing
            ' Deal with the elements as they are read
            Dim sName As String = ""
            Dim sValue As String = ""
            Dim iLin As Integer = 0
            Dim myAction As New clsAction
            While xmlrdr.Read()
                Select Case xmlrdr.NodeType
                    Case XmlNodeType.Element
                        sName = xmlrdr.Name
                        ' Only the first element is checked, and it must be the root name written
                        ' by the export.
                        If sName <> "SelnoLinActionCodes" And iLin = 0 Then
                            MsgBox("The file is not a valid SelnoLin Action Codes Export", MsgBoxStyle.Critical, "Import Action Codes")
                            xmlrdr.Close()
                            Exit Sub
                        Else
                            ' Existing codes are removed only after the root element passes the
                            ' check, so a rejected file leaves the list intact.
                            If iLin = 0 And bKeep = False Then
                                ' The user wants to replace the existing list so delete all existing codes
                                DeleteFolder(myPath + "\A_Actions")
                                CreateFolder(myPath + "\A_Actions")
                            End If
                        End If
                        iLin = iLin + 1
                    Case XmlNodeType.Text, XmlNodeType.CDATA
                        Try
                            ' Text is assigned by the name of the most recent element.
                            Select Case sName
                                Case "ActionCode"
                                    ' An ActionCode text starts a new record. The export writes it
                                    ' before the Description, Default and SalesTax children that
                                    ' fill that record.
                                    myAction = New clsAction
                                    myAction.DataPath = myPath + "\A_Actions"
                                    myAction.ActionCode = xmlrdr.Value
                                Case "Description"
                                    myAction.ActionDescription = xmlrdr.Value
                                Case "Default"
                                    ' Expects "True"/"False" as written by CStr on export. Other
                                    ' text throws, and the inner Catch reports it and reading
                                    ' continues. The record is saved again once its SalesTax is read.
                                    myAction.ActionDefault = CBool(xmlrdr.Value)
                                    myAction.Save()
                                Case "SalesTax"
                                    myAction.SalesTax = CBool(xmlrdr.Value)
                                    myAction.Save()
                            End Select
                        Catch ex As Exception
                            MsgBox("Failed during Action Codes Import with error " + ex.Message, MsgBoxStyle.Critical, "Import Action Codes")
                        End Try
                End Select
            End While
            myAction.Save()
            ' Close the XML file
            xmlrdr.Close()
        Catch exp As Exception
            ' Open or parse failures end the import here, skipping the success message and the
            ' reload.
            MsgBox("Failed during Action Codes Import with error " + exp.Message, MsgBoxStyle.Critical, "Import Action Codes")
            If xmlrdr IsNot Nothing Then xmlrdr.Close()
            Exit Sub
        End Try

        ' Inform user of the success of the import
        MsgBox("Your Action Codes have been imported", MsgBoxStyle.Information, "Import complete")
        ' Reload the actions list and display it
        LoadActions()
        DisplayActions()
    End Sub

    Private Sub lstAction_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstAction.MouseDoubleClick
        ' Select the action code for use and exit the form
        If lstAction.SelectedItems.Count <> 1 Then Exit Sub
        SelectedAction = lstAction.SelectedItems(0).Text
        bSelected = True
        Me.Close()
    End Sub

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        ' Create an XML file of the ActionCode list
        If dlgFile.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Delete the export file if it exists
        If IO.File.Exists(dlgFile.FileName) Then IO.File.Delete(dlgFile.FileName)

        Try
            ' Create the new XML file
            Dim xmlwrt As XmlTextWriter
            xmlwrt = New XmlTextWriter(dlgFile.FileName, System.Text.Encoding.UTF8)

            ' Write to the file, starting with the document header
            xmlwrt.WriteStartDocument()

            ' Begin with a Start and End tag that will identify the content type
            xmlwrt.WriteStartElement("SelnoLinActionCodes")

            ' Store each Action Code
            For Each rAction As clsAction In colActions

                ' ActionCode stays open until its children are written, so its text comes first.
                ' The import depends on that order.
                xmlwrt.WriteStartElement("ActionCode")
                xmlwrt.WriteString(rAction.ActionCode)

                xmlwrt.WriteStartElement("Description")
                xmlwrt.WriteString(rAction.ActionDescription)
                xmlwrt.WriteEndElement()

                xmlwrt.WriteStartElement("Default")
                ' CStr of a Boolean gives "True" or "False", which CBool reads back on import.
                xmlwrt.WriteString(CStr(rAction.ActionDefault))
                xmlwrt.WriteEndElement()

                xmlwrt.WriteStartElement("SalesTax")
                xmlwrt.WriteString(CStr(rAction.SalesTax))
                xmlwrt.WriteEndElement()

                ' Closes the ActionCode element opened for this record.
                xmlwrt.WriteEndElement()
            Next
            xmlwrt.WriteEndElement()

            ' Close off the document
            xmlwrt.WriteEndDocument()

            ' Close the export file
            xmlwrt.Flush()
            xmlwrt.Close()
            xmlwrt = Nothing

        Catch exp As Exception
            MsgBox("Export failed with error " + exp.Message, MsgBoxStyle.Exclamation, "Export Error")
            Exit Sub
        End Try

        ' Success
        MsgBox("Your Action Codes list has been exported to the following file" + vbCrLf + dlgFile.FileName, MsgBoxStyle.Information, "Export completed")

    End Sub
End Class
