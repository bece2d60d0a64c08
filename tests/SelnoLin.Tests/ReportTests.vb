Imports System.Diagnostics

Public Class ReportTests

    ''' <summary>The text of a PDF file, as poppler's pdftotext reads it.</summary>
    Private Function PdfText(ByVal FilePath As String) As String
        ' -layout keeps each page's columns in place and the final - sends the text to standard
        ' output; pages come out separated by form feeds, which the tests split on.
        Dim start As New ProcessStartInfo("pdftotext", "-layout """ & FilePath & """ -")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        Using reader As Process = Process.Start(start)
            ' All output is read before WaitForExit, so the child cannot stall on a full pipe
            ' while the test waits for it to end.
            Dim text As String = reader.StandardOutput.ReadToEnd()
            reader.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>Each word of a PDF file with its place, as poppler's pdftotext -bbox reads them.</summary>
    Private Function PdfWords(ByVal FilePath As String) As List(Of Tuple(Of String, Double, Double))
        ' -bbox writes each word as an XHTML word element carrying its xMin, yMin, xMax and yMax.
        Dim start As New ProcessStartInfo("pdftotext", "-bbox """ & FilePath & """ -")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        Dim words As New List(Of Tuple(Of String, Double, Double))
        Using reader As Process = Process.Start(start)
            For Each line As String In reader.StandardOutput.ReadToEnd().Split(ChrW(10))
                ' Captures xMin, yMin and the word; lines that are not word elements do not match
                ' and are skipped. Item2 is the left edge and Item3 the top, with y growing down
                ' the page.
                Dim word As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(line, "xMin=""([\d.]+)"" yMin=""([\d.]+)"".*>(.*)</word>")
                If word.Success Then words.Add(Tuple.Create(word.Groups(3).Value, CDbl(word.Groups(1).Value), CDbl(word.Groups(2).Value)))
            Next
            reader.WaitForExit()
        End Using
        Return words
    End Function

    ''' <summary>Opens the report window from the project's Print menu and runs Steps in it.</summary>
    Private Sub Print(ByVal Main As frmMain, ByVal ParamArray Steps() As Action(Of Form))
        ' The steps must be in place before the click, because the report window opens during that
        ' click.
        Ui.Answer(Steps)
        Main.PrintToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub PdfReportHoldsDetailsRoomsItemsHeaderStatementFooterAndPictures()
        Ui.Run(Sub()
                   Data.MakeReportProject(0)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Dim folder As String = Path.Combine(myPath, "reports")
                   Directory.CreateDirectory(folder)
                   ' A picture imported to Den in this session makes item 2, with no description.
                   Data.MakePicture(Path.Combine(folder, "desk.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
                   Data.SelectRoom(main, "Den")
                   Ui.Answer(Ui.Choose(folder))
                   main.ImportPicturesToThisRoomToolStripMenuItem.PerformClick()
                   Print(main, Sub(f As Form)
                                   Dim report As frmPrintPDF = CType(f, frmPrintPDF)
                                   ' Browse is answered with the reports folder, so the PDF is
                                   ' written there as Elm.pdf.
                                   report.btnBrowse.PerformClick()
                                   report.chkIncludePictures.Checked = True
                                   report.btnPDF.PerformClick()
                               End Sub, Ui.Choose(folder))
                   Dim text As String = PdfText(Path.Combine(folder, "Elm.pdf"))
                   For Each expected As String In {"Pat Doe", "1 Elm Street", "Acme Adjusters", "12 Main Street", "Kitchen", "Den", "Toaster", "Bought in Paris", "Kettle", "Lamp", "I swear this list is true.", "Claim Number : CLM-9", "Estimate written using SelnoLin", "PICTURES", "Item 1 Toaster", "Item 2"}
                       Assert.Contains(expected, text)
                   Next
                   ' The every-page statement stands on each page.
                   Assert.Equal(text.Split(ChrW(12)).Count(Function(p) p.Contains("Claim Number")), text.Split(ChrW(12)).Count(Function(p) p.Contains("I swear this list is true.")))
                   ' Every column was left checked, so all twelve flags are saved as Y.
                   Assert.Equal("Y|Y|Y|Y|Y|Y|Y|Y|Y|Y|Y|Y|", SelnoLin.My.Settings.PrintColumns)
               End Sub)
    End Sub

    <Fact>
    Public Sub PdfReportOptionsColumnsAndAMissingSaveFolder()
        Ui.Run(Sub()
                   Data.MakeReportProject(1)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Dim pdf As String = Path.Combine(myPath, "Elm.pdf")
                   ' No save folder chosen yet: the failure is told and nothing is written.
                   Print(main, Sub(f As Form)
                                   CType(f, frmPrintPDF).chkSummaryOnly.Checked = True
                                   CType(f, frmPrintPDF).btnPDF.PerformClick()
                               End Sub, Ui.Press("OK"))
                   Assert.Contains(Ui.Dialogs, Function(d) d.Contains("Failed to create PDF Report"))
                   ' No column chosen is refused; the column choice is kept for the next report.
                   mySettings.PDFSave = pdf
                   Print(main, Sub(f As Form)
                                   Dim report As frmPrintPDF = CType(f, frmPrintPDF)
                                   For n As Integer = 0 To report.lstColumns.Items.Count - 1
                                       report.lstColumns.SetItemChecked(n, False)
                                   Next
                                   ' With every column unchecked, the first PDF click is refused;
                                   ' checking column 3 alone then lets the pictures-only,
                                   ' grayscale report through.
                                   report.btnPDF.PerformClick()
                                   report.lstColumns.SetItemChecked(3, True)
                                   report.chkPicturesOnly.Checked = True
                                   report.chkGrayScale.Checked = True
                                   report.btnPDF.PerformClick()
                               End Sub, Ui.Press("OK"))
                   Assert.Contains("No columns selected: You need to choose at least one column to be printed on the report", Ui.Dialogs)
                   ' Only column 3, the one left checked, is saved as Y.
                   Assert.Equal("N|N|N|Y|N|N|N|N|N|N|N|N|", SelnoLin.My.Settings.PrintColumns)
                   Dim text As String = PdfText(pdf)
                   Assert.Contains("PICTURES", text)
                   Assert.Contains("Item 1 Toaster", text)
                   ' Pictures only: the picture section prints, while Kettle from the item list
                   ' does not.
                   Assert.DoesNotContain("Kettle", text)
                   Print(main, Sub(f As Form)
                                   ' The column choice from the last report is shown again: column
                                   ' 0 unchecked, column 3 checked.
                                   Assert.False(CType(f, frmPrintPDF).lstColumns.GetItemChecked(0))
                                   Assert.True(CType(f, frmPrintPDF).lstColumns.GetItemChecked(3))
                                   CType(f, frmPrintPDF).chkSummaryOnly.Checked = True
                                   CType(f, frmPrintPDF).btnPDF.PerformClick()
                               End Sub)
                   text = PdfText(pdf)
                   Assert.Contains("Kitchen", text)
                   ' Summary only lists rooms, not their items.
                   Assert.DoesNotContain("Toaster", text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FloridaStatementMadeAtTheFirstStartIsExportedAndPrintedInThatRun()
        Ui.Run(Sub()
                   Dim project As clsProperty = Data.MakeProject("Elm", "Kitchen")
                   ' The statement name is saved on the property before it is opened, so it is in
                   ' place from the project's first load.
                   project.OpeningStatement = "Florida Fraud Statement"
                   project.Save()
                   Data.AddItem("Elm", 1, "Kitchen", 0, "Toaster", 40)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Dim xml As String = Path.Combine(myPath, "Elm.xml")
                   Ui.Answer(Sub(f As Form)
                                 ' Browse is answered with the XML path, and the backup's message
                                 ' with OK.
                                 CType(f, frmExport).btnBrowse.PerformClick()
                                 CType(f, frmExport).btnBackUp.PerformClick()
                                 f.Close()
                             End Sub, Ui.Choose(xml), Ui.Press("OK"))
                   main.DataBackupToolStripMenuItem.PerformClick()
                   Dim exported As String = File.ReadAllText(xml)
                   ' The export holds the statement's full text rather than the name saved on the
                   ' property, and the PDF below must hold it too.
                   Assert.Contains("Pursuant to s. 817.234", exported)
                   ' The room name and the first item number run together with no whitespace
                   ' between them in the export.
                   Assert.Contains("<RoomName>Kitchen<Item>0", exported)
                   Dim pdf As String = Path.Combine(myPath, "Elm.pdf")
                   mySettings.PDFSave = pdf
                   Print(main, Sub(f As Form) CType(f, frmPrintPDF).btnPDF.PerformClick())
                   Assert.Contains("Pursuant to s. 817.234", PdfText(pdf))
               End Sub)
    End Sub

    <Fact>
    Public Sub PdfReportKeepsRowsColumnsAndPicturesApartAndFourPicturesOnOnePage()
        Ui.Run(Sub()
                   Data.MakeReportProject(0)
                   ' A Kitchen item whose action wraps below its description, a Make/Model that fills its
                   ' column, and a room of four pictures, one of them wide.
                   Dim sofa As clsItem = Data.AddItem("Elm", 1, "Kitchen", 2, "Sofa", 10)
                   sofa.ActionDesc = "Pack out first then pack in again"
                   sofa.Make = "Whirlpool"
                   sofa.Model = "WX1234567"
                   Dim kitchen As New clsRoom
                   kitchen.DataPath = myPath & "\P_Elm\R_0001_Kitchen"
                   ' A room pointed at the Kitchen folder writes the Sofa's new action, make and
                   ' model there.
                   kitchen.SaveItem(sofa)
                   Data.AddItem("Elm", 1, "Kitchen", 3, "Chair", 10)
                   Dim photos As New clsRoom
                   ' A third room, Photos, is made by hand with its folder, then four items each
                   ' with its own JPEG.
                   photos.DataPath = myPath & "\P_Elm\R_0003_Photos"
                   CreateFolder(photos.DataPath)
                   For i As Integer = 0 To 3
                       Dim item As clsItem = Data.AddItem("Elm", 3, "Photos", i, "Photo" & i, 5)
                       item.PictureFile = Data.MakePicture(myPath & "\P_Elm\photo" & i & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                       photos.SaveItem(item)
                   Next
                   ' photo0 is overwritten with a 320 × 90 bitmap after its item points at it,
                   ' making that item's picture wide.
                   Using wide As New Bitmap(320, 90)
                       wide.Save(Path.GetFullPath(myPath & "\P_Elm\photo0.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
                   End Using
                   Dim main As frmMain = Data.OpenProject("Elm")
                   Dim pdf As String = Path.Combine(myPath, "Elm.pdf")
                   mySettings.PDFSave = pdf
                   ' Serial is not printed, so its width goes to Description alone.
                   Print(main, Sub(f As Form)
                                   Dim report As frmPrintPDF = CType(f, frmPrintPDF)
                                   report.lstColumns.SetItemChecked(5, False)
                                   report.chkIncludePictures.Checked = True
                                   report.btnPDF.PerformClick()
                               End Sub)
                   Dim words As List(Of Tuple(Of String, Double, Double)) = PdfWords(pdf)
                   Dim at As Func(Of String, Tuple(Of String, Double, Double)) = Function(w) words.First(Function(x) x.Item1 = w)
                   ' pdftotext's y grows downward, so Chair, on the next row, must start below the
                   ' last word of the wrapped action.
                   Assert.True(at("Chair").Item3 > at("again").Item3, "the next row starts below the wrapped action")
                   ' Make and Model share a left edge, so the model sits below the make in its own
                   ' column instead of running past it.
                   Assert.Equal(at("Whirlpool").Item2, at("WX1234567").Item2)
                   Dim pages() As String = PdfText(pdf).Split(ChrW(12))
                   ' Exactly one page holds both PICTURES and the Photos room, so the room's four
                   ' pictures fit on one page.
                   Assert.Equal(1, pages.Count(Function(p) p.Contains("PICTURES") AndAlso p.Contains("Photos")))
                   ' The room list refers to that pictures page by its number.
                   Assert.Matches("Photos +\(Pictures on page \d+\)", PdfText(pdf))
                   ' The wide picture is drawn no wider than its column of 336 points: 320 pixels at 69 ppi or more.
                   Dim start As New ProcessStartInfo("pdfimages", "-list """ & pdf & """")
                   start.UseShellExecute = False
                   start.RedirectStandardOutput = True
                   Using lister As Process = Process.Start(start)
                       ' In pdfimages -list output, field 3 is the width in pixels and field 12
                       ' the horizontal ppi; lines with fewer fields are skipped, and the image
                       ' 320 pixels wide is the wide picture.
                       Dim wide() As String = lister.StandardOutput.ReadToEnd().Split(ChrW(10)).Select(Function(l) l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)).First(Function(c) c.Length > 12 AndAlso c(3) = "320")
                       ' At 69 ppi, 320 pixels span 320 / 69 × 72 ≈ 334 points, within the
                       ' 336-point column; a higher ppi draws it narrower still.
                       Assert.True(CInt(wide(12)) >= 69, "the wide picture stays in its column")
                   End Using
               End Sub)
    End Sub

    ''' <summary>Runs the Excel export from the report window and opens the workbook it saved.</summary>
    Private Function ExportToExcel(ByVal Main As frmMain, ByVal SummaryOnly As Boolean) As NPOI.XSSF.UserModel.XSSFWorkbook
        ' One second is taken off so a workbook written in the same second as this line still
        ' counts as new.
        Dim before As Date = Now.AddSeconds(-1)
        Print(Main, Sub(f As Form)
                        CType(f, frmPrintPDF).chkSummaryOnly.Checked = SummaryOnly
                        CType(f, frmPrintPDF).btnExcel.PerformClick()
                        f.Close()
                    End Sub)
        ' The newest SelnoLin_*.xlsx in the temp folder written since then is taken as this
        ' export's workbook; Last throws if none was written.
        Dim saved As FileInfo = New DirectoryInfo(Path.GetTempPath()).GetFiles("SelnoLin_*.xlsx").Where(Function(x) x.LastWriteTime >= before).OrderBy(Function(x) x.LastWriteTime).Last()
        Return New NPOI.XSSF.UserModel.XSSFWorkbook(saved.FullName)
    End Function

    Private Function Cell(ByVal Book As NPOI.XSSF.UserModel.XSSFWorkbook, ByVal Sheet As String, ByVal Row As Integer, ByVal Column As Integer) As NPOI.SS.UserModel.ICell
        ' Row and Column are 1-based, as the sheet labels them, while NPOI counts from 0.
        Return Book.GetSheet(Sheet).GetRow(Row - 1).GetCell(Column - 1)
    End Function

    <Fact>
    Public Sub ExcelExportHasTheSummaryAndOneSheetPerRoomWithFormulas()
        Ui.Run(Sub()
                   Data.MakeReportProject(0)
                   Dim main As frmMain = Data.OpenProject("Elm")
                   ' An item added in the grid is exported without reopening the project.
                   Data.SelectRoom(main, "Den")
                   ' Den's row 1 is the new row, so typing a description there makes Den's second
                   ' item.
                   Data.EditCell(main, 1, "Desc", "Study desk")
                   Dim book As NPOI.XSSF.UserModel.XSSFWorkbook = ExportToExcel(main, False)
                   ' Items start on sheet row 12, so Den's second item lands on row 13 and the
                   ' total on row 15 sums L12:L13.
                   Assert.Equal("Study desk", Cell(book, "Den", 13, 4).StringCellValue)
                   Assert.Equal("SUM(L12:L13)", Cell(book, "Den", 15, 12).CellFormula)
                   Assert.Equal({"Summary", "Kitchen", "Den"}, Enumerable.Range(0, book.NumberOfSheets).Select(Function(n) book.GetSheetName(n)).ToArray())
                   Assert.Equal("Pat Doe", Cell(book, "Summary", 1, 5).StringCellValue)
                   Assert.Equal("Claim Number : CLM-9", Cell(book, "Summary", 1, 7).StringCellValue)
                   Assert.Equal("Kitchen", Cell(book, "Summary", 12, 1).StringCellValue)
                   ' Kitchen's summary row holds 2 items and 266 in column C, and column E is
                   ' worked out as C − D.
                   Assert.Equal(2.0, Cell(book, "Summary", 12, 2).NumericCellValue)
                   Assert.Equal(266.0, Cell(book, "Summary", 12, 3).NumericCellValue, 2)
                   Assert.Equal("C12-D12", Cell(book, "Summary", 12, 5).CellFormula)
                   Assert.Equal("SUM(C12:C13)", Cell(book, "Summary", 15, 3).CellFormula)
                   Assert.True(Cell(book, "Summary", 15, 3).CellStyle.GetFont(book).IsBold)
                   Assert.True(Cell(book, "Summary", 10, 1).CellStyle.GetFont(book).IsItalic)
                   ' Money cells use a dollar format with thousands separators, and text shows as
                   ' it is.
                   Assert.Equal("$###,0.00;@", Cell(book, "Summary", 12, 3).CellStyle.GetDataFormatString())
                   Assert.Equal("Toaster" & vbLf & "Bought in Paris", Cell(book, "Kitchen", 12, 4).StringCellValue.Replace(vbCr, ""))
                   Assert.Equal("Kettle", Cell(book, "Kitchen", 13, 4).StringCellValue)
                   Assert.Equal("Life Expectancy", Cell(book, "Kitchen", 10, 7).StringCellValue)
                   ' Row 12, the Toaster, is taxed, so its replace formula adds 8% of I × B; row
                   ' 13, the Kettle, is not, so it is I × B alone.
                   Assert.Equal("(I12*B12)+((I12*B12)*0.08)", Cell(book, "Kitchen", 12, 10).CellFormula)
                   Assert.Equal("I13*B13", Cell(book, "Kitchen", 13, 10).CellFormula)
                   Assert.Equal("SUM(L12:L13)", Cell(book, "Kitchen", 15, 12).CellFormula)
                   book = ExportToExcel(main, True)
                   ' Summary only makes a single sheet, named Summary.
                   Assert.Equal(1, book.NumberOfSheets)
                   Assert.Equal("Summary", book.GetSheetName(0))
               End Sub)
    End Sub

End Class
