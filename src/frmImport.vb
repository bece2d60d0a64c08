Imports System.IO

''' <summary>
''' Imports a project into the application's data folder from either an XML export or a zip archive
''' chosen by the user. Picking a file records its extension in ImportFileType and suggests a
''' project name, taken from the Project element of an XML file or from the zip file name. The
''' restore button then checks the inputs and asks before overwriting an existing P_ folder. It then
''' hands off to the XML or zip importer according to ImportFileType, with the form disabled. The
''' XML importer streams the file once, routing each text value by the most recent element name, and
''' writes folders and files as it goes, checking paths built from imported names with
''' IsInsideFolder first.
''' </summary>
Public Class frmImport

    ''' <summary>
    ''' Lower-cased last three characters of the chosen file name, set in btnFolder_Click and read
    ''' by btnRestore_Click to choose the importer; any value other than xml goes to the zip
    ''' importer.
    ''' </summary>
    Private ImportFileType As String = ""

#Region "Form Control"

    ''' <summary>
    ''' Fills the project list from the names in the shared colProperties collection, clearing first
    ''' so that repeated showings do not duplicate entries.
    ''' </summary>
    Private Sub PopulateCombo()

        cboProject.Items.Clear()

        For Each objProperty As clsProperty In colProperties

            cboProject.Items.Add(objProperty.PropertyName)

        Next

    End Sub

    ''' <summary>
    ''' Lets the user pick one export file; on OK the extension decides which routine suggests the
    ''' project name, and the path placed in txtRestorePath is what btnRestore_Click later requires
    ''' to be non-empty.
    ''' </summary>
    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click

        With dlgFile

            .Title = "Project Import - Choose a file to Import from"
            .FileName = ""
            .RestoreDirectory = True
            .Filter = "Projects without Pictures (*.xml)|*.xml|Projects with Pictures (*.zip)|*.zip"
            .Multiselect = False

            If .ShowDialog <> DialogResult.OK Then

                Exit Sub

            Else

                ' SafeFileName has no folder part, so Home.XML yields xml; both importers later
                ' reread dlgFile.FileName rather than the text box.
                ImportFileType = LCase(Microsoft.VisualBasic.Right(.SafeFileName, 3))

                Select Case ImportFileType

                    Case Is = "xml"

                        txtRestorePath.Text = .FileName
                        GetProjectName()

                    Case Is = "zip"

                        txtRestorePath.Text = .FileName
                        GetProjectNameZIP()

                    Case Else

                        Exit Sub

                End Select

            End If

        End With

    End Sub

    ''' <summary>
    ''' Reads the XML export only to suggest a project name, copying the text of a Project element
    ''' into cboProject. Read errors are caught and leave the text as set so far, with no message
    ''' shown.
    ''' </summary>
    Private Sub GetProjectName()

        Dim xmlfileReader As Xml.XmlTextReader = Nothing
        Dim strCurColumn As String = ""
        Dim lngRecNo As Integer = 0

        Try

            xmlfileReader = New Xml.XmlTextReader(dlgFile.FileName)
            ' With no resolver, external DTDs and entities referenced by the file are not fetched.
            xmlfileReader.XmlResolver = Nothing

            Do While (xmlfileReader.Read())

                Select Case xmlfileReader.NodeType

                    Case Xml.XmlNodeType.Element

                        strCurColumn = xmlfileReader.Name

                        ' Only the first element is checked, while lngRecNo is still 0; it must
                        ' carry the root name the exporter writes, or the file is rejected.
                        If strCurColumn <> "SelnoLin" And lngRecNo = 0 Then

                            MsgBox("The file is not a valid SelnoLin Project Export", MsgBoxStyle.Critical, "Import Project")
                            xmlfileReader.Close()
                            Exit Sub

                        End If

                        lngRecNo += 1

                    Case Xml.XmlNodeType.Text, Xml.XmlNodeType.CDATA

                        Try

                            Select Case strCurColumn


                                Case Is = "Project"

                                    cboProject.Text = xmlfileReader.Value()

                            End Select

                        Catch ex As Exception


                        End Try


                End Select

            Loop

            xmlfileReader.Close()

        Catch ex As Exception
            If xmlfileReader IsNot Nothing Then xmlfileReader.Close()
        End Try

    End Sub


    Private Sub GetProjectNameZIP()

        ' A file named Home followed by the 13-character suffix is 17 characters long, so 17 minus
        ' 13 gives 4 characters and Home is kept; Math.Max turns names of 13 characters or fewer
        ' into an empty project name.
        Dim zipFile As New FileInfo(dlgFile.FileName)

        ' A name shorter than the default "<project>_MM.dd.yy.zip" leaves the project name to the user.
        cboProject.Text = Mid(zipFile.Name, 1, Math.Max(zipFile.Name.Length - 13, 0))

    End Sub

    ''' <summary>
    ''' Validates the project name and file, confirms replacement of an existing project, then runs
    ''' the chosen importer with the form disabled and a wait cursor. Only a True return leads to
    ''' the completion message; the importers show their own failure messages.
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click

        If cboProject.Text = "" Then

            MsgBox("You need to specify a Project name to import to", MsgBoxStyle.Exclamation, "Import Project")
            Exit Sub

        End If

        If txtRestorePath.Text = "" Then

            MsgBox("You need to choose an import file", MsgBoxStyle.Exclamation, "Import Project")
            Exit Sub

        End If

        'Warn user of pending deletion of existing project data if project exists

        If FolderExists(myPath & "\P_" & cboProject.Text) Then

            ' Only Yes continues; No and Cancel both leave without importing.
            If MsgBox("Project " & cboProject.Text & " will be overwritten - OK to continue ?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Project Exists already") = MsgBoxResult.Yes Then

            Else

                Exit Sub

            End If

        End If

        ' The form stays disabled for the whole import; each exit path below re-enables it and
        ' resets the cursor.
        Me.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If ImportFileType = "xml" Then

            If Not ImportProjectXML() Then
                Me.Enabled = True
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

        Else

            If Not ImportProjectZIP() Then
                Me.Enabled = True
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

        End If

        Me.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default

        MsgBox("Import Completed", MsgBoxStyle.Information, "Successful")

    End Sub

#End Region

#Region "Helper Functions"

    ''' <summary>
    ''' Rebuilds a project from an XML export in one forward pass. Each element name is kept in
    ''' strCurColumn and the next text or CDATA node is applied according to it. So the export must
    ''' list project fields before Rooms, CompanyInfo before CompanyName, Info and ImagePath,
    ''' RoomName before that room's items, and Item before the item's fields. Returns True only when
    ''' the whole file is read; any exception stops the import and returns False after a message.
    ''' </summary>
    Private Function ImportProjectXML() As Boolean

        Dim boolSuccess As Boolean = False
        Dim xmlfileReader As Xml.XmlTextReader = Nothing

        Try

            'Read the xml doc and copy the data set

            Dim strCurColumn As String = ""
            ' Counts elements seen; used only to detect the first one.
            Dim lngRecNo As Integer = 0
            ' One project object is filled from the whole file, while objRoom and objItem always
            ' refer to the latest room and item read.
            Dim objProperty As New clsProperty
            Dim objRoom As clsRoom = Nothing
            Dim objItem As clsItem = Nothing
            Dim objCompanyInfo As clsCompanyInfo = Nothing

            xmlfileReader = New Xml.XmlTextReader(dlgFile.FileName)
            xmlfileReader.XmlResolver = Nothing

            Do While (xmlfileReader.Read())

                Select Case xmlfileReader.NodeType

                    Case Xml.XmlNodeType.Element

                        strCurColumn = xmlfileReader.Name

                        If strCurColumn <> "SelnoLin" And lngRecNo = 0 Then

                            MsgBox("The file is not a valid SelnoLin Project Export", MsgBoxStyle.Critical, "Import Project")
                            xmlfileReader.Close()
                            Exit Function

                        End If

                        Select Case strCurColumn

                            Case Is = "Rooms"

                                ' The Rooms element marks the end of the project-level fields. At
                                ' that point the project folder is wiped and recreated, replacing
                                ' the project the user agreed to overwrite. The project and any
                                ' company read so far are then saved, and the company list is
                                ' rebuilt. Company fields read after this point are not saved.
                                objProperty.DataPath = myPath & "\P_" & cboProject.Text
                                DeleteFolder(objProperty.DataPath)
                                CreateFolder(objProperty.DataPath)
                                objProperty.Save()
                                If Not IsNothing(objCompanyInfo) Then
                                    objCompanyInfo.Save()
                                    BuildCompanyInfoCollection()
                                End If

                                ' Rooms starts empty, so room indexes below count from 0 for this
                                ' import.
                                objProperty.Rooms.Clear()

                        End Select

                        lngRecNo += 1

                    Case Xml.XmlNodeType.Text, Xml.XmlNodeType.CDATA

                        Try

                            Select Case strCurColumn

                                Case Is = "Project"

                                    objProperty.PropertyName = xmlfileReader.Value()

                                Case Is = "Name"

                                    objProperty.PolicyHolder = xmlfileReader.Value

                                Case Is = "Address"

                                    objProperty.Address = xmlfileReader.Value

                                Case Is = "City"

                                    objProperty.City = xmlfileReader.Value

                                Case Is = "State"

                                    objProperty.State = xmlfileReader.Value

                                Case Is = "Zip"

                                    objProperty.ZIP = xmlfileReader.Value

                                Case Is = "PolicyNo"

                                    objProperty.PolicyNumber = xmlfileReader.Value

                                Case Is = "ClaimNo"

                                    objProperty.ClaimNumber = xmlfileReader.Value

                                Case Is = "Adjuster"

                                    objProperty.Adjuster = xmlfileReader.Value

                                Case Is = "LossDate"

                                    objProperty.LossDate = xmlfileReader.Value

                                Case Is = "TaxRate"

                                    ' CSng and CInt convert using the current culture; a value
                                    ' that does not convert throws and ends the import through the
                                    ' handler below.
                                    objProperty.TaxRate = CSng(xmlfileReader.Value)

                                Case Is = "DepreciationModel"

                                    objProperty.DepreciationModel = CInt(xmlfileReader.Value)

                                ' The company abbreviation becomes both the project's CompanyInfo
                                ' and the C_ folder name; a value that resolves outside myPath,
                                ' such as one containing ..\, throws before the path is stored.
                                Case Is = "CompanyInfo"

                                    objProperty.CompanyInfo = xmlfileReader.Value()

                                    objCompanyInfo = New clsCompanyInfo

                                    objCompanyInfo.Abbrev = xmlfileReader.Value()

                                    Dim strCompanyPath As String = myPath & "\C_" & xmlfileReader.Value()

                                    If Not IsInsideFolder(myPath & "\", strCompanyPath) Then
                                        Throw New IOException("Invalid company name: " & xmlfileReader.Value())
                                    End If

                                    objCompanyInfo.DataPath = strCompanyPath

                                Case Is = "CompanyName"

                                    objCompanyInfo.CompanyName = xmlfileReader.Value

                                Case Is = "Info"

                                    objCompanyInfo.Info = xmlfileReader.Value

                                Case Is = "ImagePath"

                                    objCompanyInfo.ImagePath = xmlfileReader.Value

                                Case Is = "OpeningStatement"

                                    objProperty.OpeningStatement = xmlfileReader.Value

                                Case Is = "StatementText"

                                    'Create the Statement

                                    Dim strStatementPath As String = myPath & "\S_Statements\" & objProperty.OpeningStatement & ".stx"
                                    ' A statement already printed on all pages keeps its ^ file.
                                    If FileExists(myPath & "\S_Statements\^" & objProperty.OpeningStatement & ".stx") Then strStatementPath = myPath & "\S_Statements\^" & objProperty.OpeningStatement & ".stx"

                                    If Not IsInsideFolder(myPath & "\S_Statements\", strStatementPath) Then
                                        Throw New IOException("Invalid statement name: " & objProperty.OpeningStatement)
                                    End If

                                    ' False overwrites an existing statement file rather than
                                    ' appending to it; the statement list is reloaded afterwards
                                    ' so the new text is picked up.
                                    Dim writer As New StreamWriter(strStatementPath, False)

                                    writer.Write(xmlfileReader.Value)
                                    writer.Close()

                                    BuildOpeningStatementCollection()

                                Case Is = "RoomName"

                                    ' The new room takes one more than the highest index already
                                    ' in this project, so the first room gets 0 and the third gets
                                    ' 2.
                                    Dim intIndex As Integer = 0

                                    objRoom = New clsRoom

                                    For Each objExistingRoom As clsRoom In objProperty.Rooms

                                        If objExistingRoom.Index >= intIndex Then intIndex = objExistingRoom.Index + 1

                                    Next

                                    ' For a third room named Kitchen this is the project folder
                                    ' plus R_0002_Kitchen.
                                    Dim strRoomPath As String = objProperty.DataPath & "\R_" & Format(intIndex, "0000") & "_" & xmlfileReader.Value

                                    If Not IsInsideFolder(objProperty.DataPath & "\", strRoomPath) Then
                                        Throw New IOException("Invalid room name: " & xmlfileReader.Value)
                                    End If

                                    CreateFolder(strRoomPath)

                                    objRoom.RoomName = xmlfileReader.Value
                                    objRoom.Index = intIndex
                                    objRoom.DataPath = strRoomPath

                                    objProperty.Rooms.Add(objRoom)

                                ' Item starts a fresh item with the exported index; the fields
                                ' that follow fill it.
                                Case Is = "Item"

                                    objItem = New clsItem
                                    objItem.Index = CInt(xmlfileReader.Value)

                                Case Is = "Qty"

                                    objItem.Qty = CInt(xmlfileReader.Value)

                                Case Is = "ActionCode"

                                    objItem.ActionCode = xmlfileReader.Value

                                Case Is = "ActionDesc"

                                    objItem.ActionDesc = xmlfileReader.Value

                                Case Is = "Description"

                                    objItem.Description = xmlfileReader.Value

                                Case Is = "Make"

                                    objItem.Make = xmlfileReader.Value

                                Case Is = "Model"

                                    objItem.Model = xmlfileReader.Value

                                Case Is = "Serial"

                                    objItem.SerialNo = xmlfileReader.Value

                                Case Is = "Notes"

                                    objItem.Notes = xmlfileReader.Value

                                Case Is = "Life" 'doesnt exist in 1.0

                                    objItem.LifeExpectancy = CInt(xmlfileReader.Value)

                                Case Is = "PurchaseDate"

                                    objItem.PurchaseDate = xmlfileReader.Value

                                Case Is = "PurchasePrice"

                                    objItem.PurchasePrice = CSng(xmlfileReader.Value)

                                ' The item is saved into the current room when Condition arrives,
                                ' so exports without ApplyTax still store it; when ApplyTax
                                ' follows, the same item is saved again with that flag set.
                                Case Is = "Condition"

                                    objItem.Condition = CInt(xmlfileReader.Value)
                                    objRoom.SaveItem(objItem)

                                Case Is = "ApplyTax" 'only in 2.1+

                                    objItem.ApplyTax = CBool(xmlfileReader.Value)
                                    objRoom.SaveItem(objItem)

                            End Select

                        Catch ex As Exception

                            ' The import stops at the first value that fails, and is not called completed.
                            MsgBox("Failed during Project Import with error " & ex.Message, MsgBoxStyle.Critical, "Import Project")
                            ' Closing here releases the file before returning False; the outer
                            ' handler is not reached.
                            xmlfileReader.Close()
                            Exit Function

                        End Try

                End Select

            Loop

            xmlfileReader.Close()

        Catch ex As Exception

            ' Errors outside the per-value handler, such as failing to open the file, end up here.
            MsgBox("Failed during Project Import with error " & ex.Message, MsgBoxStyle.Critical, "Import Project")
            If xmlfileReader IsNot Nothing Then xmlfileReader.Close()
            Exit Function

        End Try

        boolSuccess = True

        Return boolSuccess

    End Function

    ''' <summary>
    ''' Resolves both paths to full form and tests, ignoring case, whether the candidate lies under
    ''' the base folder. The base gets exactly one trailing separator, so a base of data does not
    ''' accept data2\x. Any ..\ in the candidate is resolved before the test, so data\..\other is
    ''' rejected.
    ''' </summary>
    Private Function IsInsideFolder(ByVal basePath As String, ByVal candidatePath As String) As Boolean

        Dim strBase As String = Path.GetFullPath(basePath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim strCandidate As String = Path.GetFullPath(candidatePath)

        Return strCandidate.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)

    End Function

    ''' <summary>
    ''' Unpacks the archive into Import_ plus the project name under myPath, and accepts it only if
    ''' an ADDRESS file sits at its top level. Otherwise the unpacked folder is removed and False is
    ''' returned. On success the existing project folder is deleted and the unpacked one renamed
    ''' into its place.
    ''' </summary>
    Private Function ImportProjectZIP() As Boolean

        Dim boolSuccess As Boolean = False
        ' The archive is unpacked apart, and replaces the project only when it holds one.
        Dim strImportPath As String = myPath & "\Import_" & cboProject.Text

        ExtractZipFile(dlgFile.FileName, "", strImportPath)

        If Not FileExists(strImportPath & "\ADDRESS") Then

            'the project seems to be invalid - no ADDRESS file

            MsgBox("The file is not a valid SelnoLin Project Export", MsgBoxStyle.Critical, "Import Project")

            DeleteFolder(strImportPath)

            Exit Function

        Else

            DeleteFolder(myPath & "\P_" & cboProject.Text)
            RenameFolder(strImportPath, myPath & "\P_" & cboProject.Text)
            boolSuccess = True

        End If

        Return boolSuccess

    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' Refills the project list from colProperties each time the form is shown.
    ''' </summary>
    Private Sub frmImport_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        PopulateCombo()

    End Sub

#End Region

End Class
