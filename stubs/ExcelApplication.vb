' Stand-in for Microsoft Excel, which can't be had here. CreateObject("Excel.Application") finds
' this class by its ProgId. It offers only the members that frmPrintPDF.ExportToXL calls and hands
' the cells on to NPOI; made Visible, it saves each workbook as an .xlsx file in the temp folder
' and opens it, as Excel would show it.
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

<System.Runtime.InteropServices.ProgId("Excel.Application")>
Public Class ExcelApplication

    Public Workbooks As New ExcelWorkbooks

    Public Property Visible() As Boolean
        Get
            Return Workbooks.Shown
        End Get
        Set(ByVal value As Boolean)
            ' Unlike Excel, False never hides anything, and once shown, later sets do nothing, so
            ' workbooks added afterwards are neither saved nor opened.
            If value = False Or Workbooks.Shown Then Exit Property
            Workbooks.Shown = True
            For Each myBook As ExcelWorkbook In Workbooks.Books
                Dim myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "SelnoLin_" & Format(Now, "yyyyMMdd_HHmmss_fff") & ".xlsx")
                Using myStream As New IO.FileStream(myFile, IO.FileMode.Create)
                    myBook.Book.Write(myStream)
                End Using
                Try
                    OpenLink(myFile)
                Catch ex As Exception
                End Try
            Next
        End Set
    End Property

End Class

Public Class ExcelWorkbooks

    Public Books As New List(Of ExcelWorkbook)
    Public Shown As Boolean = False

    Public Function Add() As ExcelWorkbook
        Dim myBook As New ExcelWorkbook
        Books.Add(myBook)
        Return myBook
    End Function

End Class

Public Class ExcelWorkbook

    Public Book As New XSSFWorkbook
    Public Worksheets As ExcelWorksheets
    ''' <summary>Cell styles by their bold, italic, alignment and number format, made once each.</summary>
    Public Styles As New Dictionary(Of String, ICellStyle)

    Public Sub New()
        Worksheets = New ExcelWorksheets(Me)
        Worksheets.Add()
    End Sub

End Class

Public Class ExcelWorksheets

    Private Parent As ExcelWorkbook
    Private SheetNumber As Integer = 0
    Private ActiveSheet As String = ""

    Public Sub New(ByVal Parent As ExcelWorkbook)
        Me.Parent = Parent
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return Parent.Book.NumberOfSheets
        End Get
    End Property

    ''' <summary>
    ''' As in Excel, the new sheet goes before the active sheet and becomes the active one.
    ''' </summary>
    Public Function Add() As ExcelWorksheet
        SheetNumber += 1
        Dim mySheet As ISheet = Parent.Book.CreateSheet("Sheet" & SheetNumber)
        Dim myPosition As Integer = Parent.Book.GetSheetIndex(ActiveSheet)
        If myPosition >= 0 Then Parent.Book.SetSheetOrder(mySheet.SheetName, myPosition)
        ActiveSheet = mySheet.SheetName
        Return New ExcelWorksheet(Parent, mySheet)
    End Function

    Default Public ReadOnly Property Item(ByVal Index As Object) As ExcelWorksheet
        Get
            ' A sheet name that isn't there gives a worksheet wrapping Nothing here, where Excel
            ' raises an error at once.
            If TypeOf Index Is String Then Return New ExcelWorksheet(Parent, Parent.Book.GetSheet(CStr(Index)))
            Return New ExcelWorksheet(Parent, Parent.Book.GetSheetAt(CInt(Index) - 1))
        End Get
    End Property

End Class

Public Class ExcelWorksheet

    Private Parent As ExcelWorkbook
    Private Sheet As ISheet

    Public Sub New(ByVal Parent As ExcelWorkbook, ByVal Sheet As ISheet)
        Me.Parent = Parent
        Me.Sheet = Sheet
    End Sub

    Public Property Name() As String
        Get
            Return Sheet.SheetName
        End Get
        Set(ByVal value As String)
            Parent.Book.SetSheetName(Parent.Book.GetSheetIndex(Sheet), value)
        End Set
    End Property

    Public Function Range(ByVal Address As String) As ExcelRange
        Dim myArea As CellRangeAddress = CellRangeAddress.ValueOf(Address)
        Return New ExcelRange(Parent, Sheet, myArea.FirstRow, myArea.FirstColumn, myArea.LastRow, myArea.LastColumn)
    End Function

    ''' <summary>Whole columns, such as "C:E" or "H".</summary>
    Public Function Columns(ByVal Address As String) As ExcelRange
        Dim myColumns() As String = Address.Split(":"c)
        Return New ExcelRange(Parent, Sheet, -1, CellReference.ConvertColStringToIndex(myColumns(0)), -1, CellReference.ConvertColStringToIndex(myColumns(myColumns.Length - 1)))
    End Function

    ''' <summary>
    ''' Reads give the cell; a value written starting with "=" is a formula, one starting with an
    ''' apostrophe is kept as text without it, and a number is kept as a number.
    ''' </summary>
    Public Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Object
        Get
            Return New ExcelRange(Parent, Sheet, Row - 1, Column - 1, Row - 1, Column - 1)
        End Get
        Set(ByVal value As Object)
            Dim myCell As ICell = ExcelRange.GetCell(Sheet, Row - 1, Column - 1)
            If TypeOf value Is String AndAlso CStr(value).StartsWith("=") Then
                myCell.SetCellFormula(CStr(value).Substring(1))
            ElseIf TypeOf value Is String AndAlso CStr(value).StartsWith("'") Then
                myCell.SetCellValue(CStr(value).Substring(1))
            ElseIf IsNumeric(value) AndAlso Not TypeOf value Is String Then
                myCell.SetCellValue(CDbl(value))
            Else
                myCell.SetCellValue(CStr(value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' With neither argument this does nothing, whereas Excel moves the sheet into a new workbook.
    ''' </summary>
    Public Sub Move(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        Dim myPosition As Integer = Parent.Book.GetSheetIndex(Sheet)
        If After IsNot Nothing Then
            Dim myAfter As Integer = Parent.Book.GetSheetIndex(CStr(After.Name))
            Parent.Book.SetSheetOrder(Sheet.SheetName, If(myAfter < myPosition, myAfter + 1, myAfter))
        ElseIf Before IsNot Nothing Then
            Dim myBefore As Integer = Parent.Book.GetSheetIndex(CStr(Before.Name))
            Parent.Book.SetSheetOrder(Sheet.SheetName, If(myBefore > myPosition, myBefore - 1, myBefore))
        End If
    End Sub

    Public Sub Delete()
        ' Removes the sheet without the confirmation that Excel asks for while alerts are on.
        Parent.Book.RemoveSheetAt(Parent.Book.GetSheetIndex(Sheet))
    End Sub

End Class

''' <summary>
''' A block of cells; a first row of -1 means whole columns.
''' </summary>
Public Class ExcelRange

    Private Parent As ExcelWorkbook
    Private Sheet As ISheet
    Private FirstRow, FirstColumn, LastRow, LastColumn As Integer

    Public Sub New(ByVal Parent As ExcelWorkbook, ByVal Sheet As ISheet, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer)
        Me.Parent = Parent
        Me.Sheet = Sheet
        Me.FirstRow = FirstRow
        Me.FirstColumn = FirstColumn
        Me.LastRow = LastRow
        Me.LastColumn = LastColumn
    End Sub

    Public Shared Function GetCell(ByVal Sheet As ISheet, ByVal Row As Integer, ByVal Column As Integer) As ICell
        Dim myRow As IRow = If(Sheet.GetRow(Row), Sheet.CreateRow(Row))
        Return If(myRow.GetCell(Column), myRow.CreateCell(Column))
    End Function

    Public ReadOnly Property Font() As ExcelFont
        Get
            Return New ExcelFont(Me)
        End Get
    End Property

    Public WriteOnly Property ColumnWidth() As Double
        Set(ByVal value As Double)
            For myColumn As Integer = FirstColumn To LastColumn
                Sheet.SetColumnWidth(myColumn, CInt(value * 256))
            Next
        End Set
    End Property

    Public WriteOnly Property NumberFormat() As String
        Set(ByVal value As String)
            Restyle(Sub(s) s.Format = value)
        End Set
    End Property

    ''' <summary>
    ''' Excel's alignment numbers: 2 left, 3 centre, 4 right; any other is general.
    ''' </summary>
    Public WriteOnly Property HorizontalAlignment() As Integer
        Set(ByVal value As Integer)
            Restyle(Sub(s) s.Align = If(value = 2, NPOI.SS.UserModel.HorizontalAlignment.Left, If(value = 3, NPOI.SS.UserModel.HorizontalAlignment.Center, If(value = 4, NPOI.SS.UserModel.HorizontalAlignment.Right, NPOI.SS.UserModel.HorizontalAlignment.General))))
        End Set
    End Property

    ''' <summary>
    ''' Gives each cell of the range the style that differs from its own by Change. For whole
    ''' columns that is every cell already written in them.
    ''' </summary>
    Public Sub Restyle(ByVal Change As Action(Of ExcelStyle))
        Dim myCells As New List(Of ICell)
        ' Cells written into these columns later keep their old style, unlike Excel, where a
        ' column format applies to them too.
        If FirstRow < 0 Then
            For myRow As Integer = Sheet.FirstRowNum To Sheet.LastRowNum
                If Sheet.GetRow(myRow) Is Nothing Then Continue For
                For Each myCell As ICell In Sheet.GetRow(myRow).Cells
                    If myCell.ColumnIndex >= FirstColumn And myCell.ColumnIndex <= LastColumn Then myCells.Add(myCell)
                Next
            Next
        Else
            For myRow As Integer = FirstRow To LastRow
                For myColumn As Integer = FirstColumn To LastColumn
                    myCells.Add(GetCell(Sheet, myRow, myColumn))
                Next
            Next
        End If
        For Each myCell As ICell In myCells
            Dim myStyle As New ExcelStyle(Parent.Book, myCell.CellStyle)
            Change(myStyle)
            Dim myKey As String = myStyle.Bold & "|" & myStyle.Italic & "|" & myStyle.Align & "|" & myStyle.Format
            If Not Parent.Styles.ContainsKey(myKey) Then
                Dim myNewStyle As ICellStyle = Parent.Book.CreateCellStyle()
                ' The new font gets only bold and italic, so its name, size and colour fall back
                ' to the defaults, unlike Excel, where setting Bold changes nothing else.
                Dim myFont As IFont = Parent.Book.CreateFont()
                myFont.IsBold = myStyle.Bold
                myFont.IsItalic = myStyle.Italic
                myNewStyle.SetFont(myFont)
                myNewStyle.Alignment = myStyle.Align
                myNewStyle.DataFormat = Parent.Book.CreateDataFormat().GetFormat(myStyle.Format)
                Parent.Styles.Add(myKey, myNewStyle)
            End If
            myCell.CellStyle = Parent.Styles(myKey)
        Next
    End Sub

End Class

Public Class ExcelStyle

    Public Bold, Italic As Boolean
    Public Align As HorizontalAlignment
    Public Format As String

    Public Sub New(ByVal Book As IWorkbook, ByVal Style As ICellStyle)
        Bold = Style.GetFont(Book).IsBold
        Italic = Style.GetFont(Book).IsItalic
        Align = Style.Alignment
        Format = Style.GetDataFormatString()
    End Sub

End Class

Public Class ExcelFont

    Private Cells As ExcelRange

    Public Sub New(ByVal Cells As ExcelRange)
        Me.Cells = Cells
    End Sub

    Public WriteOnly Property Bold() As Boolean
        Set(ByVal value As Boolean)
            Cells.Restyle(Sub(s) s.Bold = value)
        End Set
    End Property

    Public WriteOnly Property Italic() As Boolean
        Set(ByVal value As Boolean)
            Cells.Restyle(Sub(s) s.Italic = value)
        End Set
    End Property

End Class
