' Prints a landscape insurance inventory report for the current property through a PrintDocument
' whose PrintPage handler works as a small state machine. Either button resets PageIndex and
' iRoom. The first page then draws the shared header and footer plus a room summary and an
' optional statement text. Each later page draws one room's item table, starting at iStartItem.
' When a room runs past the bottom margin, iStartItem keeps the next item so the following page
' resumes that room. Printing stops once every room is done and no room is mid-continuation, or
' after one page in summary-only mode.
Imports System.Drawing.Printing
Imports System.IO
Public Class frmPrint
    ''' <summary>
    ''' Re-created by each print or preview request, so PrintPage and QueryPageSettings are handled
    ''' only for the newest document.
    ''' </summary>
    Private WithEvents myPrintDocument As PrintDocument
    Private myInfoFont As New Font("Calibri", 10, FontStyle.Italic)
    ''' <summary>
    ''' Assigned Bold Or Underline in PageHeader before use; the initial value here is never drawn
    ''' with.
    ''' </summary>
    Private BoldUnderline As New FontStyle
    ''' <summary>
    ''' PageHeader replaces this with a bold underlined font on every page, so Summary and
    ''' RoomDetail, which run after it, draw their titles underlined.
    ''' </summary>
    Private myHeaderFont As New Font("Calibri", 12, FontStyle.Bold)
    Private myColHeaderFont As New Font("Calibri", 10, FontStyle.Bold)
    Private myDetailFont As New Font("Courier New", 10, FontStyle.Bold)
    Private myDetailNameFont As New Font("Calibri", 10, FontStyle.Bold)
    Private myStatementFont As New Font("Courier New", 9, FontStyle.Regular)
    ''' <summary>
    ''' Page counter for the current print job: 1 means the summary page is next, and it also
    ''' supplies the page number shown in the footer.
    ''' </summary>
    Private PageIndex As Integer = 1
    ''' <summary>
    ''' Room currently being printed by RoomDetail; it stays set across pages while a room is
    ''' continued.
    ''' </summary>
    Private myRoom As clsRoom
    ''' <summary>
    ''' Index of the first item RoomDetail prints; nonzero only while a room is split across pages.
    ''' </summary>
    Private iStartItem As Integer = 0
    ''' <summary>
    ''' Next position in myProperty.Rooms to print, counted from 1 up to Rooms.Count; a value above
    ''' Count means all rooms have been taken.
    ''' </summary>
    Private iRoom As Integer = 0

    Private Sub PageHeader(ByRef e As Drawing.Printing.PrintPageEventArgs)
        Dim X As Integer
        Dim Y As Integer
        Dim x1 As Integer = 0
        Dim y1 As Integer = 0
        Dim picImage As Image
        Dim LeftEdge As Integer = 0
        Dim TopLine As Integer = 0
        Dim myImageScale As Double
        Dim sPage As String
        Dim CompNameFont As Font
        Dim myImageWidth As Integer = 0
        Dim myImageHeight As Integer = 0

        'left justify page holder info if no company info set
        x = 0
        Y = 0
        x1 = 0
        y1 = 0
        BoldUnderline = FontStyle.Bold Or FontStyle.Underline
        ' The previous header font is disposed before being replaced, so each call leaves exactly
        ' one live header font.
        myHeaderFont.Dispose()
        myHeaderFont = New Font("Calibri", 12, BoldUnderline)

        myImageWidth = 0
        myImageHeight = 0

        ' Without company info, the address box sits at the left margin on page 1 and 20 units
        ' from the page edge on later pages; with company info it is moved to x 400 to leave room
        ' for the logo and name.
        If myCompanyInfo Is Nothing Then
            'no company info
            '.. compute LeftEdge
            If PageIndex = 1 Then
                LeftEdge = e.MarginBounds.Left
            Else
                LeftEdge = e.PageBounds.Left + 20
            End If
        Else
            'print company info
            '.. load image
            Try
                ' Any failure while loading or drawing the logo is swallowed. If the load itself
                ' fails, the image width stays 0 and the company name is drawn at x 25.
                picImage = Image.FromFile(IO.Path.GetFullPath(myCompanyInfo.DataPath & "\" & myCompanyInfo.ImagePath))
                myImageWidth = picImage.Width
                myImageHeight = picImage.Height

                '.. scale image if necessary
                myImageScale = 0
                ' Scales to fit within 500 wide, then within 100 high, keeping the aspect ratio.
                ' For example, 1000x400 gives scale 2 and 500x200, then scale 2 again for 250x100.
                If myImageWidth > 500 Then
                    myImageScale = myImageWidth / 500
                    myImageWidth = CInt(myImageWidth / myImageScale)
                    myImageHeight = CInt(myImageHeight / myImageScale)
                End If

                If myImageHeight > 100 Then
                    myImageScale = myImageHeight / 100
                    myImageWidth = CInt(myImageWidth / myImageScale)
                    myImageHeight = CInt(myImageHeight / myImageScale)
                End If

                '.. print image
                e.Graphics.DrawImage(picImage, 5, 5, myImageWidth, myImageHeight)
                picImage.Dispose()

            Catch ex As Exception
                'do nothing
            End Try

            '.. compute x1 and y1
            x1 = myImageWidth + 25
            y1 = 10

            'print company name
            CompNameFont = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
            e.Graphics.DrawString(myCompanyInfo.CompanyName, CompNameFont, Brushes.Black, x1, y1)
            CompNameFont.Dispose()

            'print company information
            e.Graphics.DrawString(myCompanyInfo.Info, myInfoFont, Brushes.Black, x1, 35)

            '.. compute LeftEdge
            LeftEdge = 400
        End If

        e.Graphics.DrawRectangle(Pens.Black, LeftEdge, 35, 300, 90)

        'print policy holder information - address box
        y = 50
        e.Graphics.DrawString(myProperty.PolicyHolder, myColHeaderFont, Brushes.Black, LeftEdge + 10, y)
        y = 65
        e.Graphics.DrawString(myProperty.Address, myColHeaderFont, Brushes.Black, LeftEdge + 10, y)
        y = 80
        ' A comma is placed after the city only when the city is non-empty; otherwise a single
        ' space separates nothing from the state.
        sPage = myProperty.City & IIf(Len(myProperty.City) > 0, ", ", " ") & myProperty.State & " " & myProperty.ZIP
        e.Graphics.DrawString(sPage, myColHeaderFont, Brushes.Black, LeftEdge + 10, y)
        y = 95
        e.Graphics.DrawString("Sales Tax Rate : " & Format(myProperty.TaxRate, "0.00") & "%", myColHeaderFont, Brushes.Black, LeftEdge + 10, y)

        '.. compute TopLine
        TopLine = 750

        ' Despite its name, TopLine is the x position of the policy box, fixed at 750 to the right
        ' of the address box; both boxes are 300 by 90.
        e.Graphics.DrawRectangle(Pens.Black, TopLine, 35, 300, 90)

        'print policy holder information - policy information box
        y = 50
        e.Graphics.DrawString("Policy Number : " & myProperty.PolicyNumber, myColHeaderFont, Brushes.Black, TopLine + 10, y)
        ' Claim number, loss date and adjuster are printed only when a claim number exists,
        ' leaving only the policy number otherwise.
        If Len(myProperty.ClaimNumber) > 0 Then
            y = 65
            e.Graphics.DrawString("Claim Number : " & myProperty.ClaimNumber, myColHeaderFont, Brushes.Black, TopLine + 10, y)
            y = 80
            e.Graphics.DrawString("Date of Loss : " & myProperty.LossDate, myColHeaderFont, Brushes.Black, TopLine + 10, y)
            y = 95
            e.Graphics.DrawString("Adjuster : " & myProperty.Adjuster, myColHeaderFont, Brushes.Black, TopLine + 10, y)
        End If
    End Sub

    ''' <summary>
    ''' The footer sits on the bottom margin line, with a separator rule 30 units above it and the
    ''' property name between the two. PrintTime and the page counts are supplied by the caller.
    ''' </summary>
    Private Sub PageFooter(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrintTime As Date, ByVal PageNumber As Integer, ByVal TotalPages As Integer)
        Dim x As Integer = 0
        Dim y As Integer = 0

        'print footer
        x = e.PageBounds.Left + 20
        y = e.MarginBounds.Bottom
        e.Graphics.DrawLine(Pens.Black, 0, y - 30, e.PageBounds.Width, y - 30)
        e.Graphics.DrawString(myProperty.PropertyName, myInfoFont, Brushes.Black, x, y - 15)
        e.Graphics.DrawString("Printed " & PrintTime, myInfoFont, Brushes.Black, e.PageBounds.Width - 200, y) 'print date/time
        e.Graphics.DrawString("Page " & PageNumber & " of " & TotalPages, myInfoFont, Brushes.Black, x, y)
        e.Graphics.DrawString("SelnoLin Personal Property Inventory. For more free claims software go to www.freetools.example", myInfoFont, Brushes.Black, x + 175, y)
    End Sub

    Private Sub Summary(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Integer
        Dim y As Integer
        Dim myRoom As clsRoom
        Dim myIndex As Integer
        Dim strm As StreamReader
        Dim strTmp As String
        Dim LineLen As Integer
        Dim myStatementLines(19) As String
        Dim Line As String
        Dim myIndex2 As Integer

        x = e.MarginBounds.Left
        ' Starts 40 below the top margin so the title clears the company and policy boxes drawn by
        ' PageHeader.
        y = e.MarginBounds.Top + 40 'overstruck page header

        'print header
        e.Graphics.DrawString("Summary", myHeaderFont, Brushes.Black, x, y)

        'print column headings
        y = y + 50
        e.Graphics.DrawString("Room", myColHeaderFont, Brushes.Black, x, y)
        x = 350
        e.Graphics.DrawString("Items", myColHeaderFont, Brushes.Black, x, y)
        x = 430
        e.Graphics.DrawString("Replacement Cost", myColHeaderFont, Brushes.Black, x, y)
        x = 610
        e.Graphics.DrawString("Depreciation", myColHeaderFont, Brushes.Black, x, y)
        x = 730
        e.Graphics.DrawString("Actual Cash Value", myColHeaderFont, Brushes.Black, x, y)
        y = y + 25
        e.Graphics.DrawLine(Pens.Black, 0, y, e.PageBounds.Width, y)
        y = y + 15

        'print rooms
        For Each myRoom In myProperty.Rooms
            x = e.MarginBounds.Left
            e.Graphics.DrawString(myRoom.RoomName, myDetailFont, Brushes.Black, x, y)
            x = 350
            ' Numbers are padded to fixed widths and drawn in the monospaced detail font, so the
            ' dollar columns line up on their right edges.
            e.Graphics.DrawString(Format(myRoom.colItems.Count, "##0").PadLeft(3), myDetailFont, Brushes.Black, x, y)
            x = 400
            e.Graphics.DrawString(Format(myRoom.ReplacementCost, "$###,##0.00").PadLeft(15), myDetailFont, Brushes.Black, x, y)
            x = 550
            e.Graphics.DrawString(Format(myRoom.Depreciation, "$###,##0.00").PadLeft(15), myDetailFont, Brushes.Black, x, y)
            x = 700
            e.Graphics.DrawString(Format(myRoom.ACV, "$###,##0.00").PadLeft(15), myDetailFont, Brushes.Black, x, y)
            ' Twelve or more rooms use 15-unit rows instead of 25 so the list and statement fit on
            ' the one summary page.
            If myProperty.Rooms.Count < 12 Then
                y = y + 25
            Else
                y = y + 15
            End If
        Next

        'print ordinary & replacement cost
        e.Graphics.DrawLine(Pens.Black, 320, y + 10, e.PageBounds.Width, y + 10)
        y = y + 15
        x = 400
        e.Graphics.DrawString(Format(myProperty.ReplacementCost, "$###,##0.00").PadLeft(15), myDetailFont, Brushes.Black, x, y)
        x = 550
        e.Graphics.DrawString(Format(myProperty.Depreciation, "$###,##0.00").PadLeft(15), myDetailFont, Brushes.Black, x, y)
        x = 700
        e.Graphics.DrawString(Format(myProperty.ACV, "$###,##0.00").PadLeft(15), myDetailFont, Brushes.Black, x, y)

        'print statement
        If myStatement IsNot Nothing Then
            If myProperty.Rooms.Count < 12 Then
                y = y + 50
            Else
                y = y + 35
            End If
            x = 100
            'load statement into memory
            strm = New StreamReader(myPath & "\S_Statements\" & myStatement.Name & ".stx")
            strTmp = strm.ReadToEnd
            strm.Dispose()
            'break statement into lines of text
            For myIndex = 0 To 19
                myStatementLines(myIndex) = ""
            Next
            Line = ""
            myIndex = 0
            LineLen = 0
            'loop thru each character in the string
            myIndex = 0
            ' Splits the text on line feeds and also wraps any line longer than 120 characters at
            ' its last space. LineLen records the length of Line up to and including the latest
            ' space.
            For myIndex2 = 1 To Len(strTmp)
                'check for line feed character
                If Mid(strTmp, myIndex2, 1) = vbLf Then
                    'store current line
                    myStatementLines(myIndex) = Line & " "
                    'bump up index (but don't go over 19)
                    If myIndex < 19 Then myIndex = myIndex + 1
                    Line = "" 'clear out string
                    LineLen = 0
                Else
                    Line = Line & Mid(strTmp, myIndex2, 1)
                End If

                'if whitespace, mark length of line
                If Mid(strTmp, myIndex2, 1) = " " Then
                    LineLen = Len(Line)
                End If

                'if we have more than 120 characters, see if there was a space
                '.. if not break the line here
                '.. if yes break it at the space
                If Len(Line) > 120 Then
                    ' With no space seen in the 121 characters, the line is cut hard at 121
                    ' characters.
                    If LineLen > 0 Then
                        myStatementLines(myIndex) = Mid(Line, 1, LineLen)
                        If myIndex < 19 Then myIndex = myIndex + 1
                        'continue after the text already stored: Line began Len(Line) characters
                        'back, and its first LineLen characters are stored, so the scan steps back
                        'to just before the first character not yet stored and Next steps onto it.
                        'The text after the break is then read again into the next line.
                        myIndex2 = myIndex2 - Len(Line) + LineLen
                        'strip out line from string
                        Line = ""
                        LineLen = 0
                    Else
                        myStatementLines(myIndex) = Line
                        If myIndex < 19 Then myIndex = myIndex + 1
                        Line = ""
                        LineLen = 0
                    End If
                End If
            Next
            'store last line
            If Len(Line) > 0 Then myStatementLines(myIndex) = Line

            'print up to 20 lines of the statement
            For myIndex = 0 To 19
                'print line if there is enough room
                If y <= e.MarginBounds.Bottom - 50 Then
                    e.Graphics.DrawString(myStatementLines(myIndex), myStatementFont, Brushes.Black, x, y)
                    y = y + 15
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws one page of the room in myRoom, starting at item iStartItem. On return, iStartItem is
    ''' either the first item that did not fit, or 0 when the room was finished and its totals were
    ''' printed. PrintPage reads that value to decide whether to fetch the next room.
    ''' </summary>
    Private Sub RoomDetail(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim myMake As String
        Dim x As Integer
        Dim b As Integer
        Dim myItem As clsItem
        Dim x1 As Integer

        x1 = e.PageBounds.Left + 20
        b = e.MarginBounds.Top + 40 'overstruck page header
        x = x1
        If myRoom Is Nothing Then Exit Sub
        If iStartItem > 0 Then
            ' A nonzero start item means this page continues a room begun on an earlier page.
            e.Graphics.DrawString(myRoom.RoomName & "  (continued)", myHeaderFont, Brushes.Black, x, b)
        Else
            e.Graphics.DrawString(myRoom.RoomName, myHeaderFont, Brushes.Black, x, b)
        End If

        ' Header 1
        b = b + 35
        x = x1 + 340
        e.Graphics.DrawString("Make", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 520
        e.Graphics.DrawString("Life", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 660
        e.Graphics.DrawString("Purchase", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 750
        e.Graphics.DrawString("Replacement", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 960
        e.Graphics.DrawString("Actual", myColHeaderFont, Brushes.Black, x, b)

        x1 = e.PageBounds.Left + 20

        ' Header 2
        x = x1
        b = b + 15
        e.Graphics.DrawString("Item", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 45
        e.Graphics.DrawString("Qty", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 75
        e.Graphics.DrawString("Action", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 180
        e.Graphics.DrawString("Description", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 335
        e.Graphics.DrawString("Model", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 425
        e.Graphics.DrawString("Serial #", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 500
        e.Graphics.DrawString("Expectancy", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 590
        e.Graphics.DrawString("Age", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 670
        e.Graphics.DrawString("Price", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 790
        e.Graphics.DrawString("Cost", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 850
        e.Graphics.DrawString("Depreciation", myColHeaderFont, Brushes.Black, x, b)
        x = x1 + 950
        e.Graphics.DrawString("Cash Value", myColHeaderFont, Brushes.Black, x, b)

        ' Header 3 Detail
        b = b + 25
        e.Graphics.DrawLine(Pens.Black, 0, b, e.PageBounds.Width, b)
        b = b + 15

        myMake = ""
        For Each myItem In myRoom.colItems
            ' Items before iStartItem were printed on earlier pages. The comparisons below treat
            ' Index as the item's 0-based position within colItems, and Index + 1 is the number
            ' printed in the first column.
            If myItem.Index >= iStartItem Then 'jump into the list if needed
                x1 = e.PageBounds.Left + 20
                x = x1
                'x.. write bullet number
                e.Graphics.DrawString(CStr(myItem.Index + 1), myColHeaderFont, Brushes.Black, x, b)
                'x.. write quantity
                x = x1 + 25
                e.Graphics.DrawString(Format(myItem.Qty, "##0").PadLeft(3), myDetailFont, Brushes.Black, x, b)
                'x.. write action code
                x = x1 + 65
                myMake = myItem.ActionDesc
                ' Text columns are truncated to fixed lengths with a trailing marker. For example,
                ' a 30-character description keeps its first 20 characters followed by " ..".
                If Len(myMake) > 15 Then myMake = Mid(myMake, 1, 15) & ".."
                e.Graphics.DrawString(myMake, myDetailNameFont, Brushes.Black, x, b)
                'x.. write description
                x = x1 + 180
                myMake = myItem.Description
                If Len(myMake) > 20 Then myMake = Mid(myMake, 1, 20) & " .."
                e.Graphics.DrawString(myMake, myDetailNameFont, Brushes.Black, x, b)
                'Item's extended notes
                If Len(Trim(myItem.Notes)) > 0 Then
                    b = b + 15
                    e.Graphics.DrawString(myItem.Notes, myDetailNameFont, Brushes.Black, x, b)
                    b = b - 15
                End If
                'x.. make/model
                x = x1 + 325
                myMake = myItem.Make & " " & myItem.Model
                If Len(myMake) > 12 Then myMake = Mid(myMake, 1, 12) & " .."
                e.Graphics.DrawString(myMake, myDetailNameFont, Brushes.Black, x, b)
                'x.. serial number
                x = x1 + 425
                myMake = myItem.SerialNo
                If Len(myMake) > 12 Then myMake = Mid(myMake, 1, 12) & " .."
                e.Graphics.DrawString(myMake, myDetailNameFont, Brushes.Black, x, b)
                x = x1 + 525
                e.Graphics.DrawString(Format(myItem.LifeExpectancy, "#0").PadLeft(2), myDetailFont, Brushes.Black, x, b)
                'x.. age
                x = x1 + 590
                e.Graphics.DrawString(Format(myItem.Age, "#0.0").PadLeft(2), myDetailFont, Brushes.Black, x, b)
                x = x1 + 610
                e.Graphics.DrawString(Format(myItem.PurchasePrice, "$###,##0.00").PadLeft(12), myDetailFont, Brushes.Black, x, b)
                'x.. replacement cost & depreciation
                x = x1 + 725
                e.Graphics.DrawString(Format(myItem.ReplacementCost, "$###,##0.00").PadLeft(12), myDetailFont, Brushes.Black, x, b)
                x = x1 + 815
                e.Graphics.DrawString(Format(myItem.Depreciation, "$###,##0.00").PadLeft(12), myDetailFont, Brushes.Black, x, b)
                x = x1 + 915
                e.Graphics.DrawString(Format(myItem.ActualValue, "$###,##0.00").PadLeft(12), myDetailFont, Brushes.Black, x, b)
                If Len(Trim(myItem.Notes)) > 0 Then
                    b = b + 35
                Else
                    b = b + 15
                End If
                ' A page break happens only when the row position is past 85 above the bottom
                ' margin and at least one more item follows. The last item therefore never starts
                ' a page holding only the room totals.
                If b > e.MarginBounds.Bottom - 85 AndAlso myRoom.colItems.Count > (myItem.Index + 1) Then
                    iStartItem = myItem.Index + 1
                    Exit Sub
                End If
            End If
        Next

        ' The room is finished, so the next page takes a new room from iRoom.
        iStartItem = 0

        'print last line and room totals
        b = b + 15
        x1 = e.PageBounds.Left + 20
        x = x1
        ' The totals rule covers only the money columns, from x 750 to the page edge.
        e.Graphics.DrawLine(Pens.Black, 750, b, e.PageBounds.Width, b)
        b = b + 15

        x = x1 + 725
        e.Graphics.DrawString(Format(myRoom.ReplacementCost, "$###,##0.00").PadLeft(12), myDetailFont, Brushes.Black, x, b)
        x = x1 + 815
        e.Graphics.DrawString(Format(myRoom.Depreciation, "$###,##0.00").PadLeft(12), myDetailFont, Brushes.Black, x, b)
        x = x1 + 915
        e.Graphics.DrawString(Format(myRoom.ACV, "$###,##0.00").PadLeft(12), myDetailFont, Brushes.Black, x, b)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call PrintReport() 'consolidate code
    End Sub

    Private Sub PrintReport() 'consolidate code
        'print report formatted for 8 1/2 by 11 letter paper

        'initialize global variables
        If myProperty.Rooms.Count = 0 Then
            MsgBox("No rooms to print", MsgBoxStyle.Information, "Print")
            Exit Sub
        End If
        myPrintDocument = New Drawing.Printing.PrintDocument
        ' Resets the page and room state. iStartItem is not reset here; it is 0 whenever a
        ' previous job finished its last room.
        PageIndex = 1
        iRoom = 1

        'set up print dialog
        dlgPrint.Document = myPrintDocument
        dlgPrint.UseEXDialog = True
        If dlgPrint.ShowDialog = DialogResult.OK Then
            myPrintDocument.Print()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If myProperty.Rooms.Count = 0 Then
            MsgBox("No rooms to print", MsgBoxStyle.Information, "Print")
            Exit Sub
        End If
        myPrintDocument = New Drawing.Printing.PrintDocument
        PageIndex = 1
        ' Preview uses the same reset as printing. If the preview form reports bPrint, PrintReport
        ' builds a fresh document and resets the state before printing.
        iRoom = 1
        Dim frm As New frmPrintPreview
        frm.myDocument = myPrintDocument
        frm.ShowDialog()
        If frm.bPrint Then PrintReport()
        Try
            frm.Dispose()
        Catch ex As Exception
            'do nothing. frm may already be closed
        End Try
    End Sub

    Private Sub frmPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub

    ''' <summary>
    ''' Estimates the page count at 32 items per page plus one summary page. For example, 0 or 32
    ''' items count as 1 page, and 33 items count as Int(33/32) + 1 = 2 pages.
    ''' </summary>
    Private Function TotalPages() As Integer
        Dim myRoom As clsRoom
        Dim iTotalPages As Integer 'includes 1 page for summary page

        iTotalPages = 1
        For Each myRoom In myProperty.Rooms
            ' A room with no items still counts as one page, because Math.Max turns 0 \ 32 into 1.
            If myRoom.colItems.Count Mod 32 = 0 Then
                iTotalPages = iTotalPages + Math.Max(1, myRoom.colItems.Count \ 32)
            Else
                iTotalPages = iTotalPages + Int(myRoom.colItems.Count / 32) + 1
            End If
        Next
        Return iTotalPages
    End Function

    Private Sub myPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles myPrintDocument.PrintPage
        ' Summary-only mode prints just the first page, numbered 1 of 1, and ignores the room
        ' state.
        If chkSummaryOnly.Checked = True Then 'show page summary only
            PageHeader(e)
            PageFooter(e, Now, 1, 1)

            Summary(e)

            e.HasMorePages = False
            Exit Sub
        End If

        ' PageIndex 1 is always the summary page; every later page prints room details.
        If PageIndex = 1 Then
            'print page header
            Call PageHeader(e)

            'print page footer
            Call PageFooter(e, Now, 1, TotalPages())

            'print summary page
            Call Summary(e)

            PageIndex = PageIndex + 1

            e.HasMorePages = True
        Else
            ' A new room is fetched only when the previous room finished. Otherwise myRoom is kept
            ' and RoomDetail resumes it at iStartItem.
            If iStartItem = 0 Then
                If iRoom <= myProperty.Rooms.Count Then
                    myRoom = myProperty.Rooms.Item(iRoom)
                    iRoom = iRoom + 1
                End If
            End If

            'print page header
            Call PageHeader(e)

            'print page footer
            Call PageFooter(e, Now, PageIndex, TotalPages())

            ' Runs after PageHeader, so the room title uses the underlined header font set there.
            Call RoomDetail(e)

            PageIndex = PageIndex + 1
            e.HasMorePages = True

            ' Printing stops only when no room is mid-continuation and every room has been
            ' printed.
            If iStartItem = 0 AndAlso iRoom > myProperty.Rooms.Count Then
                e.HasMorePages = False
            End If
        End If
    End Sub

    Private Sub myPrintDocument_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles myPrintDocument.QueryPageSettings
        ' Every page is set to landscape. The fixed column positions, which reach about x 1000,
        ' depend on this wider page.
        e.PageSettings.Landscape = True
    End Sub

End Class
