''' <summary>
''' Manages opening statements kept as plain-text .stx files in the S_Statements folder under
''' myPath, where a leading "^" in the file name marks a statement shown on all pages. The combo is
''' filled from colStatements, and choosing an entry loads its file into rText and sets the shared
''' myStatement. Save then acts on that statement: it writes the file under the prefixed or plain
''' name, removes the other variant, and rebuilds the collection and the combo. Delete, XML export
''' and XML import also work directly on the files and end the same way, by rebuilding the
''' collection and combo.
''' </summary>
Public Class frmStatements
    Private Sub PopulateCombo()
        Dim Stmt As clsStatement
        Dim S As String

        ' Rebuilding the list clears the selection, so the editor stays hidden until an entry is
        ' chosen again.
        grpStatement.Visible = False

        cboName.Items.Clear()
        ' Index 0 is always "Add New", and the selection handler treats index 0 as a request to
        ' create a statement, so real statements start at index 1.
        cboName.Items.Add("Add New")
        For Each Stmt In colStatements
            S = Stmt.Name
            ' Mid from position 2 drops the leading "^", so "^Welcome" is listed as "Welcome". The
            ' handlers rebuild both possible file names from this bare name.
            If S.StartsWith("^") Then S = Mid(S, 2, Len(S) - 1)
            cboName.Items.Add(S)
        Next ' Stmt
    End Sub

#Region " Startup & Save  "

    Private Sub frmStatements_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        PopulateCombo()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FN As String
        ' Only one variant of a statement's file should exist, so saving deletes the other one.
        ' For a statement "Intro" with the box checked, this writes "^Intro.stx" and removes
        ' "Intro.stx". Errors from the delete are ignored.
        If chkAllPages.Checked Then
            FN = "^" & myStatement.Name
            Try
                IO.File.Delete(myPath & "\S_Statements\" & myStatement.Name & ".stx")
            Catch ex As Exception
            End Try
        Else
            FN = myStatement.Name
            Try
                IO.File.Delete(myPath & "\S_Statements\^" & myStatement.Name & ".stx")
            Catch ex As Exception
            End Try
        End If

        rText.SaveFile(myPath & "\S_Statements\" & FN & ".stx", RichTextBoxStreamType.PlainText)

        ' The collection is rebuilt from the files so that the rename caused by the prefix change
        ' shows up in the combo.
        modMain.BuildOpeningStatementCollection()
        PopulateCombo()
    End Sub
#End Region

#Region " Add / Edit "
    Private Sub cboName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboName.SelectedIndexChanged
        ' SelectedIndex is -1 after the list is cleared, which also raises this event.
        If cboName.SelectedIndex < 0 Then Exit Sub

        If cboName.SelectedIndex = 0 Then
            ' Add New
            Dim S As String
            S = InputBox("Give your new Opening Statement a Name", _
            "Add Opening Statement")
            If Len(S) = 0 Then Exit Sub
            ' Both variants are checked, so a new name cannot clash with an existing statement
            ' whose file carries the "^" prefix.
            If IO.File.Exists(myPath & "\S_Statements\" & S & ".stx") Then
                MsgBox("Sorry an Opening Statement with that name already exists", MsgBoxStyle.Exclamation, "Cannot add a new Opening Statement")
                Exit Sub
            End If

            If IO.File.Exists(myPath & "\S_Statements\^" & S & ".stx") Then
                MsgBox("Sorry an Opening Statement with that name already exists", MsgBoxStyle.Exclamation, "Cannot add a new Opening Statement")
                Exit Sub
            End If

            ' This creates the file at once, holding whatever the editor currently shows, so the
            ' name is taken even if Save is never pressed. A name that cannot be a file name is
            ' refused.
            Try
                ' The load right after the save proves the name works as a file name before
                ' myStatement is replaced.
                rText.SaveFile(myPath & "\S_Statements\" & S & ".stx", RichTextBoxStreamType.PlainText)
                rText.LoadFile(myPath & "\S_Statements\" & S & ".stx", RichTextBoxStreamType.PlainText)
            Catch ex As Exception
                MsgBox("Sorry an Opening Statement cannot be named " & S & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Cannot add a new Opening Statement")
                Exit Sub
            End Try
            grpStatement.Visible = True

            myStatement = New clsStatement
            myStatement.Name = S
        Else
            ' If the prefixed file exists it takes precedence, and the checkbox is set to show
            ' which variant was found.
            If System.IO.File.Exists(myPath & "\S_Statements\^" & cboName.Text & ".stx") Then
                ' Show on all pages
                rText.LoadFile(myPath & "\S_Statements\^" & cboName.Text & ".stx", RichTextBoxStreamType.PlainText)
                chkAllPages.Checked = True
            Else
                rText.LoadFile(myPath & "\S_Statements\" & cboName.Text & ".stx", RichTextBoxStreamType.PlainText)
                chkAllPages.Checked = False
            End If

            grpStatement.Visible = True

            Dim myDoc As clsStatement
            ' This is a linear search: the last entry whose Name equals the combo text wins, and
            ' if none matches, myStatement keeps its previous value.
            For Each myDoc In colStatements
                If myDoc.Name = cboName.Text Then
                    myStatement = myDoc
                End If
            Next
        End If
    End Sub
#End Region

#Region " Delete / Export / Import "

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim PropDoc As clsProperty
        ' A statement cannot be deleted while any property refers to it by name.
        For Each PropDoc In colProperties
            If PropDoc.OpeningStatement = cboName.Text Then
                MsgBox("This Statement is used in project " & PropDoc.PropertyName & " and cannot be deleted", MsgBoxStyle.Exclamation, "Cannot delete Statement that is in use")
                Exit Sub
            End If
        Next

        ' Only Yes proceeds; No and Cancel both abort.
        If MsgBox("Are you sure you want to DELETE this opening statement ?", _
        MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Confirm DELETE") _
        <> MsgBoxResult.Yes Then Exit Sub

        ' The combo text does not say which variant exists, so both file names are deleted and any
        ' errors are ignored.
        Try
            IO.File.Delete(myPath & "\S_Statements\" & cboName.Text & ".stx")
        Catch ex As Exception
        End Try
        Try
            IO.File.Delete(myPath & "\S_Statements\^" & cboName.Text & ".stx")
        Catch ex As Exception
        End Try

        BuildOpeningStatementCollection()
        PopulateCombo()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Export the Statements collection to an XML file
        If dlgFile.ShowDialog <> DialogResult.OK Then Exit Sub
        If System.IO.File.Exists(dlgFile.FileName) Then
            ' Delete the existing file
            System.IO.File.Delete(dlgFile.FileName)
        End If

        ' Create the file
        Dim writer As System.Xml.XmlTextWriter = Nothing
        Dim Stmt As clsStatement
        Try
            ' The XML shape is a SelnoLinStatements root holding one Statement element per
            ' statement, whose text is the name, followed by a child Text element with the body.
            ' btnImport_Click reads this same shape.
            writer = New System.Xml.XmlTextWriter(dlgFile.FileName, System.Text.Encoding.UTF8)
            writer.WriteStartDocument()
            writer.WriteStartElement("SelnoLinStatements")
            For Each Stmt In colStatements
                writer.WriteStartElement("Statement")
                writer.WriteString(Stmt.Name)
                If Stmt.AllPages Then
                    ' rText serves as a scratch buffer here, so exporting replaces whatever the
                    ' editor was showing.
                    rText.LoadFile(myPath & "\S_Statements\^" & Stmt.Name & ".stx", RichTextBoxStreamType.PlainText)
                Else
                    rText.LoadFile(myPath & "\S_Statements\" & Stmt.Name & ".stx", RichTextBoxStreamType.PlainText)
                End If
                writer.WriteStartElement("Text")
                writer.WriteString(rText.Text)
                writer.WriteEndElement()
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Flush()
            writer.Close()
            writer = Nothing
        Catch Excep As Exception
            MsgBox("Export failed with error " & Excep.Message, _
            MsgBoxStyle.Exclamation, "Export Error")
            ' The writer is closed on failure to release the file, but a partly written file stays
            ' on disk.
            If writer IsNot Nothing Then writer.Close()
            Exit Sub
        End Try

        MsgBox("Your Statements have been exported to the following file" & vbCrLf & dlgFile.FileName, _
        MsgBoxStyle.Information, "Export completed")
    End Sub

    ''' <summary>
    ''' Returns True only when the path resolves to a file directly inside S_Statements. For
    ''' example, a name of "..\x" resolves to myPath\x.stx and gives False.
    ''' </summary>
    Private Function IsInStatementsFolder(ByVal FileName As String) As Boolean
        ' The trailing separator stops a sibling folder such as "S_StatementsOld" from passing the
        ' prefix test.
        Dim Folder As String = IO.Path.GetFullPath(myPath & "\S_Statements").TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        Dim Full As String = IO.Path.GetFullPath(FileName)
        ' The second test rejects subfolders. A name like "sub\a" passes the prefix test, but its
        ' directory is S_Statements\sub, so it fails here.
        Return Full.StartsWith(Folder, StringComparison.OrdinalIgnoreCase) AndAlso _
            String.Equals(IO.Path.GetDirectoryName(Full).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar, Folder, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Import Statements from a previously exported XML file
        If dlgImportFile.ShowDialog <> DialogResult.OK Then Exit Sub

        ' Open the file
        Dim reader As System.Xml.XmlTextReader = Nothing
        Try
            reader = New System.Xml.XmlTextReader(dlgImportFile.FileName)
            ' No DTD is processed and no external resources are resolved while reading the chosen
            ' file.
            reader.DtdProcessing = Xml.DtdProcessing.Prohibit
            reader.XmlResolver = Nothing

            Dim elemName As String = ""
            Dim Value As String = ""
            Dim I As Integer = 0
            Dim Stmt As New clsStatement

            ' Loop through the file
            Do While reader.Read
                ' Check the Node type
                Select Case reader.NodeType
                    Case Xml.XmlNodeType.Element
                        elemName = reader.Name
                        If elemName <> "SelnoLinStatements" And I = 0 Then
                            MsgBox("The file is not a valid SelnoLin Statements Export", MsgBoxStyle.Critical, _
                            "Import Statements")
                            reader.Close()
                            Exit Sub
                        Else
                            I = I + 1
                        End If
                    Case Xml.XmlNodeType.Text, Xml.XmlNodeType.CDATA
                        ' Handle Text and CDATA nodes
                        ' Import the Statement data
                        Try
                            ' elemName holds the most recent start tag, so each text node belongs
                            ' to that element. Statement text starts a new statement, and the
                            ' following Text element's text writes its file. An empty Text element
                            ' has no text node, so that statement is not written.
                            Select Case elemName
                                Case "Statement"
                                    Stmt = New clsStatement
                                    Stmt.Name = reader.Value
                                Case "Text"
                                    ' If either file name would resolve outside the folder, the
                                    ' statement is skipped without a message.
                                    If IsInStatementsFolder(myPath & "\S_Statements\" & Stmt.Name & ".stx") AndAlso _
                                    IsInStatementsFolder(myPath & "\S_Statements\^" & Stmt.Name & ".stx") Then
                                        rText.Text = reader.Value
                                        ' An imported statement is always saved without the "^"
                                        ' prefix, and any prefixed copy is removed, so imports
                                        ' lose the all-pages setting and overwrite statements of
                                        ' the same name.
                                        rText.SaveFile(myPath & "\S_Statements\" & Stmt.Name & ".stx", RichTextBoxStreamType.PlainText)
                                        Try
                                            IO.File.Delete(myPath & "\S_Statements\^" & Stmt.Name & ".stx")
                                        Catch ex As Exception
                                        End Try
                                    End If
                            End Select
                        Catch Excep As Exception
                            ' A failure on one statement is reported and reading continues with
                            ' the next node.
                            MsgBox("Failed during Statements Import with error " & Excep.Message, MsgBoxStyle.Critical, "Import Statements")
                        End Try

                End Select
            Loop
            reader.Close()
        Catch oExcep As Exception
            MsgBox("Failed during Statements Import with error " & oExcep.Message, MsgBoxStyle.Critical, "Import Action Codes")
            If reader IsNot Nothing Then reader.Close()
            Exit Sub
        End Try
        ' This message appears even when some statements failed or were skipped.
        MsgBox("Your Statements have been imported", MsgBoxStyle.Information, "Import complete")

        ' And refresh the Statements collection
        BuildOpeningStatementCollection()
        PopulateCombo()
    End Sub
#End Region
End Class
