' Exports the current project in myProperty either as an XML file written here or, when pictures
' are included, through CreateZIP with the project's picture folder. Browse opens a save dialog
' whose filter and default name follow the pictures checkbox, and toggling that checkbox clears a
' chosen path whose extension no longer fits. Export deletes any file already at the path,
' disables the form during the work, and logs and reports success only when the chosen branch gets
' through. The Shown handler unchecks the option and shows it only when the project allows
' pictures or a room holds some.
Imports System.IO
Imports System.Text
Imports System.Xml
Public Class frmExport

    Private Sub ChooseLocation()
        dlgFile.Title = "Choose a folder for your Export File"
        ' The filter and default extension follow the checkbox, so the name picked here matches
        ' the format btnBackUp_Click will write.
        If chkIncludePictures.Checked Then
            dlgFile.Filter = "SelnoLin Export(*.zip)|*.zip"
        Else
            dlgFile.Filter = "SelnoLin Export(*.xml)|*.xml"
        End If
        ' The default name is the project name, an underscore and the date as month.day.two-digit
        ' year, with the filter's extension.
        dlgFile.FileName = myProperty.PropertyName & "_" & Format(Now, "MM.dd.yy") & If(chkIncludePictures.Checked, ".zip", ".xml")
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' relative paths used elsewhere are not moved by the user's browsing.
        dlgFile.RestoreDirectory = True
        ' Cancelling keeps whatever path was chosen before, including an empty one.
        If dlgFile.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        txtBackUpPath.Text = dlgFile.FileName
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ChooseLocation()
    End Sub

    Private Sub btnBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackUp.Click

        If txtBackUpPath.Text = "" Then
            MsgBox("You need to select an export file", MsgBoxStyle.Information, "Export")
            Exit Sub
        End If

        'Remove an earlier export file of the same name
        Try
            ' A failed delete is swallowed and the export goes on to write the same path anyway.
            If File.Exists(txtBackUpPath.Text) Then
                File.Delete(txtBackUpPath.Text)
            End If
        Catch
            'the file may be open in another program
        End Try

        ' The form stays disabled with a wait cursor until a branch returns, and both ways out
        ' below restore it.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        If chkIncludePictures.Checked Then
            ' Pictures come from the P_<project name> folder under myPath; no result is checked
            ' here, so this branch always goes on to the log and success message.
            CreateZIP(txtBackUpPath.Text, myPath & "\P_" & myProperty.PropertyName)
        Else
            ' A failed export has been told by MakeXML, so it is neither logged nor called completed.
            If Not MakeXML(txtBackUpPath.Text) Then
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        Me.Enabled = True
        Me.Cursor = Cursors.Default

        ' Only reached after a completed export, so the log never records a failed XML export.
        WriteLog("Project " & myProperty.PropertyName & " exported to " & txtBackUpPath.Text)

        MsgBox("Export Completed" & vbCrLf & "Your export file is at :" & vbCrLf & txtBackUpPath.Text, _
                    MsgBoxStyle.Information, "Successful")

    End Sub

    ''' <summary>
    ''' Returns True only when every element has been written and the writer closed; on any
    ''' exception it shows the error, closes the writer and returns the Boolean default, False.
    ''' Elements are nested by strict start/end pairing, so each WriteStartElement must have its
    ''' matching WriteEndElement in order.
    ''' </summary>
    Private Function MakeXML(ByVal Path As String) As Boolean
        Dim oxw As XmlTextWriter = Nothing
        Dim myStream As StreamReader
        Dim sStatement As String
        Dim myRoom As clsRoom
        Dim myItem As clsItem

        Try
            oxw = New XmlTextWriter(Path, Encoding.UTF8)
            oxw.WriteStartDocument()
            oxw.WriteStartElement("SelnoLin") 'Main Tag

            ' Project holds the project name as its own text, followed by child elements, so it
            ' has mixed content and stays open until the end of the document.
            oxw.WriteStartElement("Project")
            oxw.WriteString(myProperty.PropertyName)

            oxw.WriteStartElement("Name")
            oxw.WriteString(myProperty.PolicyHolder)
            oxw.WriteEndElement()

            oxw.WriteStartElement("Address")
            oxw.WriteString(myProperty.Address)
            oxw.WriteEndElement()

            oxw.WriteStartElement("City")
            oxw.WriteString(myProperty.City)
            oxw.WriteEndElement()

            oxw.WriteStartElement("State")
            oxw.WriteString(myProperty.State)
            oxw.WriteEndElement()

            oxw.WriteStartElement("Zip")
            oxw.WriteString(myProperty.ZIP)
            oxw.WriteEndElement()

            oxw.WriteStartElement("PolicyNo")
            oxw.WriteString(myProperty.PolicyNumber)
            oxw.WriteEndElement()

            oxw.WriteStartElement("ClaimNo")
            oxw.WriteString(myProperty.ClaimNumber)
            oxw.WriteEndElement()

            oxw.WriteStartElement("Adjuster")
            oxw.WriteString(myProperty.Adjuster)
            oxw.WriteEndElement()

            oxw.WriteStartElement("LossDate")
            oxw.WriteString(myProperty.LossDate)
            oxw.WriteEndElement()

            oxw.WriteStartElement("TaxRate")
            ' CStr formats with the current culture, so the decimal separator in TaxRate and the
            ' other numeric fields follows the machine's locale.
            oxw.WriteString(CStr(myProperty.TaxRate))
            oxw.WriteEndElement()

            oxw.WriteStartElement("DepreciationModel")
            oxw.WriteString(CStr(myProperty.DepreciationModel))
            oxw.WriteEndElement()

            ' CompanyInfo carries myProperty.CompanyInfo as text; when myCompanyInfo is Nothing
            ' its three children are still written, empty, so the shape of the file does not
            ' change.
            oxw.WriteStartElement("CompanyInfo")
            oxw.WriteString(myProperty.CompanyInfo)
            oxw.WriteStartElement("CompanyName")
            If Not IsNothing(myCompanyInfo) Then
                oxw.WriteString(myCompanyInfo.CompanyName)
            End If
            oxw.WriteEndElement()
            oxw.WriteStartElement("Info")
            If Not IsNothing(myCompanyInfo) Then
                oxw.WriteString(myCompanyInfo.Info)
            End If
            oxw.WriteEndElement()
            oxw.WriteStartElement("ImagePath")
            If Not IsNothing(myCompanyInfo) Then
                oxw.WriteString(myCompanyInfo.ImagePath)
            End If
            oxw.WriteEndElement()
            oxw.WriteEndElement()

            oxw.WriteStartElement("OpeningStatement")
            oxw.WriteString(myProperty.OpeningStatement)
            ' StatementText stays empty when the statement is Nothing, empty or "None"; otherwise
            ' its text is read from S_Statements\<name>.stx under myPath, or from ^<name>.stx for a
            ' statement printed on every page, as frmPrintPDF reads it.
            oxw.WriteStartElement("StatementText")
            If Not IsNothing(myProperty.OpeningStatement) Then
                If myProperty.OpeningStatement.Length > 0 And myProperty.OpeningStatement <> "None" Then
                    Dim sFilename As String = myPath & "\S_Statements\" & myProperty.OpeningStatement & ".stx"
                    If myStatement IsNot Nothing AndAlso myStatement.AllPages Then sFilename = myPath & "\S_Statements\^" & myProperty.OpeningStatement & ".stx"
                    ' A missing statement file throws here and the whole export fails through the
                    ' Catch below.
                    myStream = New StreamReader(sFilename)
                    sStatement = myStream.ReadToEnd
                    myStream.Close()
                    oxw.WriteString(sStatement)
                End If
            End If
            oxw.WriteEndElement()
            ' Closes OpeningStatement, which contains StatementText.
            oxw.WriteEndElement()

            ' Each room becomes a RoomName element with the name as text, holding one Item per
            ' entry in colItems; each Item's text is its index, followed by its field elements.
            oxw.WriteStartElement("Rooms")
            For Each myRoom In myProperty.Rooms
                oxw.WriteStartElement("RoomName")
                oxw.WriteString(myRoom.RoomName)
                For Each myItem In myRoom.colItems
                    oxw.WriteStartElement("Item")
                    oxw.WriteString(CStr(myItem.Index))

                    oxw.WriteStartElement("Qty")
                    oxw.WriteString(CStr(myItem.Qty))
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("ActionCode")
                    oxw.WriteString(myItem.ActionCode)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("ActionDesc")
                    oxw.WriteString(myItem.ActionDesc)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("Description")
                    oxw.WriteString(myItem.Description)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("Make")
                    oxw.WriteString(myItem.Make)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("Model")
                    oxw.WriteString(myItem.Model)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("Serial")
                    oxw.WriteString(myItem.SerialNo)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("Notes")
                    oxw.WriteString(myItem.Notes)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("Life")
                    oxw.WriteString(CStr(myItem.LifeExpectancy))
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("PurchaseDate")
                    oxw.WriteString(myItem.PurchaseDate)
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("PurchasePrice")
                    oxw.WriteString(CStr(myItem.PurchasePrice))
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("Condition")
                    oxw.WriteString(CStr(myItem.Condition))
                    oxw.WriteEndElement()

                    oxw.WriteStartElement("ApplyTax")
                    oxw.WriteString(CStr(myItem.ApplyTax))
                    oxw.WriteEndElement()

                    ' Closes Item; the next end below closes RoomName.
                    oxw.WriteEndElement()
                Next myItem

                oxw.WriteEndElement()
            Next myRoom
            oxw.WriteEndElement() 'end Rooms

            oxw.WriteEndElement() ' Project
            oxw.WriteEndElement() ' Main Tag
            ' WriteEndDocument would close any elements still open; Flush and Close then commit
            ' the file to disk.
            oxw.WriteEndDocument()
            oxw.Flush()
            oxw.Close()
            oxw = Nothing
            MakeXML = True

        Catch Ex As Exception
            ' The writer is closed so the file handle is released; whatever was written before the
            ' error stays at the path.
            MsgBox("Export failed with error " & Ex.Message, MsgBoxStyle.Exclamation, "Export Error")
            If oxw IsNot Nothing Then
                oxw.Close()
            End If
            oxw = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Runs every time the form is shown, so the option always starts unchecked.
    ''' </summary>
    Private Sub frmExport_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim MyRoom As clsRoom

        chkIncludePictures.Checked = False
        ' The checkbox shows if the project's IncludePictures flag is set, or if the loop below
        ' finds a room with at least one picture.
        chkIncludePictures.Visible = myProperty.IncludePictures

        'Show the option when any room has pictures
        For Each MyRoom In myProperty.Rooms
            If MyRoom.colPictures.Count > 0 Then
                chkIncludePictures.Visible = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears a chosen path whose extension no longer matches the option, forcing a new choice; for
    ''' example, checking the box with a path ending in xml empties it. EndsWith is case-sensitive,
    ''' so a path ending in XML is kept.
    ''' </summary>
    Private Sub chkIncludePictures_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludePictures.CheckedChanged

        If chkIncludePictures.Checked And txtBackUpPath.Text.EndsWith("xml") Then
            txtBackUpPath.Text = ""
        End If

        If Not chkIncludePictures.Checked And txtBackUpPath.Text.EndsWith("zip") Then
            txtBackUpPath.Text = ""
        End If

    End Sub
End Class
