' Builds a landscape Letter PDF report of the current property with PdfSharp. The report has a
' project details page, a room summary, item detail pages for each room and optional picture
' pages. The same figures can instead go to an Excel workbook through late-bound COM.
' MakePDFReport renders the whole report twice: the first pass records the pages each room's
' pictures land on, so the second pass can cite them in room titles. NewPage sets the margins and
' page number that every drawing routine reads. NewDetailLine and NewSummaryLine advance y and
' start a fresh page, with Footer and Header, once y nears yMax.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.IO
Imports Brushes = PdfSharp.Drawing.XBrushes
Imports Pens = PdfSharp.Drawing.XPens

Public Class frmPrintPDF

    ''' <summary>
    ''' Fonts are built once per form and shared by every page. Detail rows use the 8-point regular
    ''' face, and the opening statement is wrapped and drawn in the Courier face.
    ''' </summary>
    Private FontItalic As New XFont("Verdana", 10, XFontStyle.Italic)
    Private FontSmallItalic As New XFont("Verdana", 8, XFontStyle.Italic)
    Private FontSmallerItalic As New XFont("Verdana", 6, XFontStyle.Italic)
    Private FontReg As New XFont("Verdana", 10, XFontStyle.Regular)
    Private FontSmallReg As New XFont("Verdana", 8, XFontStyle.Regular)
    Private FontSmallerReg As New XFont("Verdana", 6, XFontStyle.Regular)
    Private FontSmallUnderline As New XFont("Verdana", 8, XFontStyle.Underline)
    Private FontSmallBoldItalic As New XFont("Verdana", 8, XFontStyle.BoldItalic)
    Private FontUnderline As New XFont("Verdana", 10, XFontStyle.Underline)
    Private FontLargeBold As New XFont("Verdana", 12, XFontStyle.Bold)
    Private FontBold As New XFont("Verdana", 10, XFontStyle.Bold)
    Private FontSmallBold As New XFont("Verdana", 8, XFontStyle.Bold)
    Private FontCourier As New XFont("Courier New", 8, XFontStyle.Regular)


    ''' <summary>
    ''' True during the first pass of MakePDFReport. On that pass RoomDetails clears each room's
    ''' picture page numbers so Pictures can record fresh ones.
    ''' </summary>
    Private IsLayoutPrint As Boolean
    ''' <summary>
    ''' Captured when the form is created, so every footer in one report shows the same printed
    ''' time.
    ''' </summary>
    Private PrintTime As Date = Now
    ''' <summary>
    ''' NewPage increments it and each pass resets it to zero. Header prints it, and SummaryHeadings
    ''' and DetailHeadings copy it into ColumnHeadingsPage.
    ''' </summary>
    Private PageNumber As Integer = 0
    ''' <summary>
    ''' Name of the room being printed. RoomDetails and Pictures set it, and the heading routines
    ''' record it.
    ''' </summary>
    Private RoomName As String = ""
    ''' <summary>
    ''' Page and room on which column headings were last drawn. RoomDetails compares them with
    ''' PageNumber and RoomName so headings are not drawn twice for one room on one page.
    ''' </summary>
    Private ColumnHeadingsPage As Integer = 0
    Private ColumnHeadingsRoom As String = ""
    Private colRoomTotals As New Collection
    ''' <summary>
    ''' Ordered clsPrintColumn entries that SetColumnOffsets builds from the checked list entries.
    ''' DetailHeadings and RoomDetails walk it in insertion order.
    ''' </summary>
    Private colPrintColumns As New Collection
    Private iLine As Integer = 0
    ''' <summary>
    ''' Copied from myStatement.AllPages on each pass. When set, Footer draws the statement on every
    ''' page instead of ProjectDetails drawing it once.
    ''' </summary>
    Private bStatementAllPages As Boolean = False
    ''' <summary>
    ''' Lowest baseline allowed before a page break. ProjectDetails sets it to bottom_margin minus
    ''' 75, and OpeningStatement lowers it further when the statement repeats on every page.
    ''' </summary>
    Private yMax As Integer = 0
    ''' <summary>
    ''' yTop is the baseline of the current item row, and yEnd is the lowest baseline any of its
    ''' wrapped columns reached. RoomDetails and NewDetailLine share both across calls.
    ''' </summary>
    Private yTop As Integer = 0
    Private yEnd As Integer = 0
    ''' <summary>
    ''' Margins in points, recomputed by NewPage for every page from that page's size.
    ''' </summary>
    Private left_margin As Integer = 0
    Private right_margin As Integer = 0
    Private top_margin As Integer = 0
    Private bottom_margin As Integer = 0

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends a page, makes it Letter landscape, places each margin 30 points in from its edge and
    ''' increments PageNumber. For example, if the page reports 792 by 612 points, right_margin is
    ''' 762 and bottom_margin is 582.
    ''' </summary>
    Public Function NewPage(ByRef document As PdfDocument) As PdfPage

        Dim page As PdfPage
        page = document.AddPage()
        page.Size = PageSize.Letter
        page.Orientation = PageOrientation.Landscape
        left_margin = 30
        right_margin = page.Width.Value - 30
        top_margin = 30
        bottom_margin = page.Height.Value - 30
        PageNumber += 1
        Return page
    End Function

    ''' <summary>
    ''' Builds the report in two passes and saves the last document built to FileName, or to the
    ''' path in txtPDFSave when FileName is empty, then returns that path. The form is disabled
    ''' while it runs so a second build cannot start.
    ''' </summary>
    Public Function MakePDFReport(ByVal FileName As String) As String

        Dim document As PdfDocument

        Me.Enabled = False
        ' Both passes draw the same pages. The picture reference added on the second pass changes
        ' only the room title's text, not where anything falls, so the page numbers recorded on
        ' the first pass stay valid.
        For n As Integer = 0 To 1
            IsLayoutPrint = (n = 0)  ' This is a layout print on the first pass
            document = New PdfDocument
            document.Info.Title = "SelnoLin Project"
            ' Per-pass state is reset so page numbering and heading tracking start over in the new
            ' document.
            PageNumber = 0
            ColumnHeadingsPage = 0
            ColumnHeadingsRoom = ""
            iLine = 0
            If Not myStatement Is Nothing Then
                bStatementAllPages = myStatement.AllPages
            End If

            If chkPicturesOnly.Checked Then
                ProjectDetails(document)
                Pictures(document)

            Else
                ProjectDetails(document)
                ' Columns are laid out once, on the first pass and after ProjectDetails, because
                ' SetColumnOffsets reads the margins NewPage has just set. It also adds to
                ' colPrintColumns, which is not cleared between passes.
                If n = 0 Then SetColumnOffsets()
                Summary(document)
                ' With summary only, the loop ends during the first pass, so that first document
                ' is the one saved.
                If chkSummaryOnly.Checked Then Exit For
                ' The progress group shows only while room details and pictures are built.
                grpProgress.Visible = True
                RoomDetails(document)
                If chkIncludePictures.Checked Then Pictures(document)
                grpProgress.Visible = False
            End If
        Next

        Try
            ' The chosen path is stored in the application settings before the save is attempted.
            If FileName.Length = 0 Then FileName = txtPDFSave.Text
            mySettings.PDFSave = txtPDFSave.Text
            mySettings.Save()
            ' Any failure while removing an existing file is ignored, which leaves document.Save
            ' to raise the error that the outer handler reports.
            Try
                File.Delete(FileName)
            Catch ex As Exception
            End Try
            document.Save(FileName)
        Catch ex As Exception
            MsgBox("Failed to create PDF Report. Error : " & ex.Message)
        End Try
        ' The path is returned whether or not the save succeeded.
        MakePDFReport = FileName
        Me.Enabled = True

    End Function

    ''' <summary>
    ''' Draws the first page: the header, then label and value pairs for customer, address, policy,
    ''' claim, loss date, adjuster and tax rate. Each pair sits in its own Try, so a missing
    ''' property value skips only that line. y advances even when a line is skipped, so each row
    ''' keeps a fixed place on the page.
    ''' </summary>
    Private Sub ProjectDetails(ByRef document As PdfDocument)

        Dim x As Integer = 0, y As Integer = 0, y1 As Integer = 50
        Dim page As PdfPage, gfx As XGraphics
        Dim format As New XStringFormat

        format.Alignment = XStringAlignment.Far
        format.LineAlignment = XLineAlignment.BaseLine
        page = NewPage(document)
        gfx = XGraphics.FromPdfPage(page)

        ' Header hands back x at the left margin and y just below the header band.
        Header(page, gfx, "PROJECT DETAILS", x, y)

        x = left_margin
        y += 15
        y1 = 200
        ' Sets the page-break line for every later page, so Summary and RoomDetails rely on this
        ' routine running first.
        yMax = bottom_margin - 75

        y += 30
        Try
            ' Labels go at the left margin and values at a fixed x of 200, which is held in y1.
            gfx.DrawString("Customer", FontReg, Brushes.Black, x, y)
            gfx.DrawString(myProperty.PolicyHolder, FontBold, Brushes.Black, y1, y)
        Catch
        End Try

        y += 30
        Try
            gfx.DrawString("Primary Address", FontReg, Brushes.Black, x, y)
            gfx.DrawString(myProperty.Address, FontBold, Brushes.Black, y1, y)
        Catch ex As Exception
        End Try

        y += 15
        Try
            Dim AddressLine As String

            ' When City is empty a space replaces the comma separator, so the line never starts
            ' with a comma.
            AddressLine = myProperty.City & IIf(Len(myProperty.City) > 0, ", ", " ") & myProperty.State & " " & myProperty.ZIP
            gfx.DrawString(AddressLine, FontBold, Brushes.Black, y1, y)
        Catch
        End Try

        y += 30
        Try
            If myProperty.PolicyNumber.Length > 0 Then
                gfx.DrawString("Policy Number : ", FontReg, Brushes.Black, x, y)
                gfx.DrawString(myProperty.PolicyNumber, FontBold, Brushes.Black, y1, y)
            End If
        Catch ex As Exception
        End Try

        y += 15
        Try
            ' The claim number is trimmed before the test, so a value made only of spaces prints
            ' nothing.
            If Trim(myProperty.ClaimNumber).Length > 0 Then
                gfx.DrawString("Claim Number : ", FontReg, Brushes.Black, x, y)
                gfx.DrawString(myProperty.ClaimNumber, FontBold, Brushes.Black, y1, y)
            End If
        Catch ex As Exception
        End Try

        y += 15
        ' The date of loss prints only alongside a claim number. The Nothing check guards the
        ' Length call, which sits outside any Try.
        If Not myProperty.LossDate Is Nothing Then
            If Trim(myProperty.ClaimNumber).Length > 0 And myProperty.LossDate.Length > 0 Then
                gfx.DrawString("Date of Loss : ", FontReg, Brushes.Black, x, y)
                gfx.DrawString(myProperty.LossDate, FontBold, Brushes.Black, y1, y)
            End If
        End If

        y += 15
        Try
            If myProperty.Adjuster.Length > 0 Then
                gfx.DrawString("Adjuster : ", FontReg, Brushes.Black, x, y)
                gfx.DrawString(myProperty.Adjuster, FontBold, Brushes.Black, y1, y)
            End If
        Catch ex As Exception
        End Try

        y += 15
        Try
            ' The tax rate prints as stored followed by a percent sign, and only when it is
            ' positive.
            If myProperty.TaxRate > 0 Then
                gfx.DrawString("Sales Tax Rate : ", FontReg, Brushes.Black, x, y)
                gfx.DrawString(CStr(myProperty.TaxRate) & "%", FontBold, Brushes.Black, y1, y)
            End If
        Catch ex As Exception
        End Try
        ' When the statement repeats on all pages, Footer draws it, so it is not drawn here as
        ' well.
        If Not bStatementAllPages Then OpeningStatement(gfx)
        Footer(page, gfx)
        page.Close()

    End Sub

    ''' <summary>
    ''' Reads the chosen statement text from the S_Statements folder under myPath and draws it in
    ''' Courier so its last line sits just above the footer band. A read failure leaves the text
    ''' empty, which still reserves one line. Lines split only on CRLF, and PrintWithWordWrap wraps
    ''' each one to the printable width.
    ''' </summary>
    Private Sub OpeningStatement(ByRef gfx As XGraphics)

        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim sStatement As String = ""
        Dim StatementLines() As String
        Dim objReader As StreamReader
        Dim sFilename As String
        Dim n As Integer

        If myStatement Is Nothing Then Exit Sub
        x = left_margin
        Try
            sFilename = myPath & "\S_Statements\" & myStatement.Name & ".stx"
            ' Statements meant for all pages are stored under the same name with a caret prefix.
            If myStatement.AllPages Then sFilename = myPath & "\S_Statements\^" & myStatement.Name & ".stx"
            objReader = New StreamReader(sFilename)
            sStatement = objReader.ReadToEnd()
            objReader.Dispose()
        Catch
        End Try
        ' Find the line of the final signature
        StatementLines = Split(sStatement, vbCrLf)
        ' Reserves 10 points per line above bottom_margin minus 60. For example, five lines with
        ' bottom_margin 582 start at y 472. When the statement repeats on every page, yMax becomes
        ' 457 so detail rows stop above it.
        y = bottom_margin - 60 - 10 * (UBound(StatementLines) + 1)
        If bStatementAllPages Then yMax = y - 15
        For n = 0 To UBound(StatementLines)
            PrintWithWordWrap(gfx, StatementLines(n), x, y)
        Next

    End Sub

    ''' <summary>
    ''' Breaks statement text into exactly five slots. A slot ends at each line feed or, once it
    ''' passes 250 characters, at the last space seen. Every slot is followed by a |, so the result
    ''' always has five fields. For example, "a", a line feed, then "b" gives "a |b||||".
    ''' </summary>
    Private Function SplitStatement(ByVal StatementText As String) As String

        Dim y As Integer, Prior As Integer
        Dim sText As String
        Dim Lines() As String
        Dim n As Integer
        Dim m As Integer

        SplitStatement = ""
        sText = ""
        Lines = New String(4) {}
        y = 0
        Prior = 0
        For y = 0 To 4
            Lines(y) = ""
        Next
        y = 0
        For n = 1 To Len(StatementText)
            If Mid(StatementText, n, 1) = vbLf Then
                Lines(y) = sText & " "
                ' Once the fifth slot is reached y stays at 4, so any further line overwrites that
                ' last slot.
                If y < 4 Then y += 1
                sText = ""
            Else
                sText = sText & Mid(StatementText, n, 1)
            End If
            If Mid(StatementText, n, 1) = " " Then
                Prior = Len(sText)
            End If
            If Len(sText) > 250 Then
                If Prior > 0 Then
                    Lines(y) = Mid(sText, 1, Prior)
                    If y < 4 Then y += 1
                    sText = ""
                    ' After a break at a space, n is set to the total length of the stored slots,
                    ' so the scan resumes at the first character not yet placed. Each slot's
                    ' length includes its trailing space or the space that stands in for its line
                    ' feed.
                    n = 0
                    For m = 0 To 4
                        n += Len(Lines(m))
                    Next
                    Prior = 0
                Else
                    Lines(y) = sText
                    If y < 4 Then y += 1
                    sText = ""
                    Prior = 0
                End If
            End If
        Next
        If Len(sText) > 0 Then Lines(y) = sText
        y = 0
        Do
            SplitStatement = SplitStatement & Lines(y) & "|"
            y += 1
        Loop While y < 5

    End Function

    ''' <summary>
    ''' Wraps one statement line in Courier to the printable width. It breaks at the last space
    ''' before the text from iStart would overflow, draws each piece and moves y down 8 points per
    ''' piece. y is ByRef, so OpeningStatement's next line continues below.
    ''' </summary>
    Private Sub PrintWithWordWrap(ByRef gfx As XGraphics, ByVal PL As String, ByRef x As Integer, ByRef y As Integer)

        Dim n As Integer = 0, n1 As Integer
        Dim m As Integer = 0
        Dim Lines(0) As String

        n1 = 0
        Dim iStart As Integer = 1
        For i As Integer = 1 To PL.Length
            If Mid(PL, i, 1) = " " Then
                m = n
                n = i
                ' Measures the text from the current line start up to, but not including, this
                ' space.
                Dim size As XSize = gfx.MeasureString(Mid(PL, iStart, i - iStart), FontCourier)
                If size.Width > right_margin - left_margin Then
                    ReDim Preserve Lines(n1)
                    ' The break falls at the previous space m, so the word that caused the
                    ' overflow starts the next line.
                    Lines(n1) = Trim(Mid(PL, iStart, m - iStart))
                    iStart = m + 1
                    n1 += 1
                End If
            End If
        Next
        ' Whatever follows the last break becomes the final line, so a line with no spaces is
        ' drawn whole.
        ReDim Preserve Lines(n1)
        Lines(n1) = Trim(Mid(PL, iStart))

        For k As Integer = 0 To UBound(Lines)
            gfx.DrawString(Lines(k), FontCourier, Brushes.Black, x, y)
            y += 8
        Next
    End Sub

    ''' <summary>
    ''' Draws the summary column headings between two light rules. They are right-aligned at the
    ''' same x positions Summary uses for its figures, and this page and room are recorded as having
    ''' headings.
    ''' </summary>
    Private Sub SummaryHeadings(ByRef page As PdfPage, ByRef gfx As XGraphics, ByRef x As Integer, ByRef y As Integer)

        Dim Format As New XStringFormat

        Format.Alignment = XStringAlignment.Far
        Format.LineAlignment = XLineAlignment.BaseLine

        y += 5
        gfx.DrawLine(Pens.LightGray, left_margin, y - 10, right_margin, y - 10)

        gfx.DrawString("Room", FontSmallBoldItalic, Brushes.Black, x, y)
        gfx.DrawString("Items", FontSmallBoldItalic, Brushes.Black, x + 350, y, Format)
        gfx.DrawString("Replacement Cost", FontSmallBoldItalic, Brushes.Black, x + 450, y, Format)
        gfx.DrawString("Depreciation", FontSmallBoldItalic, Brushes.Black, x + 600, y, Format)
        gfx.DrawString("Actual Cash Value", FontSmallBoldItalic, Brushes.Black, right_margin, y, Format)
        gfx.DrawLine(Pens.LightGray, left_margin, y + 5, right_margin, y + 5)
        ColumnHeadingsPage = PageNumber
        ColumnHeadingsRoom = RoomName
    End Sub

    ''' <summary>
    ''' Draws two-line detail headings at each column's x, with Heading1 10 points above Heading2.
    ''' Money columns are right-aligned on their x to match the right-aligned figures RoomDetails
    ''' prints there, and all other headings start at x.
    ''' </summary>
    Private Sub DetailHeadings(ByRef page As PdfPage, ByRef gfx As XGraphics, ByRef x As Integer, ByRef y As Integer)

        Dim Format As New XStringFormat

        Format.Alignment = XStringAlignment.Far
        Format.LineAlignment = XLineAlignment.BaseLine

        y += 5
        gfx.DrawLine(Pens.LightGray, left_margin, y - 10, right_margin, y - 10)
        y += 10
        ' Print the column headings
        For Each PC As clsPrintColumn In colPrintColumns
            ' The match is on the Heading2 text, so renaming a heading in SetColumnOffsets also
            ' changes its alignment here and what RoomDetails prints under it.
            Select Case PC.Heading2
                ' Print on this line
                Case "Price", "Cost", "Dep'n", "Value"
                    gfx.DrawString(PC.Heading1, FontSmallBoldItalic, Brushes.Black, PC.x, y - 10, Format)
                    gfx.DrawString(PC.Heading2, FontSmallBoldItalic, Brushes.Black, PC.x, y, Format)

                Case Else
                    gfx.DrawString(PC.Heading1, FontSmallBoldItalic, Brushes.Black, PC.x, y - 10)
                    gfx.DrawString(PC.Heading2, FontSmallBoldItalic, Brushes.Black, PC.x, y)
            End Select
        Next
        gfx.DrawLine(Pens.LightGray, left_margin, y + 5, right_margin, y + 5)
        ColumnHeadingsPage = PageNumber
        ColumnHeadingsRoom = RoomName
    End Sub

    ''' <summary>
    ''' Draws the shaded header band. It holds the company logo scaled to fit 250 by 50 points, the
    ''' company name and info lines beside it, and the property name, title and page number
    ''' right-aligned at the top. On return x is the left margin and y is the baseline just below
    ''' everything drawn, and callers start their content there.
    ''' </summary>
    Private Sub Header(ByRef page As PdfPage, ByRef gfx As XGraphics, ByVal Title As String, ByRef x As Integer, ByRef y As Integer)

        Dim y2 As Integer
        Dim format As New XStringFormat

        format.Alignment = XStringAlignment.Far
        format.LineAlignment = XLineAlignment.BaseLine

        Dim img As XImage
        img = Nothing
        Dim pWidth As Integer = 0, pHeight As Integer = 0
        If Not myCompanyInfo Is Nothing Then
            Try
                img = XImage.FromFile(myCompanyInfo.DataPath & "\" & myCompanyInfo.ImagePath)
                pWidth = img.PointWidth
                pHeight = img.PointHeight
                ' Scale the image to fit inside 250 x 50
                Dim scale As Double = 0
                ' Width is fitted first and then height, each keeping the aspect ratio. For
                ' example, a 500 by 100 logo becomes 250 by 50, and 200 by 80 becomes 125 by 50.
                If pWidth > 250 Then
                    scale = pWidth / 250
                    pWidth = pWidth / scale
                    pHeight = pHeight / scale
                End If
                If pHeight > 50 Then
                    scale = pHeight / 50
                    pWidth = pWidth / scale
                    pHeight = pHeight / scale
                End If
            Catch
            End Try
        End If
        ' Set y at the bottom of the logo and x to the right of the logo or at the left margin if no logo
        If pWidth > 0 Then
            ' For example, a 250-point-wide logo puts the company text at x 300.
            x = pWidth + left_margin + 20
        Else
            x = left_margin
        End If
        If pHeight > 0 Then
            ' For example, a 50-point-high logo gives y 95 with top_margin 30.
            y = pHeight + top_margin + 15
        Else
            y = top_margin + 25
        End If
        ' Set y2 at the end of the company's address
        y2 = top_margin + 10
        Try
            Dim cLines() As String
            Dim n As Integer

            ' Each info line adds 10 points to the band. If myCompanyInfo is Nothing, reading Info
            ' throws and the catch falls back to fixed band and y values.
            cLines = Split(myCompanyInfo.Info, vbCrLf)
            For n = 0 To UBound(cLines)
                y2 += 10
            Next
        Catch
            y2 = 60
            y = 75
        End Try
        ' The band is never shorter than the logo. For example, three info lines give y2 70, a
        ' 50-point logo raises that to 80, and the band is drawn 90 points high.
        If y2 < top_margin + pHeight Then y2 = top_margin + pHeight
        gfx.DrawRectangle(XBrushes.LightSteelBlue, 0, 0, page.Width, y2 + 10)

        If Not img Is Nothing Then 'Assume the logo is ok and try to print it
            Try
                gfx.DrawImage(img, left_margin, top_margin, pWidth, pHeight)
            Catch
            End Try
        End If
        Try
            Dim y1 As Integer
            Dim cLines() As String, m As Integer

            y1 = top_margin + 10
            gfx.DrawString(myCompanyInfo.CompanyName, FontBold, Brushes.Black, x, y1)
            cLines = Split(myCompanyInfo.Info, vbCrLf)
            For m = 0 To UBound(cLines)
                y1 += 10
                gfx.DrawString(cLines(m), FontSmallItalic, Brushes.Black, x, y1)
            Next
            ' Long company info pushes y below its last line so the page content does not overlap
            ' it.
            If y1 > y Then y = y1 + 15
        Catch
        End Try
        Try
            ' The Far alignment format right-aligns these three lines at the right margin.
            gfx.DrawString(myProperty.PropertyName, FontBold, Brushes.Black, right_margin, top_margin, format)
            gfx.DrawString(Title, FontBold, Brushes.Black, right_margin, top_margin + 10, format)
            gfx.DrawString("Page " & PageNumber, FontSmallItalic, Brushes.Black, right_margin, top_margin + 20, format)
        Catch
        End Try
        x = left_margin
        y += 15
        ' The logo is loaded from disk for every header and released here.
        If img IsNot Nothing Then img.Dispose()
        img = Nothing

    End Sub

    ''' <summary>
    ''' When the statement repeats on every page, draws it first. Then draws the shaded footer band
    ''' from 40 points above bottom_margin to the page bottom, with the claim number and policy
    ''' holder on the left and the print time on the right.
    ''' </summary>
    Private Sub Footer(ByRef page As PdfPage, ByRef gfx As XGraphics)

        Dim format As New XStringFormat

        format.Alignment = XStringAlignment.Far
        format.LineAlignment = XLineAlignment.BaseLine
        Dim y As Integer
        If bStatementAllPages Then OpeningStatement(gfx)
        y = bottom_margin
        gfx.DrawRectangle(XBrushes.LightSteelBlue, 0, y - 40, page.Width, page.Height)
        Try
            ' An empty claim number draws an empty string rather than a bare label.
            gfx.DrawString(IIf(myProperty.ClaimNumber.Length > 0, "Claim Number : " & myProperty.ClaimNumber, ""), FontSmallItalic, Brushes.Black, left_margin, y - 20)
            gfx.DrawString("Printed " & PrintTime, FontSmallItalic, Brushes.Black, right_margin, y - 20, format)
            gfx.DrawString(myProperty.PolicyHolder, FontSmallItalic, Brushes.Black, left_margin, y - 10)
        Catch
        End Try
        ' The credit line with the application version appears only once today is later than the
        ' date in My.Settings.ExcludeFooterExpiry.
        If Date.Today > My.Settings.ExcludeFooterExpiry Then gfx.DrawString("Estimate written using SelnoLin™ by SelreTia. Version " & My.Application.Info.Version.ToString, FontSmallItalic, Brushes.Black, right_margin, y - 10, format)

    End Sub

    ''' <summary>
    ''' Draws the summary page: one row per room with item count, replacement cost, depreciation and
    ''' actual cash value, then a rule and the property totals. NewSummaryLine moves to the next row
    ''' and starts a continuation page with headings when rows pass yMax.
    ''' </summary>
    Private Sub Summary(ByRef document As PdfDocument)
        Dim page As PdfPage, gfx As XGraphics
        Dim x As Integer = 0, y As Integer = 0
        Dim sFormat As New XStringFormat

        sFormat.Alignment = XStringAlignment.Far
        sFormat.LineAlignment = XLineAlignment.BaseLine

        page = NewPage(document)
        gfx = XGraphics.FromPdfPage(page)
        Header(page, gfx, "SUMMARY", x, y)
        gfx.DrawString("Summary", FontLargeBold, Brushes.Black, x, y)
        y += 15
        SummaryHeadings(page, gfx, x, y)
        y += 20
        For Each room As clsRoom In myProperty.Rooms
            gfx.DrawString(room.RoomName, FontReg, Brushes.Black, x, y)
            gfx.DrawString(room.colItems.Count, FontReg, Brushes.Black, x + 350, y, sFormat)
            ' The "c" format uses the current culture's currency style.
            gfx.DrawString(Format(room.ReplacementCost, "c"), FontReg, Brushes.Black, x + 450, y, sFormat)
            gfx.DrawString(Format(room.Depreciation, "c"), FontReg, Brushes.Black, x + 600, y, sFormat)
            gfx.DrawString(Format(room.ACV, "c"), FontReg, Brushes.Black, right_margin, y, sFormat)
            NewSummaryLine(document, gfx, page, x, y)
        Next
        ' Totals sit one row below the last room, under a rule that spans the number columns.
        y += 5
        gfx.DrawLine(Pens.LightGray, x + 350, y - 10, right_margin, y - 10)
        gfx.DrawString(Format(myProperty.ReplacementCost, "c"), FontReg, Brushes.Black, x + 450, y, sFormat)
        gfx.DrawString(Format(myProperty.Depreciation, "c"), FontReg, Brushes.Black, x + 600, y, sFormat)
        gfx.DrawString(Format(myProperty.ACV, "c"), FontReg, Brushes.Black, right_margin, y, sFormat)
        Footer(page, gfx)
        page.Close()
    End Sub

    ''' <summary>
    ''' Turns the checked entries of lstColumns into clsPrintColumn entries in colPrintColumns.
    ''' Columns with a FixedX keep that x, and the rest flow from the left margin, each starting
    ''' where the previous flowing column ended. For example, with everything checked and
    ''' left_margin 30, Item, Qty, Action, Description, Model and Serial start at 30, 60, 85, 145,
    ''' 355 and 415.
    ''' </summary>
    Private Sub SetColumnOffsets()

        ' Each position in this array matches list entry n. Heading2 is the key that RoomDetails
        ' and DetailHeadings use to pick what to draw, and the Value column takes right_margin at
        ' the moment this runs.
        Dim Columns = {New With {.Desc1 = "", .Desc2 = "Item", .Width = 30, .MaxLength = 0, .FixedX = -1}, _
                       New With {.Desc1 = "", .Desc2 = "Qty", .Width = 25, .MaxLength = 0, .FixedX = -1}, _
                       New With {.Desc1 = "", .Desc2 = "Action", .Width = 60, .MaxLength = 10, .FixedX = -1}, _
                       New With {.Desc1 = "", .Desc2 = "Description", .Width = 210, .MaxLength = 48, .FixedX = -1}, _
                       New With {.Desc1 = "Make", .Desc2 = "Model", .Width = 60, .MaxLength = 10, .FixedX = -1}, _
                       New With {.Desc1 = "", .Desc2 = "Serial #", .Width = 60, .MaxLength = 10, .FixedX = -1}, _
                       New With {.Desc1 = "", .Desc2 = "Condition", .Width = 0, .MaxLength = 0, .FixedX = 475}, _
                       New With {.Desc1 = "Purch", .Desc2 = "Price", .Width = 0, .MaxLength = 0, .FixedX = 585}, _
                       New With {.Desc1 = "Repl", .Desc2 = "Cost", .Width = 0, .MaxLength = 0, .FixedX = 640}, _
                       New With {.Desc1 = "", .Desc2 = "Dep'n", .Width = 0, .MaxLength = 0, .FixedX = 695}, _
                       New With {.Desc1 = "Actual Cash", .Desc2 = "Value", .Width = 0, .MaxLength = 0, .FixedX = right_margin}}
        Dim PriorX As Integer = -1, PriorWidth As Integer = 0
        Dim PC As clsPrintColumn, PC1 As clsPrintColumn

        ' The final list entry has no slot in Columns and never becomes a column.
        For n As Integer = 0 To lstColumns.Items.Count - 2
            If lstColumns.GetItemChecked(n) Then
                PC = New clsPrintColumn
                PC.Heading1 = Columns(n).Desc1
                PC.Heading2 = Columns(n).Desc2
                PC.MaxLength = Columns(n).MaxLength
                ' Fixed columns leave PriorX and PriorWidth alone, so any flowing column after
                ' them continues from the last flowing one.
                If Columns(n).FixedX >= 0 Then
                    PC.x = Columns(n).FixedX
                Else
                    If PriorX = -1 Then
                        PC.x = left_margin
                    Else
                        PC.x = PriorX + PriorWidth
                    End If
                    PriorX = PC.x
                    PriorWidth = Columns(n).Width
                End If

                ' An unchecked Action, Make/Model or Serial column hands its width and character
                ' limit to Description. For example, with Action unchecked, Description allows
                ' 48+10=58 characters and the next column starts 210+60=270 points after it.
                ' Make/Model and Serial absorb each other the same way when Description is not printed.
                Select Case n
                    Case 3
                        If Not lstColumns.GetItemChecked(2) Then
                            PC.MaxLength += Columns(2).MaxLength
                            PriorWidth += Columns(2).Width
                        End If
                        If Not lstColumns.GetItemChecked(4) Then
                            PC.MaxLength += Columns(4).MaxLength
                            PriorWidth += Columns(4).Width
                        End If
                        If Not lstColumns.GetItemChecked(5) Then
                            PC.MaxLength += Columns(5).MaxLength
                            PriorWidth += Columns(5).Width
                        End If
                    Case 4
                        If Not lstColumns.GetItemChecked(5) And Not lstColumns.GetItemChecked(3) Then
                            PC.MaxLength += Columns(5).MaxLength
                            PriorWidth += Columns(5).Width
                        End If
                    Case 5
                        If Not lstColumns.GetItemChecked(4) And Not lstColumns.GetItemChecked(3) Then
                            PC.MaxLength += Columns(4).MaxLength
                            PriorWidth += Columns(4).Width
                        End If
                    Case 6
                        ' Expected Life and Age
                        If myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Then
                            PC.Heading1 = "Expected"
                            PC.Heading2 = "Life"
                            PC1 = New clsPrintColumn
                            PC1.Heading2 = "Age"
                            PC1.x = 510
                            colPrintColumns.Add(PC1, "Age")
                        End If

                End Select
                ' The list entry serves as the collection key, so each entry can be added only
                ' once.
                colPrintColumns.Add(PC, lstColumns.Items(n))
            End If
        Next

    End Sub
    ''' <summary>
    ''' Prints one or more pages per room. Each room gets a title that cites its picture pages once
    ''' they are known, then the detail headings, one row per item across the chosen columns, and a
    ''' totals block. Each row starts at yTop, wrapped columns step down 10 points per line, and
    ''' yEnd keeps the deepest line so the next row begins below the tallest cell.
    ''' </summary>
    Private Sub RoomDetails(ByRef document As PdfDocument)

        Dim page As PdfPage
        Dim x As Integer = 0, y As Integer = 0
        Dim gfx As XGraphics
        Dim itemsRequired As Integer = 0
        Dim action As String
        Dim lines() As String
        Dim sFormat As New XStringFormat

        sFormat.Alignment = XStringAlignment.Far
        sFormat.LineAlignment = XLineAlignment.BaseLine

        ColumnHeadingsPage = 0
        ColumnHeadingsRoom = 0
        ' The progress bar maximum is the total number of items across all rooms.
        For Each room As clsRoom In myProperty.Rooms
            itemsRequired += room.colItems.Count
        Next
        prgPrint.Maximum = itemsRequired
        prgPrint.Value = 0
        Application.DoEvents()
        For Each room As clsRoom In myProperty.Rooms

            RoomName = room.RoomName

            ' If the PDF is a layout print then new pages will be needed
            If IsLayoutPrint Then
                ' Cleared so a room without pictures shows no page reference. Pictures overwrites
                ' these for each room it prints.
                room.FirstPicturePage = -1
                room.LastPicturePage = -1
            End If

            ' Create a new page
            page = NewPage(document)
            gfx = XGraphics.FromPdfPage(page)

            Header(page, gfx, "REPORT DETAIL", x, y)
            Dim usefont As XFont = FontSmallReg
            Dim n As Integer = 0

            Dim bDone As Boolean = False

            If Not bDone Then
                bDone = True
                action = room.RoomName
                ' The page numbers come from the previous pass's run of Pictures. One page reads
                ' "page N" and a span reads "pages N through M".
                If Not IsLayoutPrint And room.FirstPicturePage >= 0 Then
                    If room.LastPicturePage = room.FirstPicturePage Then
                        action = action & "     (Pictures on page " & room.FirstPicturePage & ")"
                    Else

                        action = action & "     (Pictures on pages " & room.FirstPicturePage & " through " & room.LastPicturePage & ")"
                    End If
                End If
                gfx.DrawString(action, FontLargeBold, Brushes.Black, x, y)
                NewDetailLine(document, gfx, page, RoomName, x, y, False, False)

                ' Headings are skipped only when they were already drawn on this page for this
                ' room.
                If Not ColumnHeadingsPage = PageNumber Or Not ColumnHeadingsRoom = RoomName Then
                    DetailHeadings(page, gfx, x, y)
                    NewDetailLine(document, gfx, page, RoomName, x, y, False, False)
                End If
            End If
            For Each item As clsItem In room.colItems
                ' yEnd starts at the row's top and grows as wrapped columns add lines.
                yTop = y
                yEnd = yTop
                For Each PC As clsPrintColumn In colPrintColumns
                    Select Case PC.Heading2
                        Case "Item"
                            ' Item numbers are shown one-based.
                            gfx.DrawString(item.Index + 1, usefont, Brushes.Black, PC.x, y)
                            yTop = y
                        Case "Qty"
                            gfx.DrawString(item.Qty, usefont, Brushes.Black, PC.x, yTop)
                        Case "Action"
                            ' WordWrap breaks at spaces within MaxLength characters and joins the
                            ' lines with |. For example, a three-line cell sets yEnd 20 points
                            ' below yTop.
                            lines = Split(WordWrap(gfx, item.ActionDesc, PC.MaxLength), "|")
                            y = yTop
                            For m As Integer = 0 To UBound(lines)
                                gfx.DrawString(lines(m), usefont, Brushes.Black, PC.x, y)
                                ' A continuation steps 10 points per wrapped line and may break
                                ' the page, which also resets yTop.
                                NewDetailLine(document, gfx, page, room.RoomName, x, y, True, False)
                                yEnd = yTop + 10 * UBound(lines)
                            Next
                        Case "Description"
                            lines = Split(WordWrap(gfx, item.Description, PC.MaxLength), "|")
                            y = yTop
                            For m As Integer = 0 To UBound(lines)
                                gfx.DrawString(lines(m), usefont, Brushes.Black, PC.x, y)
                                NewDetailLine(document, gfx, page, room.RoomName, x, y, True, False)
                                If yTop + 10 * UBound(lines) > yEnd Then yEnd = yTop + 10 * UBound(lines)
                            Next
                        Case "Model"
                            lines = Split(WordWrap(gfx, item.Make & " " & item.Model, PC.MaxLength), "|")
                            y = yTop
                            For m As Integer = 0 To UBound(lines)
                                gfx.DrawString(lines(m), usefont, Brushes.Black, PC.x, y)
                                NewDetailLine(document, gfx, page, room.RoomName, x, y, True, False)
                                If yTop + 10 * UBound(lines) > yEnd Then yEnd = yTop + 10 * UBound(lines)
                            Next
                        Case "Serial #"
                            lines = Split(WordWrap(gfx, item.SerialNo, PC.MaxLength), "|")
                            y = yTop
                            For m As Integer = 0 To UBound(lines)
                                gfx.DrawString(lines(m), usefont, Brushes.Black, PC.x, y)
                                NewDetailLine(document, gfx, page, room.RoomName, x, y, True, False)
                                If yTop + 10 * UBound(lines) > yEnd Then yEnd = yTop + 10 * UBound(lines)
                            Next
                        Case "Life"
                            gfx.DrawString(item.LifeExpectancy, usefont, Brushes.Black, PC.x, yTop)
                            ' List entry 11 decides whether non-blank notes print one line under
                            ' the life value.
                            If lstColumns.GetItemChecked(11) Then
                                If Len(Trim(item.Notes)) > 0 Then
                                    gfx.DrawString(item.Notes, usefont, Brushes.Black, PC.x, yTop + 10)
                                    If yTop + 10 > yEnd Then yEnd = yTop + 10
                                End If
                            End If
                        Case "Age"
                            gfx.DrawString(item.Age, usefont, Brushes.Black, PC.x, yTop)
                        Case "Condition"
                            gfx.DrawString(item.Condition, usefont, Brushes.Black, PC.x, yTop)
                        Case "Price"
                            gfx.DrawString(Format(item.PurchasePrice, "c"), usefont, Brushes.Black, PC.x, yTop, sFormat)
                        Case "Cost"
                            gfx.DrawString(Format(item.ReplacementCost, "c"), usefont, Brushes.Black, PC.x, yTop, sFormat)
                        Case "Dep'n"
                            gfx.DrawString(Format(item.Depreciation, "c"), usefont, Brushes.Black, PC.x, yTop, sFormat)
                        Case "Value"
                            gfx.DrawString(Format(item.ActualValue, "c"), usefont, Brushes.Black, PC.x, yTop, sFormat)
                    End Select
                    ' Later columns draw from yTop again, so y only carries the row's deepest line
                    ' forward to the end of the row.
                    y = yEnd
                Next
                n += 1
                ' Moves 10 points below the row's deepest line and breaks the page if needed.
                NewDetailLine(document, gfx, page, RoomName, x, y, True, False)
                Try
                    ' Progress updates sit in a Try so a failure in the UI does not stop the
                    ' report.
                    lblProgress.Text = "Building Report ... " & RoomName & " - Item " & CStr(n)
                    prgPrint.Value += 1
                    Application.DoEvents()
                Catch ex As Exception
                End Try

            Next
            ' Rooms with no items get no totals block.
            If n > 0 Then

                y += 5
                gfx.DrawLine(Pens.LightGray, left_margin, y - 10, right_margin, y - 10)
                y += 10
                gfx.DrawString("Totals - " & RoomName, FontSmallBold, Brushes.Black, x, y)
                gfx.DrawString(CStr(n) & " items", FontSmallBold, Brushes.Black, x + 200, y)
                For Each PC As clsPrintColumn In colPrintColumns
                    Select Case PC.Heading2
                        Case "Cost"
                            ' Room totals use the same fixed x values as the Cost, Dep'n and Value
                            ' columns, and print only when those columns are chosen.
                            gfx.DrawString(RJ(room.ReplacementCost), FontSmallBold, Brushes.Black, 640, y, sFormat)
                        Case "Dep'n"
                            gfx.DrawString(RJ(room.Depreciation), FontSmallBold, Brushes.Black, 695, y, sFormat)
                        Case "Value"
                            gfx.DrawString(RJ(room.ACV), FontSmallBold, Brushes.Black, right_margin, y, sFormat)
                    End Select
                Next
                gfx.DrawLine(Pens.LightGray, left_margin, y + 5, right_margin, y + 5)
                ' EndOfRoom suppresses a page break here, since Footer is drawn and this room's
                ' page is closed right after.
                NewDetailLine(document, gfx, page, RoomName, x, y, False, True)
            End If
            Footer(page, gfx)
            page.Close()

        Next

    End Sub

    ''' <summary>
    ''' Wraps text to a given width, measured in the given font, and also ends a line at each line
    ''' feed. A line feed right at the start of a line gives an empty line. Carriage returns are
    ''' stripped before drawing, y advances by the font size per line, and any error stops the
    ''' drawing silently.
    ''' </summary>
    Private Sub PrintWithWordWrap(ByRef gfx As XGraphics, ByVal PL As String, ByVal Width As Integer, ByRef x As Integer, ByRef y As Integer, ByVal UserPrintFont As XFont)

        Try
            Dim iAscii As Integer
            Dim n As Integer = 0, n1 As Integer
            Dim m As Integer = 1
            Dim Lines(0) As String
            Dim size As XSize

            n1 = 0
            Dim iStart As Integer = 1
            For i As Integer = 1 To PL.Length
                iAscii = Asc(Mid(PL, i, 1))
                If iAscii = 32 Then  ' Space
                    m = n
                    n = i
                    size = gfx.MeasureString(Mid(PL, iStart, iStart + i), UserPrintFont)
                    If size.Width > Width Then
                        ReDim Preserve Lines(n1)
                        Lines(n1) = Trim(Mid(PL, iStart, m - iStart))
                        iStart = m + 1
                        n1 += 1
                    End If
                ElseIf iAscii = 10 Then  ' New line
                    ' Delimit a line here
                    If i > iStart Then
                        ReDim Preserve Lines(n1)
                        Lines(n1) = Trim(Mid(PL, iStart, iStart + i))
                        iStart = i + 1
                        n1 += 1
                    End If
                    If i = iStart Then
                        ReDim Preserve Lines(n1)
                        Lines(n1) = ""
                        iStart = i + 1
                        n1 += 1
                    End If
                End If
            Next
            ReDim Preserve Lines(n1)
            Lines(n1) = Trim(Mid(PL, iStart))

            For k As Integer = 0 To UBound(Lines)
                Lines(k) = Replace(Lines(k), vbLf, "")
                Lines(k) = Replace(Lines(k), vbCr, "")
                If Lines(k) Is Nothing Then Lines(k) = ""
                gfx.DrawString(Lines(k), UserPrintFont, Brushes.Black, x, y)
                y += UserPrintFont.Size
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Wraps text to MaxLength characters, breaking at the last space within the limit or, if there
    ''' is none, hard at MaxLength. Returns the pieces trimmed and joined with |, and a MaxLength of
    ''' 0 returns an empty string. For example, "red leather sofa" with 10 gives "red|leather|sofa".
    ''' </summary>
    Private Function WordWrap(ByVal gfx As XGraphics, ByVal OriginalString As String, ByVal MaxLength As Integer) As String

        Dim n As Integer
        Dim str1() As String
        Dim n1 As Integer = 0
        Dim k As Integer
        Dim PriorString As String

        WordWrap = ""
        If MaxLength = 0 Then Exit Function
        n1 = 0
        ReDim str1(0)
        PriorString = Trim(OriginalString)
        Do
            If PriorString.Length > MaxLength Then
                For k = MaxLength To 1 Step -1
                    If Mid(PriorString, k, 1) = " " Then
                        Exit For
                    End If
                Next
                ReDim Preserve str1(n1)
                ' When no space is found, k has ended at 0 after the downward loop, so the piece
                ' is cut at exactly MaxLength.
                If k = 0 Then k = MaxLength
                If Trim(Mid(PriorString, 1, k)).Length > 0 Then
                    str1(n1) = Mid(PriorString, 1, k)
                    n1 += 1
                End If
                ' Keeps the remainder after the break and loops while any of it is left.
                PriorString = Mid(PriorString, k + 1, PriorString.Length - k + 1)
                If PriorString.Length > 0 Then Continue Do
            Else
                ' Remainders made only of spaces are dropped, so empty input returns an empty
                ' string.
                If Trim(PriorString).Length > 0 Then
                    ReDim Preserve str1(n1)
                    str1(n1) = PriorString
                End If
            End If
            Exit Do
        Loop

        PriorString = ""
        For n = 0 To UBound(str1)
            If PriorString.Length > 0 Then PriorString = PriorString & "|"
            PriorString = PriorString & Trim(str1(n))
        Next
        WordWrap = PriorString

    End Function

    ''' <summary>
    ''' Returns a new bitmap of the same size, drawn through a color matrix that sets red, green and
    ''' blue each to 0.3R + 0.59G + 0.11B and keeps alpha. The source image stays with the caller to
    ''' dispose. If drawing fails, the bitmap is returned as it stands.
    ''' </summary>
    Public Shared Function GrayScaleImage(ByVal ColorImage As System.Drawing.Image) As System.Drawing.Image

        Dim GrayScaleMap As New System.Drawing.Bitmap(ColorImage.Width, ColorImage.Height)

        Dim MapGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(GrayScaleMap)

        Try

            'double factors used to convert picture into grayscale
            Dim blueFactor As Double = 0.11
            Dim greenFactor As Double = 0.59
            Dim redFactor As Double = 0.3

            ' Each matrix row is one input channel's contribution to output red, green, blue,
            ' alpha and offset. Only the three color rows mix, so the output is gray; for example,
            ' pure red becomes 0.3 in every channel.
            Dim colorize As System.Drawing.Imaging.ColorMatrix = New System.Drawing.Imaging.ColorMatrix(New Single()() { _
                    New Single() {redFactor, redFactor, redFactor, 0, 0}, _
                    New Single() {greenFactor, greenFactor, greenFactor, 0, 0}, _
                    New Single() {blueFactor, blueFactor, blueFactor, 0, 0}, _
                    New Single() {0, 0, 0, 1, 0}, _
                    New Single() {0, 0, 0, 0, 1} _
                })

            Dim imageAttributes As System.Drawing.Imaging.ImageAttributes = New System.Drawing.Imaging.ImageAttributes

            imageAttributes.SetColorMatrix(colorize)

            MapGraphics.DrawImage(ColorImage, New System.Drawing.Rectangle(0, 0, ColorImage.Width, ColorImage.Height), 0, 0, ColorImage.Width, ColorImage.Height, System.Drawing.GraphicsUnit.Pixel, imageAttributes)

            MapGraphics.Dispose()

        Catch ex As Exception

        End Try

        Return GrayScaleMap

    End Function


    ''' <summary>
    ''' Splits a description into at most five lines of up to Chars characters, each ending at the
    ''' last space within the limit, and joins them with |. Text shorter than Chars comes back
    ''' unchanged. For example, "aaa bbb ccc" with 5 gives "aaa |bbb |ccc", trailing spaces kept.
    ''' </summary>
    Private Function SplitDescription(ByVal OriginalDescription As String, ByVal Chars As Integer) As String

        Dim n As Integer
        Dim lines(5) As String
        Dim NextLine As String

        SplitDescription = OriginalDescription
        If OriginalDescription.Length < Chars Then Exit Function

        For n = 0 To 4
            lines(n) = ""
        Next

        n = 0
        NextLine = ""

        ' Each level scans back from position Chars for a space and carries the rest forward in
        ' NextLine.
        For n = Chars To 1 Step -1
            If Mid(OriginalDescription, n, 1) = " " Then
                lines(0) = Mid(OriginalDescription, 1, n)
                NextLine = Mid(OriginalDescription, n + 1)
                Exit For
            End If
        Next

        If NextLine.Length < Chars Then
            lines(1) = NextLine
        Else
            For n = Chars To 1 Step -1
                If Mid(NextLine, n, 1) = " " Then
                    lines(1) = Mid(NextLine, 1, n)
                    NextLine = Mid(NextLine, n + 1)
                    Exit For
                End If
            Next
            If NextLine.Length < Chars Then
                lines(2) = NextLine
            Else
                For n = Chars To 1 Step -1
                    If Mid(NextLine, n, 1) = " " Then
                        lines(2) = Mid(NextLine, 1, n)
                        NextLine = Mid(NextLine, n + 1)
                        Exit For
                    End If
                Next

                If NextLine.Length < Chars Then
                    lines(3) = NextLine
                Else
                    For n = Chars To 1 Step -1
                        If Mid(NextLine, n, 1) = " " Then
                            lines(3) = Mid(NextLine, 1, n)
                            NextLine = Mid(NextLine, n + 1)
                            Exit For
                        End If
                    Next

                    If NextLine.Length < Chars Then
                        lines(4) = NextLine
                    Else
                        For n = Chars To 1 Step -1
                            If Mid(NextLine, n, 1) = " " Then
                                lines(4) = Mid(NextLine, 1, n)
                                NextLine = Mid(NextLine, n + 1)
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        End If

        SplitDescription = lines(0)
        For n = 1 To 4
            If lines(n).Length > 0 Then SplitDescription = SplitDescription & "|" & lines(n)
        Next

    End Function

    ''' <summary>
    ''' Formats the value in the current culture's currency style.
    ''' </summary>
    Private Function RJ(ByVal Value As Single) As String
        RJ = Format(Value, "c")
    End Function

    ''' <summary>
    ''' Advances y for the next detail line: 10 points for a wrapped continuation, 15 otherwise.
    ''' When y + 15 would pass yMax, it instead closes the page with a footer, opens a new one
    ''' headed with the room name, "continued" and the column headings, and sets yTop to the new row
    ''' start. For example, with yMax 507, y 493 starts a new page. With EndOfRoom set, an overflow
    ''' leaves y and the page as they are.
    ''' </summary>
    Private Sub NewDetailLine(ByRef document As PdfDocument, ByRef gfx As XGraphics, ByRef page As PdfPage, ByVal RoomName As String, ByRef x As Integer, ByRef y As Integer, ByVal Continuation As Boolean, ByVal EndOfRoom As Boolean)
        If y + 15 > yMax Then
            If Not EndOfRoom Then
                Footer(page, gfx)
                page.Close()
                page = NewPage(document)
                gfx = XGraphics.FromPdfPage(page)
                Header(page, gfx, "REPORT DETAIL", x, y)
                gfx.DrawString(RoomName & " - continued", FontLargeBold, Brushes.Black, x, y)
                y += 15
                DetailHeadings(page, gfx, x, y)
                y += 15
                yTop = y
            End If
        Else
            If Continuation Then
                y += 10
            Else
                y += 15
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves 15 points down the summary. Past yMax it finishes the page and starts a new one with
    ''' the summary header and headings, leaving y 20 points below them.
    ''' </summary>
    Private Sub NewSummaryLine(ByRef document As PdfDocument, ByRef gfx As XGraphics, ByRef page As PdfPage, ByRef x As Integer, ByRef y As Integer)

        y += 15
        If y > yMax Then
            Footer(page, gfx)
            page.Close()
            page = NewPage(document)
            gfx = XGraphics.FromPdfPage(page)
            Header(page, gfx, "SUMMARY", x, y)
            SummaryHeadings(page, gfx, x, y)
            y += 20
        End If

    End Sub

    ''' <summary>
    ''' Draws the picture file at the slot's top-left corner, scaled to fit the slot less 30 points
    ''' of width and 40 of height. Only the ratio of pixel width to height is used, and the image is
    ''' released after drawing.
    ''' </summary>
    Private Sub DrawPicture(ByVal gfx As XGraphics, ByVal rect As XRect, ByVal sPath As String)

        Dim img As XImage = XImage.FromFile(sPath)
        Dim Width As Integer = 0, Height As Integer

        Width = rect.Width - 30
        Height = rect.Height - 40
        ' Fits the picture inside the slot less 30 points of width and 40 of height, keeping
        ' aspect ratio. For example, a 4000×3000 photo in a 336×250 slot gets 306×229, which is
        ' too tall, so it becomes 280×210.
        Dim iHeight As Integer = (img.PixelHeight * Width) / img.PixelWidth
        If iHeight > Height Then
            Width = (img.PixelWidth * Height) / img.PixelHeight
            iHeight = Height
        End If
        gfx.DrawImage(img, rect.X, rect.Y, Width, iHeight)
        img.Dispose()
        img = Nothing
    End Sub

    ''' <summary>
    ''' Restores the saved column choices, shows the picture options only when the property includes
    ''' pictures, and fills the save path from settings.
    ''' </summary>
    Private Sub frmPrintPDF_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        grpProgress.Visible = False
        lblComfort.Visible = False
        Dim PrintColumns() As String = Split(My.Settings.PrintColumns, "|")
        ' The saved string ends with |, so it has one more field than there are list entries. More
        ' than 11 fields is taken as a full saved set; otherwise every column is checked.
        If UBound(PrintColumns) > 10 Then
            For n As Integer = 0 To lstColumns.Items.Count - 1
                lstColumns.SetItemChecked(n, PrintColumns(n) = "Y")
            Next
        Else
            For n As Integer = 0 To lstColumns.Items.Count - 1
                lstColumns.SetItemChecked(n, True)
            Next
        End If
        ' The select-all box shows whether every entry is checked.
        chkAll.Checked = lstColumns.CheckedItems.Count = lstColumns.Items.Count

        chkIncludePictures.Checked = False
        chkIncludePictures.Visible = myProperty.IncludePictures
        chkPicturesOnly.Visible = myProperty.IncludePictures
        chkGrayScale.Visible = myProperty.IncludePictures

        dlgPDF.SelectedPath = mySettings.PDFSave
        txtPDFSave.Text = dlgPDF.SelectedPath

    End Sub

    ''' <summary>
    ''' Requires at least one column unless only the summary is wanted. Then saves the column
    ''' choices, builds the PDF, opens it with the shell's default handler and closes the form.
    ''' </summary>
    Private Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click

        If lstColumns.CheckedItems.Count = 0 And Not chkSummaryOnly.Checked Then
            MsgBox("You need to choose at least one column to be printed on the report", vbExclamation, "No columns selected")
            Exit Sub
        End If

        Dim PrintColumns As String = ""
        For n As Integer = 0 To lstColumns.Items.Count - 1
            ' Stored as Y or N per list entry, each followed by |, in list order;
            ' frmPrintPDF_Shown reads it back by index.
            PrintColumns = PrintColumns & IIf(lstColumns.GetItemChecked(n), "Y", "N") & "|"
        Next
        My.Settings.PrintColumns = PrintColumns
        My.Settings.Save()
        Dim sFilename As String
        sFilename = MakePDFReport("")
        Try
            ' A failure to open the file is ignored, and the report stays where it was saved.
            Process.Start(sFilename)
        Catch ex As Exception
        End Try
        Me.Close()

    End Sub

    ''' <summary>
    ''' Both buttons are disabled and a wait cursor is shown while the export runs, since the export
    ''' blocks the form.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        btnExcel.Enabled = False
        btnPDF.Enabled = False
        lblComfort.Visible = True
        Me.Cursor = Cursors.WaitCursor

        ExportToXL()

        btnPDF.Enabled = True
        btnExcel.Enabled = True
        lblComfort.Visible = False
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Exports to a new Excel workbook through late-bound COM objects, so member names are resolved
    ''' at run time. The first sheet becomes Summary, with one row per room and SUM totals. Unless
    ''' summary only is checked, each room then gets a sheet with one row per item and formulas for
    ''' cost, depreciation and actual cash value. Default sheets named Sheet... are then removed and
    ''' Excel is shown with the unsaved workbook.
    ''' </summary>
    Private Sub ExportToXL()
        Dim worksheetCount As Integer
        Dim xlApp As Object
        Dim xlRange As Object
        Dim xlWorkBook As Object
        Dim xlWorkSheet As Object

        Try
            ' If Excel cannot be created, the user is told and nothing else happens.
            xlApp = CreateObject("Excel.Application")
            xlWorkBook = xlApp.Workbooks.add
        Catch ex As Exception
            MsgBox("Failed to start Excel application with the following error " & ex.Message)
            Exit Sub
        End Try

        Try
            ' Create a summary sheet
            ' Validate if the workbook has at least one worksheet
            worksheetCount = xlWorkBook.worksheets.count
            ' A workbook with no sheets gets one so that Worksheets(1) exists.
            If worksheetCount = 0 Then
                xlWorkSheet = xlWorkBook.worksheets.add
                worksheetCount = 1
            End If
            xlWorkSheet = xlWorkBook.Worksheets(1)
            xlWorkSheet.name = "Summary"
            xlRange = xlWorkSheet.range("A1")
            xlRange.columnwidth = 40
            xlRange = xlWorkSheet.range("C1:F1")
            xlRange.columnwidth = 20
            ' ADD META DATA
            xlWorkSheet.cells(1, 5) = myProperty.PolicyHolder
            xlWorkSheet.cells(2, 5) = myProperty.Address
            xlWorkSheet.cells(3, 5) = myProperty.City & IIf(Len(myProperty.City) > 0, ", ", " ") & myProperty.State & " " & myProperty.ZIP
            ' Property details fill column E, rows 1 to 5, with the tax rate shown to two
            ' decimals.
            xlWorkSheet.cells(4, 5) = "Sales Tax Rate : " & Format(myProperty.TaxRate, "0.00") & "%"
            xlWorkSheet.cells(5, 5) = "Policy Number : " & myProperty.PolicyNumber
            ' Claim number, loss date and adjuster go in column G only when a claim number exists.
            If Len(myProperty.ClaimNumber) > 0 Then
                xlWorkSheet.cells(1, 7) = "Claim Number : " & myProperty.ClaimNumber
                xlWorkSheet.cells(2, 7) = "Date of Loss : " & myProperty.LossDate
                xlWorkSheet.cells(3, 7) = "Adjuster : " & myProperty.Adjuster
            End If

            xlWorkSheet.cells(8, 1) = "Summary"
            xlWorkSheet.cells(8, 1).font.bold = True

            ' Headings sit on row 10 and room rows begin on row 12, leaving row 11 blank.
            Dim row_num As Integer = 10
            Dim col_num As Integer
            Dim i As Integer

            For col_num = 1 To 5
                xlWorkSheet.cells(row_num, col_num).font.bold = True
                xlWorkSheet.cells(row_num, col_num).font.italic = True
            Next

            For i = 2 To 5
                xlWorkSheet.cells(row_num, i).horizontalalignment = 4
            Next

            ' HEADING INFO
            xlWorkSheet.cells(row_num, 1) = "Room"
            xlWorkSheet.cells(row_num, 2) = "Items"
            xlWorkSheet.cells(row_num, 3) = "Replacement Cost"
            xlWorkSheet.cells(row_num, 4) = "Depreciation"
            xlWorkSheet.cells(row_num, 5) = "Actual Cash Value"
            row_num += 2

            For Each room As clsRoom In myProperty.Rooms

                xlWorkSheet.cells(row_num, 1) = room.RoomName
                xlWorkSheet.cells(row_num, 2) = room.colItems.Count
                xlWorkSheet.cells(row_num, 3) = room.ReplacementCost
                xlWorkSheet.cells(row_num, 4) = room.Depreciation
                ' Actual cash value is a live formula: replacement cost minus depreciation on the
                ' same row.
                xlWorkSheet.cells(row_num, 5) = "=C" & row_num & "-D" & row_num

                row_num += 1

            Next
            row_num += 1

            ' One blank row separates the data from the totals, so each sum ends two rows up. For
            ' example, three rooms fill rows 12 to 14, and the totals on row 16 sum C12:C14.
            xlWorkSheet.cells(row_num, 3) = "=SUM(C12:C" & row_num - 2 & ")"
            xlWorkSheet.cells(row_num, 4) = "=SUM(D12:D" & row_num - 2 & ")"
            xlWorkSheet.cells(row_num, 5) = "=SUM(E12:E" & row_num - 2 & ")"
            xlWorkSheet.cells(row_num, 3).font.bold = True
            xlWorkSheet.cells(row_num, 4).font.bold = True
            xlWorkSheet.cells(row_num, 5).font.bold = True
            ' Money columns show dollars with two decimals, and the @ section leaves text as
            ' entered.
            xlWorkSheet.Columns("C:E").NumberFormat = "$###,0.00;@"

            ' Summary only skips the room sheets and also the default-sheet cleanup below.
            If chkSummaryOnly.Checked Then GoTo ShowExcel

            For Each room As clsRoom In myProperty.Rooms
                ' Each new sheet is moved to the end so the sheets follow room order after
                ' Summary.
                xlWorkSheet = xlWorkBook.worksheets.add
                ' EditedRoomName cuts and cleans the name. A name Excel rejects, such as a
                ' duplicate, raises an error that the catch below reports, skipping the remaining
                ' rooms.
                xlWorkSheet.name = EditedRoomName(room.RoomName)
                xlWorkBook.workSheets(xlWorkSheet.name).Move(After:=xlWorkBook.workSheets(xlWorkBook.workSheets.Count))

                xlRange = xlWorkSheet.range("D1:E1")
                xlRange.columnwidth = 40
                xlRange = xlWorkSheet.range("F1")
                xlRange.columnwidth = 20
                xlRange = xlWorkSheet.range("G1")
                xlRange.columnwidth = 15
                xlRange = xlWorkSheet.range("H1")
                xlRange.columnwidth = 8
                xlRange = xlWorkSheet.range("I1")
                xlRange.columnwidth = 15
                xlRange = xlWorkSheet.range("J1")
                xlRange.columnwidth = 20
                xlRange = xlWorkSheet.range("K1")
                xlRange.columnwidth = 15
                xlRange = xlWorkSheet.range("L1")
                xlRange.columnwidth = 20

                ' ADD META DATA
                xlWorkSheet.cells(1, 5) = myProperty.PolicyHolder
                xlWorkSheet.cells(2, 5) = myProperty.Address
                xlWorkSheet.cells(3, 5) = myProperty.City & IIf(Len(myProperty.City) > 0, ", ", " ") & myProperty.State & " " & myProperty.ZIP
                xlWorkSheet.cells(4, 5) = "Sales Tax Rate : " & Format(myProperty.TaxRate, "0.00") & "%"
                xlWorkSheet.cells(5, 5) = "Policy Number : " & myProperty.PolicyNumber
                If Len(myProperty.ClaimNumber) > 0 Then
                    xlWorkSheet.cells(1, 7) = "Claim Number : " & myProperty.ClaimNumber
                    xlWorkSheet.cells(2, 7) = "Date of Loss : " & myProperty.LossDate
                    xlWorkSheet.cells(3, 7) = "Adjuster : " & myProperty.Adjuster
                End If

                xlWorkSheet.cells(8, 1) = room.RoomName
                xlWorkSheet.cells(8, 1).font.bold = True
                ' Each room sheet uses the same layout as Summary: headings on row 10 and items
                ' from row 12.
                row_num = 10

                For col As Integer = 1 To 12
                    xlWorkSheet.cells(row_num, col).font.bold = True
                    xlWorkSheet.cells(row_num, col).font.italic = True
                Next

                xlWorkSheet.cells(row_num, 2).horizontalalignment = 4
                xlWorkSheet.cells(row_num, 3).horizontalalignment = 3

                For i = 7 To 12
                    xlWorkSheet.cells(row_num, i).horizontalalignment = 4
                Next

                xlWorkSheet.cells(row_num, 1) = "Item"
                xlWorkSheet.cells(row_num, 2) = "Qty"
                xlWorkSheet.cells(row_num, 3) = "Action"
                xlWorkSheet.cells(row_num, 4) = "Description"
                xlWorkSheet.cells(row_num, 5) = "Make / Model"
                xlWorkSheet.cells(row_num, 6) = "Serial"
                ' Under the age-and-life model, columns G and H hold life and age; otherwise G
                ' holds condition and H stays empty.
                If myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Then
                    xlWorkSheet.cells(row_num, 7) = "Life Expectancy"
                    xlWorkSheet.cells(row_num, 8) = "Age"
                Else
                    xlWorkSheet.cells(row_num, 7) = "Condition"
                    xlWorkSheet.cells(row_num, 8) = ""
                End If
                xlWorkSheet.cells(row_num, 9) = "Purchase Price"
                xlWorkSheet.cells(row_num, 10) = "Replacement Cost"
                xlWorkSheet.cells(row_num, 11) = "Depreciation"
                xlWorkSheet.cells(row_num, 12) = "Actual Cash Value"
                row_num += 2

                For Each item As clsItem In room.colItems
                    xlWorkSheet.cells(row_num, 1) = item.Index + 1
                    xlWorkSheet.cells(row_num, 2) = item.Qty
                    xlWorkSheet.cells(row_num, 3) = item.ActionDesc
                    xlWorkSheet.cells(row_num, 3).horizontalalignment = 3
                    ' A leading apostrophe makes Excel keep the value as text. When there are
                    ' notes, the cell is rewritten as description, CRLF, notes, without the
                    ' apostrophe.
                    xlWorkSheet.cells(row_num, 4) = "'" & item.Description
                    If Len(item.Notes) > 0 Then
                        xlWorkSheet.cells(row_num, 4) = item.Description & vbCrLf & item.Notes
                    End If
                    xlWorkSheet.cells(row_num, 5) = "'" & item.Make & " " & item.Model
                    xlWorkSheet.cells(row_num, 6) = "'" & item.SerialNo
                    If myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Then
                        xlWorkSheet.cells(row_num, 7) = item.LifeExpectancy
                        xlWorkSheet.cells(row_num, 8) = item.Age
                    Else
                        xlWorkSheet.cells(row_num, 7) = item.Condition
                    End If
                    xlWorkSheet.cells(row_num, 9) = item.PurchasePrice
                    If item.ApplyTax Then
                        ' Replacement cost is price times quantity, plus tax at the property rate
                        ' when the item is taxed. For example, on row 12 with rate 8 the formula
                        ' is =(I12*B12)+((I12*B12)*0.08).
                        xlWorkSheet.cells(row_num, 10) = "=(I" & row_num & "*B" & row_num & ")+((I" & row_num & "*B" & row_num & ")*" & myProperty.TaxRate / 100 & ")"
                    Else
                        xlWorkSheet.cells(row_num, 10) = "=I" & row_num & "*B" & row_num
                    End If
                    If myProperty.DepreciationModel = DepreciationModel.ByAgeAndLife Then
                        ' Age-and-life depreciation is cost times age over life, with a life of 0
                        ' giving 0. The condition model uses cost times (10 minus condition) over
                        ' 10, so condition 10 gives 0 and, for example, cost 200 at condition 7
                        ' gives 60.
                        xlWorkSheet.cells(row_num, 11) = "=IF(G" & row_num & "=0,0,J" & row_num & "*H" & row_num & "/G" & row_num & ")"
                    Else
                        xlWorkSheet.cells(row_num, 11) = "=IF(G" & row_num & "=10,0,J" & row_num & "*(10-G" & row_num & ")/10)"
                    End If
                    xlWorkSheet.cells(row_num, 12) = "=IF(J" & row_num & "-K" & row_num & "=0,0,J" & row_num & "-K" & row_num & ")"
                    row_num += 1
                Next
                row_num += 1
                ' Totals follow the same one-blank-row rule as on the summary sheet.
                xlWorkSheet.cells(row_num, 9) = "=SUM(I12:I" & row_num - 2 & ")"
                xlWorkSheet.cells(row_num, 10) = "=SUM(J12:J" & row_num - 2 & ")"
                xlWorkSheet.cells(row_num, 11) = "=SUM(K12:K" & row_num - 2 & ")"
                xlWorkSheet.cells(row_num, 12) = "=SUM(L12:L" & row_num - 2 & ")"
                xlWorkSheet.cells(row_num, 9).font.bold = True
                xlWorkSheet.cells(row_num, 10).font.bold = True
                xlWorkSheet.cells(row_num, 11).font.bold = True
                xlWorkSheet.cells(row_num, 12).font.bold = True
                xlWorkSheet.Columns("I:L").NumberFormat = "$###,0.00;@"
                ' Age in column H shows one decimal.
                xlWorkSheet.Columns("H").NumberFormat = "0.0;@"

            Next

        Catch ex As Exception
            MsgBox("Excel export failed : " & ex.Message)
        End Try
        ' Deleting a sheet shifts later sheets down by one, so this pass can skip a sheet or step
        ' past the end, and the Try absorbs the error from stepping past the end. The identical
        ' second pass removes what the first one skipped.
        worksheetCount = xlWorkBook.worksheets.count
        For i As Integer = 1 To worksheetCount
            Try
                xlWorkSheet = xlWorkBook.worksheets(i)
                If xlWorkSheet.name.startswith("Sheet") Then
                    xlWorkBook.worksheets(i).delete()
                End If
            Catch ex As Exception

            End Try
        Next
        worksheetCount = xlWorkBook.worksheets.count
        For i As Integer = 1 To worksheetCount
            Try
                xlWorkSheet = xlWorkBook.worksheets(i)
                If xlWorkSheet.name.startswith("Sheet") Then
                    xlWorkBook.worksheets(i).delete()
                End If
            Catch ex As Exception

            End Try
        Next
ShowExcel:
        ' Show the Excel Sheet
        xlApp.visible = True
    End Sub

    ''' <summary>
    ''' Makes a room name usable as a sheet name. It is cut to 31 characters, then brackets become
    ''' parentheses and the other disallowed characters become spaces. For example, "Den/Office
    ''' [Upper]" becomes "Den Office (Upper)".
    ''' </summary>
    Private Function EditedRoomName(ByVal RoomName As String) As String

        EditedRoomName = RoomName
        If RoomName.Length > 31 Then
            EditedRoomName = Strings.Left(RoomName, 31)
        End If
        ' Exclude characters [ ] : \ / * ?

        EditedRoomName = Replace(EditedRoomName, ":", " ")
        EditedRoomName = Replace(EditedRoomName, "\", " ")
        EditedRoomName = Replace(EditedRoomName, "/", " ")
        EditedRoomName = Replace(EditedRoomName, "?", " ")
        EditedRoomName = Replace(EditedRoomName, "*", " ")
        EditedRoomName = Replace(EditedRoomName, "[", "(")
        EditedRoomName = Replace(EditedRoomName, "]", ")")

    End Function
    ''' <summary>
    ''' Keeps the select-all box in step after the list selection changes.
    ''' </summary>
    Private Sub lstColumns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstColumns.SelectedIndexChanged
        chkAll.Checked = lstColumns.CheckedItems.Count = lstColumns.Items.Count
    End Sub

    ''' <summary>
    ''' MouseClick fires after the box has toggled, so its new state is copied to every entry.
    ''' </summary>
    Private Sub chkAll_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkAll.MouseClick
        For n As Integer = 0 To lstColumns.Items.Count - 1
            lstColumns.SetItemChecked(n, chkAll.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Prints each room's pictures four to a page in a two-by-two grid, each captioned with item
    ''' number and description. Records each room's first and last picture page for RoomDetails to
    ''' cite. Every room gets at least one page even without pictures, and only items whose picture
    ''' file exists take a slot. Each picture is copied to a temporary file with _R appended,
    ''' optionally in gray scale, drawn from that copy and then deleted.
    ''' </summary>
    Private Sub Pictures(ByRef document As PdfDocument)

        Dim x As Integer = 0, y As Integer = 0
        Dim page As PdfPage, gfx As XGraphics
        Dim seq As Integer = 1
        ' x1 is both the left edge of the right-hand column and, less left_margin, the slot width.
        ' For example, with margins at 30 and 762, x1 is 366 and slots are 336 wide. The lower row
        ' then starts at y 376 when bottom_margin is 582.
        Dim x1 As Integer = (right_margin - left_margin) / 2
        Dim y1 As Integer = (bottom_margin - top_margin) / 2 + 100
        Dim ImgRect As XRect

        For Each room As clsRoom In myProperty.Rooms

            ColumnHeadingsPage = 0
            RoomName = room.RoomName

            ' Create a new page
            seq = 1
            page = NewPage(document)
            room.FirstPicturePage = PageNumber
            room.LastPicturePage = PageNumber
            gfx = XGraphics.FromPdfPage(page)

            Header(page, gfx, "PICTURES", x, y)

            gfx.DrawString(room.RoomName, FontLargeBold, Brushes.Black, x, y)
            NewDetailLine(document, gfx, page, RoomName, x, y, False, False)
            For Each item As clsItem In room.colItems
                If File.Exists(item.PictureFile) Then
                    ' A fifth picture starts a new page for the same room.
                    If seq > 4 Then
                        seq = 1
                        page = NewPage(document)
                        room.LastPicturePage = PageNumber
                        gfx = XGraphics.FromPdfPage(page)
                        Header(page, gfx, "PICTURES", x, y)
                        gfx.DrawString(room.RoomName, FontLargeBold, Brushes.Black, x, y)
                        NewDetailLine(document, gfx, page, RoomName, x, y, False, False)
                    End If
                    Try
                        Select Case seq

                            Case 1
                                ' Top-row slots start 7 points above y, and each caption sits 225
                                ' points below its slot's top.
                                ImgRect = New XRect(left_margin, y - 7, x1 - left_margin, 250)
                                gfx.DrawString("Item " & item.Index + 1 & " " & TruncateTextWithEllipsis(item.Description, 60), FontSmallReg, Brushes.Black, left_margin, y + 225)

                            Case 2
                                ImgRect = New XRect(x1, y - 7, x1 - left_margin, 250)
                                gfx.DrawString("Item " & item.Index + 1 & " " & TruncateTextWithEllipsis(item.Description, 60), FontSmallReg, Brushes.Black, x1, y + 225)

                            Case 3
                                ImgRect = New XRect(left_margin, y1, x1 - left_margin, 250)
                                gfx.DrawString("Item " & item.Index + 1 & " " & TruncateTextWithEllipsis(item.Description, 60), FontSmallReg, Brushes.Black, left_margin, y1 + 225)

                            Case 4
                                ImgRect = New XRect(x1, y1, x1 - left_margin, 250)
                                gfx.DrawString("Item " & item.Index + 1 & " " & TruncateTextWithEllipsis(item.Description, 60), FontSmallReg, Brushes.Black, x1, y1 + 225)
                        End Select
                    Catch
                    End Try
                    seq += 1

                    Dim bmap As System.Drawing.Bitmap
                    ' With gray scale the image passes through GrayScaleImage; either way it is
                    ' saved as the temporary copy that DrawPicture reads.
                    If chkGrayScale.Checked Then
                        Dim myColourImage As System.Drawing.Image = System.Drawing.Image.FromFile(Path.GetFullPath(item.PictureFile))
                        bmap = GrayScaleImage(myColourImage)
                        myColourImage.Dispose()
                        bmap.Save(Path.GetFullPath(item.PictureFile & "_R"))
                    Else
                        bmap = CType(System.Drawing.Image.FromFile(Path.GetFullPath(item.PictureFile)), System.Drawing.Bitmap)
                        bmap.Save(Path.GetFullPath(item.PictureFile & "_R"))
                    End If
                    bmap.Dispose()
                    DrawPicture(gfx, ImgRect, item.PictureFile & "_R")
                    Try
                        File.Delete(item.PictureFile & "_R")
                    Catch
                    End Try
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Cuts source to truncateAtPosition characters and appends "...", so a 75-character
    ''' description cut at 60 comes back 63 characters long. Shorter text and Nothing are returned
    ''' unchanged, and a negative position throws.
    ''' </summary>
    Private Function TruncateTextWithEllipsis(ByVal source As String, ByVal truncateAtPosition As Integer) As String

        If truncateAtPosition < 0 Then
            Throw New ArgumentOutOfRangeException("truncateAtPosition", "Truncate position must be non-negative.")
        End If

        If Len(source) > truncateAtPosition Then
            Return source.Substring(0, truncateAtPosition) & "..."
        End If

        Return source
    End Function

    ''' <summary>
    ''' Pictures only implies including pictures, so that box is checked as well.
    ''' </summary>
    Private Sub chkPicturesOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPicturesOnly.CheckedChanged
        If chkPicturesOnly.Checked Then chkIncludePictures.Checked = True
    End Sub

    ''' <summary>
    ''' A cancelled dialog changes nothing. Otherwise the save path becomes the chosen folder plus
    ''' the property name with .pdf, and it is saved to settings at once.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If dlgPDF.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        txtPDFSave.Text = dlgPDF.SelectedPath & "\" & myProperty.PropertyName & ".pdf"
        mySettings.PDFSave = txtPDFSave.Text
        mySettings.Save()
    End Sub

End Class
