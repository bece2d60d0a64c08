''' <summary>
''' Holds the program's shared state as module fields, plus the file, image, log and zip helpers
''' that work on folders under myPath. Company, statement and action lists are rebuilt from folder
''' contents: C_ subfolders, S_Statements\*.stx files and the files in A_Actions. Project images
''' live in colImages, which LoadImages fills from a chosen folder, SaveImagesToFile writes to
''' P_&lt;name&gt;\Images.txt and LoadImagesFromFile reads back. LoadImages needs myProperty set
''' first, and WriteLog needs LogPath set first. Many helpers catch their own exceptions and then
''' return False or simply stop, so their failures are often silent.
''' </summary>
Module modMain
    ''' <summary>
    ''' WriteLog appends to this file; until it is set, each WriteLog call fails inside its Try and
    ''' the entry is lost.
    ''' </summary>
    Public LogPath As String
    ''' <summary>
    ''' The drive letter and colon of the program folder, so an install on D: gives "D:\SelnoLin".
    ''' </summary>
    Public myPath As String = Left(My.Application.Info.DirectoryPath, 2) & "\SelnoLin"
    Public myCompanyInfo As clsCompanyInfo
    ''' <summary>
    ''' LoadImages builds its destination folder, myPath\P_&lt;PropertyName&gt;, from this object,
    ''' so it must be set before images are loaded.
    ''' </summary>
    Public myProperty As clsProperty
    Public myRoom As clsRoom
    Public mySettings As New clsSettings      'All user defined settings
    ''' <summary>
    ''' Rebuilt by BuildCompanyInfoCollection, with one entry per C_ subfolder of myPath.
    ''' </summary>
    Public colCompanyInfo As New Collection
    Public colStatements As New Collection    'Collection of opening statements
    Public myStatement As New clsStatement    'The opening statement currently being worked on
    Public colProperties As New Collection
    ''' <summary>
    ''' Rebuilt from the files in A_Actions by LoadActions; AddAction also appends to it directly.
    ''' </summary>
    Public colActions As New Collection
    ''' <summary>
    ''' Keyed by image path, so a file is held at most once; Sequence carries the display order.
    ''' </summary>
    Public colImages As New Collection
    ''' <summary>
    ''' Holds only the images from the latest LoadImages call that named a room; it is cleared at
    ''' the start of each load.
    ''' </summary>
    Public colImagesToGrid As New Collection
    Public colPictureNoteMacros As New Collection

    ''' <summary>
    ''' Splits a count of seconds using Int of division and subtraction. For example, 3725 gives 1
    ''' hour, 2 minutes and 5 seconds, which prints as "01:02:05". Zero gives "" instead of
    ''' "00:00:00", and hours above 99 print with more digits, so 360000 gives "100:00:00".
    ''' </summary>
    Public Function TimeString(ByVal CleanTime As Long) As String

        TimeString = ""
        Dim myHours As Integer = 0
        Dim myMins As Integer = 0
        Dim mySecs As Integer = 0
        myHours = Int(CleanTime / 3600)
        myMins = Int((CleanTime - (myHours * 3600)) / 60)
        mySecs = CleanTime - (myMins * 60) - (myHours * 3600)

        If myHours = 0 And myMins = 0 And mySecs = 0 Then

            TimeString = ""

        Else

            TimeString = Format(myHours, "00") & ":" & Format(myMins, "00") & ":" & Format(mySecs, "00")

        End If

    End Function

    ''' <summary>
    ''' A malformed path throws inside the Try and leaves the function's default return value,
    ''' False.
    ''' </summary>
    Public Function FileExists(ByVal FileFullPath As String) As Boolean

        Try
            Dim myFile As New System.IO.FileInfo(FileFullPath)
            FileExists = myFile.Exists
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' As with FileExists, a path that throws gives False.
    ''' </summary>
    Public Function FolderExists(ByVal FolderPath As String) As Boolean

        Try
            Dim myFolder As New System.IO.DirectoryInfo(FolderPath)
            FolderExists = myFolder.Exists
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns True only when it creates the folder now; an existing folder and a failure both
    ''' return False, so callers that only need the folder present ignore the result.
    ''' </summary>
    Public Function CreateFolder(ByVal FolderPath As String) As Boolean

        Try
            Dim myFolder As New System.IO.DirectoryInfo(FolderPath)
            If myFolder.Exists = False Then
                myFolder.Create()
                Return True
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' True only when the source folder existed and MoveTo succeeded; a missing source or a failed
    ''' move gives False.
    ''' </summary>
    Public Function RenameFolder(ByVal OldFolderPath As String, ByVal NewFolderPath As String) As Boolean

        Try
            Dim myFolder As New System.IO.DirectoryInfo(OldFolderPath)
            If myFolder.Exists = True Then
                myFolder.MoveTo(NewFolderPath)
                Return True
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Goes only one level deep. A subfolder that itself holds folders makes its Delete throw, and
    ''' the function then returns False, with the files already deleted gone.
    ''' </summary>
    Public Function DeleteFolder(ByVal FolderPath As String) As Boolean

        'Removes files from a folder, subfolders and any files they may contain.
        'Deletes the root folder specified

        Try
            Dim myRootFolder As New System.IO.DirectoryInfo(FolderPath)
            If myRootFolder.Exists = True Then
                Dim mySubFolder As System.IO.DirectoryInfo
                For Each mySubFolder In myRootFolder.GetDirectories
                    Dim myFile As System.IO.FileInfo
                    For Each myFile In mySubFolder.GetFiles
                        myFile.Delete()
                    Next
                    mySubFolder.Delete()
                Next
                Dim myRootFile As System.IO.FileInfo
                For Each myRootFile In myRootFolder.GetFiles
                    ' Each root file has its own Try, so one locked file does not stop the others;
                    ' the root folder's Delete then throws on the leftover file and the result is
                    ' False.
                    Try
                        myRootFile.Delete()
                    Catch ex As Exception
                    End Try
                Next
                myRootFolder.Delete()
                Return True
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Copies the root's files and one level of subfolders; deeper folders are not copied.
    ''' TargetFolder must already exist, and CopyTo does not overwrite, so any existing file throws
    ''' and the function returns False with earlier copies left in place.
    ''' </summary>
    Public Function CopyFolder(ByVal SourceFolder As String, ByVal TargetFolder As String) As Boolean

        'Copies files from a folder and its subfolders to the target folder

        Try
            Dim myRootFolder As New System.IO.DirectoryInfo(SourceFolder)
            If myRootFolder.Exists = True Then
                Dim mySubFolder As System.IO.DirectoryInfo
                For Each mySubFolder In myRootFolder.GetDirectories
                    ' The result is ignored because an existing subfolder is fine here.
                    CreateFolder(TargetFolder & "\" & mySubFolder.Name)
                    Dim myFile As System.IO.FileInfo
                    For Each myFile In mySubFolder.GetFiles
                        myFile.CopyTo(TargetFolder & "\" & mySubFolder.Name & "\" & myFile.Name)
                    Next
                Next
                Dim myRootFile As System.IO.FileInfo
                For Each myRootFile In myRootFolder.GetFiles
                    myRootFile.CopyTo(TargetFolder & "\" & myRootFile.Name)
                Next
                Return True
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Opens a web or mail link, or a file, with the system's handler. Mono's shell execute does not
    ''' reach xdg-open on Linux, so there it is called directly.
    ''' </summary>
    Public Sub OpenLink(ByVal Link As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Windows' shell opens a bare www. address as a web page; xdg-open takes it for a file.
            If LCase(Link).StartsWith("www.") Then Link = "http://" & Link
            ' The quotes keep a path with spaces as a single argument to xdg-open.
            System.Diagnostics.Process.Start("xdg-open", """" & Link & """")
        Else
            ' Passing the bare string lets the Windows shell choose the handler from the link
            ' scheme or the file's association.
            System.Diagnostics.Process.Start(Link)
        End If
    End Sub

    ''' <summary>
    ''' Opens the log in append mode and closes it on each call, so every entry reaches disk at
    ''' once. The stamp is 12-hour time with AM/PM and no date, for example "03:07:09 PM --&gt;
    ''' text". Write failures are ignored.
    ''' </summary>
    Public Sub WriteLog(ByVal LogEntry As String)

        'Writes entries to SelnoLin's log

        Try
            Dim myStreamWriter As New System.IO.StreamWriter(LogPath, True)
            myStreamWriter.Write(Format(Now, "hh:mm:ss tt") & " --> " & LogEntry & ChrW(13) & ChrW(10))
            myStreamWriter.Close()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Works in two passes: the first counts supported files so the progress label can show "n of
    ''' total", and the second shrinks and saves each image into the project folder and registers
    ''' it. The extension test goes through UCase, so ".Jpeg" also matches.
    ''' </summary>
    Public Sub LoadImages(ByVal TargetRoom As String)

        'Gets images from a folder and saves a resized version to the correct folder for the open project
        Dim mySourceFolderBrowser As New FolderBrowserDialog

        ' A cancelled dialog leaves every collection untouched.
        If mySourceFolderBrowser.ShowDialog <> DialogResult.OK Then Exit Sub

        'Get all images from that source directory
        Dim allFiles() As String = System.IO.Directory.GetFiles(mySourceFolderBrowser.SelectedPath)

        Dim myPleaseWaitForm As New frmPleaseWait
        myPleaseWaitForm.lblMessage.Text = "Loading images ..."
        myPleaseWaitForm.Show()

        Dim ImageCount As Integer = 0
        For Each objFileName In allFiles
            Try
                Dim objfileInfo As New System.IO.FileInfo(objFileName)
                Dim ext As String = Replace(objfileInfo.Extension, ".", "")
                Select Case UCase(ext)
                    Case "JPG", "JPEG", "PNG", "GIF"
                        ImageCount += 1
                End Select
                objfileInfo = Nothing
            Catch ex As Exception

            End Try
        Next
        If ImageCount = 0 Then
            myPleaseWaitForm.Dispose()
            MsgBox("There are no JPG, PNG or GIF images in the folder you selected", MsgBoxStyle.Exclamation, "No images to import")
            Exit Sub
        End If

        Dim iCount As Integer = 0
        ' The target size in KB, compared against ImageSize, which measures the JPEG-encoded data.
        Dim myMaxSize As Integer = 50
        ' Cleared only after at least one image was found, so a folder without images keeps the
        ' previous grid batch.
        colImagesToGrid.Clear()
        For Each objFileName In allFiles

            Try
                Dim objfileInfo As New System.IO.FileInfo(objFileName)
                Dim ext As String = Replace(objfileInfo.Extension, ".", "")

                Select Case UCase(ext)
                    Case "JPG", "JPEG", "PNG", "GIF"

                        iCount += 1
                        myPleaseWaitForm.lblMessage.Text = "Loading image " & iCount & " of " & ImageCount

                        Try
                            'Delete original file if it already exists
                            System.IO.File.Delete(myPath & "\P_" & myProperty.PropertyName & "\" & objfileInfo.Name)

                            If myMaxSize > 0 Then

                                'Load original image file
                                Dim myOriginalImage As Image = LoadOriginalImage(objfileInfo.FullName)
                                Dim lastSize As Integer = 0
                                ' Each step scales both sides to 90%, which cuts the pixel area to
                                ' 81%, until the JPEG is at most 50 KB. lastSize ends the loop
                                ' when a step leaves the KB count unchanged, for example when
                                ' ReduceImage fails and keeps the image as it was.
                                Do While ImageSize(myOriginalImage) > myMaxSize AndAlso lastSize <> ImageSize(myOriginalImage)
                                    lastSize = ImageSize(myOriginalImage)
                                    ReduceImage(myOriginalImage, 0.9)
                                Loop

                                'Delete original file if it already exists
                                System.IO.File.Delete(myPath & "\P_" & myProperty.PropertyName & "\" & objfileInfo.Name)
                                ' SaveResizedImage always writes JPEG data, so a .png or .gif
                                ' source keeps its extension but holds JPEG bytes.
                                SaveResizedImage(myOriginalImage, myPath & "\P_" & myProperty.PropertyName & "\" & objfileInfo.Name)
                                myOriginalImage.Dispose()
                                myOriginalImage = Nothing
                            Else
                                System.IO.File.Copy(objfileInfo.FullName, myPath & "\P_" & myProperty.PropertyName & "\" & objfileInfo.Name)
                            End If

                            'Add image to project image collection
                            Dim myImage As New clsImage
                            ' Sequence is taken from the count before adding; when the path is
                            ' already in colImages, the existing entry stays and this object is
                            ' dropped.
                            myImage.Sequence = colImages.Count + 1
                            myImage.Path = myPath & "\P_" & myProperty.PropertyName & "\" & objfileInfo.Name
                            myImage.Title = IO.Path.GetFileNameWithoutExtension(myImage.Path)
                            myImage.Room = TargetRoom
                            Try
                                If colImages.Contains(myImage.Path) = False Then colImages.Add(myImage, myImage.Path)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                            If TargetRoom.Length > 0 Then
                                Try
                                    If colImagesToGrid.Contains(myImage.Path) = False Then colImagesToGrid.Add(myImage, myImage.Path)
                                Catch ex As Exception

                                End Try
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                End Select

                objfileInfo = Nothing
            Catch ex As Exception

            End Try
            ' Lets the please-wait label repaint between files.
            Application.DoEvents()
        Next

        myPleaseWaitForm.Dispose()

    End Sub

    ''' <summary>
    ''' Writes one line per image, as path|title|room followed by CRLF, in colImages order.
    ''' LoadImagesFromFile accepts only lines with exactly three fields, so a "|" inside a title or
    ''' room loses that image on reload. Errors are ignored, so a missing P_ folder leaves no file
    ''' behind.
    ''' </summary>
    Public Sub SaveImagesToFile(ByVal ProjectName As String)

        Try
            System.IO.File.Delete(myPath & "\P_" & ProjectName & "\Images.txt")
        Catch ex As Exception

        End Try

        Dim myImagesString As String = ""
        For Each myImage As clsImage In colImages
            myImagesString &= myImage.Path & "|" & myImage.Title & "|" & myImage.Room & ChrW(13) & ChrW(10)
        Next

        Try
            System.IO.File.WriteAllText(myPath & "\P_" & ProjectName & "\Images.txt", myImagesString)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the whole file into memory and closes it before decoding, so the returned Image does
    ''' not keep the source file open; the MemoryStream stays with the Image for its lifetime. Bytes
    ''' that cannot be decoded give Nothing, while a missing or unreadable file throws to the
    ''' caller.
    ''' </summary>
    Public Function LoadOriginalImage(ByVal FilePath As String) As Image

        Dim myReturnImage As Image = Nothing
        Dim originalImage As System.IO.FileStream = New System.IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)

        Dim bytesOriginal(originalImage.Length) As Byte
        originalImage.Read(bytesOriginal, 0, originalImage.Length)

        originalImage.Close()
        originalImage = Nothing

        Try
            myReturnImage = Image.FromStream(New System.IO.MemoryStream(bytesOriginal))
        Catch ex As Exception
        End Try
        Return myReturnImage

    End Function

    ''' <summary>
    ''' Encodes the image to JPEG in memory, then creates or truncates SavePath and writes the
    ''' bytes. Any failure is ignored, so no file may result.
    ''' </summary>
    Public Sub SaveResizedImage(ByVal img As Image, ByVal SavePath As String)

        Try
            Dim ms As New System.IO.MemoryStream
            img.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
            Dim bytesResized(ms.Length - 1) As Byte
            ms.Position = 0
            ms.Read(bytesResized, 0, ms.Length)

            Dim resizedImage As New System.IO.FileStream(SavePath, IO.FileMode.Create, IO.FileAccess.Write)
            resizedImage.Write(bytesResized, 0, bytesResized.Length)
            resizedImage.Close()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Gives the size in whole KB that the image has once encoded as JPEG, found by encoding it to
    ''' memory; for example, 51,300 bytes \ 1024 = 50. Each call re-encodes the image, so every step
    ''' of the LoadImages loop encodes it up to three times.
    ''' </summary>
    Public Function ImageSize(ByVal img As Image) As Integer

        Dim ms As New System.IO.MemoryStream
        img.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
        ImageSize = ms.Length \ 1024

    End Function

    ''' <summary>
    ''' Replaces the caller's image through ByRef with a new Bitmap scaled by factor, then disposes
    ''' the old one; 1000x800 at 0.9 gives 900x720. If the new Bitmap cannot be made, img is left as
    ''' it was and is not disposed.
    ''' </summary>
    Public Sub ReduceImage(ByRef img As Image, ByVal factor As Double)

        Try
            Dim myLargerImage As Image = img
            img = New Bitmap(img, New Size(img.Size.Width * factor, img.Size.Height * factor))
            myLargerImage.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every file in the folder, logs or not, whose last-write date is more than 7 calendar
    ''' days before today. Only dates are compared, so a file written 8 days ago is deleted and one
    ''' written 7 days ago is kept; subfolders are not touched.
    ''' </summary>
    Public Sub DeleteOldLogs(ByVal DeletePath As String)

        Try

            Dim myRootFolder As New System.IO.DirectoryInfo(DeletePath)

            If myRootFolder.Exists = True Then

                Dim allFiles() As System.IO.FileInfo = myRootFolder.GetFiles()
                For Each objfile As System.IO.FileInfo In allFiles
                    If DateDiff(DateInterval.Day, objfile.LastWriteTime.Date, System.DateTime.Today) > 7 Then objfile.Delete()
                Next

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each subfolder of myPath named C_&lt;abbrev&gt; becomes a clsCompanyInfo that loads from
    ''' that folder; "C_ABC" gives Abbrev "ABC". The prefix test is case-sensitive. Any exception,
    ''' such as a missing myPath or a failing Load, ends the scan and keeps the companies added so
    ''' far.
    ''' </summary>
    Public Sub BuildCompanyInfoCollection()

        Dim myMainFolder As New System.IO.DirectoryInfo(myPath)

        Try

            colCompanyInfo.Clear()

            Dim myFolder As System.IO.DirectoryInfo
            For Each myFolder In myMainFolder.GetDirectories

                If Mid(myFolder.Name, 1, 2) = "C_" Then
                    Dim myCompany As New clsCompanyInfo
                    myCompany.Abbrev = Mid(myFolder.Name, 3, Len(myFolder.Name) - 2)
                    myCompany.DataPath = myPath & "\C_" & myCompany.Abbrev
                    myCompany.Load()
                    colCompanyInfo.Add(myCompany)
                End If

            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each .stx file in S_Statements becomes a statement named after the file. A leading "^" sets
    ''' AllPages and is stripped, so "^Cover.stx" gives "Cover" with AllPages True. Only the name
    ''' and flag are set here. The extension test is case-sensitive, so ".STX" is not matched.
    ''' </summary>
    Public Sub BuildOpeningStatementCollection()

        Dim myFolder As New System.IO.DirectoryInfo(myPath & "\S_Statements")
        ' Makes sure the folder exists before GetFiles; the DirectoryInfo above only holds the
        ' path.
        CreateFolder(myPath & "\S_Statements")

        Try

            colStatements.Clear()

            For Each myFileInfo As System.IO.FileInfo In myFolder.GetFiles()
                If myFileInfo.Extension = ".stx" Then
                    Dim myStatement As New clsStatement
                    ' Dropping the last four characters removes ".stx".
                    myStatement.Name = Mid(myFileInfo.Name, 1, Len(myFileInfo.Name) - 4)
                    myStatement.AllPages = False
                    If myStatement.Name.StartsWith("^") Then
                        myStatement.Name = Mid(myStatement.Name, 2, Len(myStatement.Name) - 1)
                        myStatement.AllPages = True
                    End If
                    colStatements.Add(myStatement)
                End If
            Next

        Catch ex As Exception

        End Try

        ' A user file named "Florida Fraud Statement.stx" without the "^" still counts as present,
        ' so no file is written in that case.
        Dim isFloridaIncluded As Boolean = False
        Dim myItem As clsStatement

        For Each myItem In colStatements
            If myItem.Name = "Florida Fraud Statement" Then isFloridaIncluded = True
        Next

        Try
            If isFloridaIncluded = False Then
                Dim myStatement As New clsStatement
                myStatement.Name = "Florida Fraud Statement"
                ' Its file below is written with the "^" prefix, so it prints on every page.
                myStatement.AllPages = True
                colStatements.Add(myStatement)

                Dim mySTX As String = ChrW(34) & "Pursuant to s. 817.234, Florida Statutes, any person who, with the intent to injure, defraud, or deceive any insurer or insured, prepares, presents, or causes to be presented a proof of loss or estimate of cost or repair of damaged property in support of a claim under an insurance policy knowing that the proof of loss or estimate of claim or repairs contains any false, incomplete, or misleading information concerning any fact or thing material to the claim commits a felony of the third degree, punishable as provided in s. 775.082, s. 775.083, or s. 775.084, Florida Statutes." & ChrW(34) & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & "               _________________________          _________________________          ____/____/____" & ChrW(13) & ChrW(10) & "               Policyholder Printed Name          Policyholder Signature                  Date"

                ' Append is False, so the file is created or overwritten.
                Dim myStreamWriter As New System.IO.StreamWriter(myPath & "\S_Statements\^Florida Fraud Statement.stx", False)
                myStreamWriter.Write(mySTX)
                myStreamWriter.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears colActions and rebuilds it with one clsAction per file in A_Actions, each reading its
    ''' own data through Load from its name and DataPath.
    ''' </summary>
    Public Sub LoadActions()

        CreateFolder(myPath & "\A_Actions")
        Dim myFolder As New System.IO.DirectoryInfo(myPath & "\A_Actions")
        Try

            colActions.Clear()

            ' Every file in A_Actions is treated as an action, and its file name is the action
            ' code. Sorted by name, as Windows lists them, so frmAction's sorted list stays in step.
            Dim myFiles() As System.IO.FileInfo = myFolder.GetFiles()
            Array.Sort(myFiles, Function(a, b) String.Compare(a.Name, b.Name, StringComparison.OrdinalIgnoreCase))
            For Each myFileInfo As System.IO.FileInfo In myFiles
                Dim myAction As New clsAction
                myAction.ActionCode = myFileInfo.Name
                myAction.DataPath = myPath & "\A_Actions"
                myAction.Load()
                colActions.Add(myAction)
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves thirteen standard actions, with only "Rep" as the default, then rebuilds colActions
    ''' from disk. The list therefore ends with one entry per file, including files that were there
    ''' before, and the entries AddAction appended in memory are replaced.
    ''' </summary>
    Public Sub AddStandardActions()

        AddAction("Rep", "Replace", True)
        AddAction("RS", "Remove & Reset", False)
        AddAction("CP", "Cover & Protect", False)
        AddAction("DIS", "Dispose of", False)
        AddAction("CLN", "Clean", False)
        AddAction("CRF", "Clean & Re-finish", False)
        AddAction("CRP", "Clean & Re-paint", False)
        AddAction("AA", "Appearance Allowance", False)
        AddAction("POI", "Pack out & Pack in", False)
        AddAction("SP", "Specialty Remove/Reset", False)
        AddAction("RF", "Refinish", False)
        AddAction("CS", "Clean & Service", False)
        AddAction("TTL", "Total Loss", False)

        LoadActions()

    End Sub

    ''' <summary>
    ''' Saves the action through clsAction.Save and appends it to colActions without checking
    ''' whether the code is already there.
    ''' </summary>
    Public Sub AddAction(ByVal Code As String, ByVal Description As String, ByVal CodeDefault As Boolean, Optional ByVal CodeSalesTax As Boolean = False)

        Dim myAction As New clsAction
        myAction.ActionCode = Code
        myAction.ActionDescription = Description
        myAction.DataPath = myPath & "\A_Actions"
        myAction.ActionDefault = CodeDefault
        myAction.SalesTax = CodeSalesTax
        myAction.Save()
        colActions.Add(myAction)

    End Sub

    ''' <summary>
    ''' Returns "" when the clipboard holds nothing in text form.
    ''' </summary>
    Public Function GetClipboardText() As String

        Dim myClipboardData As IDataObject = Clipboard.GetDataObject()
        If myClipboardData.GetDataPresent(DataFormats.Text) Then
            Return myClipboardData.GetData(DataFormats.Text)
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Rebuilds colImages from Images.txt by splitting on CRLF and "|". A line is kept only when it
    ''' has exactly three fields and its image file exists, so the empty piece after the last CRLF
    ''' is skipped. Sequence is renumbered from 1, so images whose files are missing leave no gaps.
    ''' A missing Images.txt throws inside the Try and leaves colImages empty.
    ''' </summary>
    Public Sub LoadImagesFromFile(ByVal ProjectName As String)

        Try
            colImages.Clear()

            Dim myPosition As Integer = 1
            Dim myImagesString As String = System.IO.File.ReadAllText(myPath & "\P_" & ProjectName & "\Images.txt")
            Dim allImages() As String = Split(myImagesString, ChrW(13) & ChrW(10))

            For x = 0 To UBound(allImages) Step 1
                Dim imageDetail() As String = Split(allImages(x), "|")
                Dim myImage As New clsImage
                If UBound(imageDetail) = 2 Then
                    If System.IO.File.Exists(imageDetail(0)) Then
                        myImage.Sequence = myPosition
                        myImage.Path = imageDetail(0)
                        myImage.Title = imageDetail(1)
                        myImage.Room = imageDetail(2)
                        Try
                            ' A duplicate path makes Add throw, which is ignored, yet myPosition
                            ' still advances, so the next Sequence skips a number.
                            colImages.Add(myImage, myImage.Path)
                        Catch ex As Exception
                        End Try
                        myPosition += 1
                    End If
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds a flat archive at compression level 9, naming each entry by file name alone and
    ''' stamping it with the current time. Folders are dropped, so two files with the same name give
    ''' two entries with the same name.
    ''' </summary>
    Public Function CreateZipArchive(ByVal sTargetPath As String, ByVal listOfFiles As Collection) As Boolean

        Dim zipStream As ICSharpCode.SharpZipLib.Zip.ZipOutputStream = Nothing
        Dim readStream As System.IO.FileStream = Nothing
        Try

            zipStream = New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(System.IO.File.Create(sTargetPath))
            zipStream.SetLevel(9)
            Dim byteBuffer(4096) As Byte
            Dim intIndex As Integer = 1

            ' For Each As String needs every item in the collection to be a path string; any other
            ' item fails the cast and the function returns False.
            For Each CurrentFile As String In listOfFiles
                Dim sFilename As String = System.IO.Path.GetFileName(CurrentFile)
                Dim theEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry = New ICSharpCode.SharpZipLib.Zip.ZipEntry(sFilename)
                theEntry.DateTime = DateTime.Now
                zipStream.PutNextEntry(theEntry)
                readStream = System.IO.File.OpenRead(CurrentFile)
                Dim sLength As Integer = 0
                ' Copies in chunks of up to 4097 bytes until Read returns 0 at end of file.
                sLength = readStream.Read(byteBuffer, 0, byteBuffer.Length)
                Do While (sLength > 0)
                    zipStream.Write(byteBuffer, 0, sLength)
                    sLength = readStream.Read(byteBuffer, 0, byteBuffer.Length)
                Loop
                readStream.Close()
            Next

            zipStream.Finish()
            zipStream.Close()

        Catch ex As Exception
            ' Any failure gives False. Entries written before it remain in the partly built file,
            ' which is closed with the file being read.
            If readStream IsNot Nothing Then readStream.Close()
            If zipStream IsNot Nothing Then zipStream.Close()
            CreateZipArchive = False
            Exit Function
        End Try

        CreateZipArchive = True

    End Function

    ''' <summary>
    ''' Writes each file entry under outFolder, keeping the entry's relative folders, creating them
    ''' as needed and overwriting existing files. Any error ends the extraction silently, but
    ''' Finally still closes the archive.
    ''' </summary>
    Public Sub ExtractZipFile(ByVal archiveFilenameIn As String, ByVal password As String, ByVal outFolder As String)

        Dim zf As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
        Try

            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(archiveFilenameIn)
            zf = New ICSharpCode.SharpZipLib.Zip.ZipFile(fs)

            If Not String.IsNullOrEmpty(password) Then
                zf.Password = password
            End If

            ' The absolute base path ends in a separator, so the prefix test cannot match a
            ' sibling folder with the same start, such as "C:\Out" against "C:\Output".
            Dim baseFolder As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(outFolder), ".", outFolder))
            If Not baseFolder.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
                baseFolder &= System.IO.Path.DirectorySeparatorChar
            End If

            For Each zipEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry In zf

                If Not zipEntry.IsFile Then Continue For                                    ' Ignore directories
                Dim entryFileName As String = zipEntry.Name

                Dim fullZipToPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(outFolder, entryFileName))
                ' Entries whose path resolves outside the base folder, such as "..\x.txt", are
                ' skipped.
                If Not fullZipToPath.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase) Then Continue For

                Dim buffer As Byte() = New Byte(4095) {}   ' 4k is optimum
                Dim zipStream As System.IO.Stream = zf.GetInputStream(zipEntry)

                Dim directoryName As String = System.IO.Path.GetDirectoryName(fullZipToPath)
                If directoryName.Length > 0 Then System.IO.Directory.CreateDirectory(directoryName)

                ' Unzip file in buffered chunks. This is just as fast as unpacking
                ' to a buffer the full size of the file, but does not waste memory.
                ' The "using" will close the stream even if an exception occurs.
                Using streamWriter As System.IO.FileStream = System.IO.File.Create(fullZipToPath)
                    ICSharpCode.SharpZipLib.Core.StreamUtils.Copy(zipStream, streamWriter, buffer)
                End Using
            Next

        Catch ex As Exception
            Exit Sub
        Finally
            If zf IsNot Nothing Then
                zf.IsStreamOwner = True     ' Makes close also shut the underlying stream
                zf.Close()                  ' Ensure we release resources
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Adds each file in the folder as an entry named by its path after folderOffset, then recurses
    ''' into subfolders with the same offset, so names keep their subfolder part;
    ''' "C:\Data\Sub\a.txt" at offset 8 becomes "Sub/a.txt" after CleanName. An error shows a
    ''' message and returns False for that level only, because callers ignore the results of
    ''' recursive calls.
    ''' </summary>
    Public Function CompressFolder(ByVal path As String, ByVal zipStream As ICSharpCode.SharpZipLib.Zip.ZipOutputStream, ByVal folderOffset As Integer) As Boolean

        CompressFolder = False

        ' Recurse into subdirectories if required
        Try

            Dim pathnames As String() = System.IO.Directory.GetFiles(path)

            For Each pathname As String In pathnames

                Dim myfileinfo As New System.IO.FileInfo(pathname)
                ' Append relative file path information into entryname
                Dim entryName As String = pathname.Substring(folderOffset)
                entryName = ICSharpCode.SharpZipLib.Zip.ZipEntry.CleanName(entryName)

                Dim newEntry As New ICSharpCode.SharpZipLib.Zip.ZipEntry(entryName)
                newEntry.DateTime = myfileinfo.LastWriteTime
                ' The entry's size is known before its data is written.
                newEntry.Size = myfileinfo.Length

                zipStream.PutNextEntry(newEntry)

                Dim buffer As Byte() = New Byte(4095) {}
                Using streamReader As System.IO.FileStream = System.IO.File.OpenRead(pathname)
                    ICSharpCode.SharpZipLib.Core.StreamUtils.Copy(streamReader, zipStream, buffer)
                End Using
                zipStream.CloseEntry()

            Next

            ' Recurse into subdirectories and call this process again
            Dim pathnames2 As String() = System.IO.Directory.GetDirectories(path)
            For Each pathname As String In pathnames2
                CompressFolder(pathname, zipStream, folderOffset)
            Next

        Catch ex As Exception
            MsgBox("Error encountered during ZIP Compression. " & ex.Message)
            Exit Function
        End Try

        CompressFolder = True

    End Function

    ''' <summary>
    ''' Creates or overwrites outPathname, compresses folderName at level 3, and then closes both
    ''' the zip and the file. Failures in File.Create propagate to the caller, and the result of
    ''' CompressFolder is ignored, so a partly built archive is still closed.
    ''' </summary>
    Public Sub CreateZIP(ByVal outPathname As String, ByVal folderName As String)

        Dim fsOut As System.IO.FileStream = System.IO.File.Create(outPathname)
        Dim zipStream As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(fsOut)

        zipStream.SetLevel(3)       ' 0-9, 9 being the highest level of compression
        zipStream.Password = Nothing       ' optional. Null is the same as not setting.

        ' Skips the folder path and its separator; "C:\Data" (7 characters) and "C:\Data\" both
        ' give an offset of 8.
        Dim folderOffset As Integer = folderName.Length + (If(folderName.EndsWith("\"), 0, 1))

        CompressFolder(folderName, zipStream, folderOffset)

        zipStream.IsStreamOwner = True
        ' Makes the Close also Close the underlying stream
        zipStream.Close()

    End Sub

End Module
