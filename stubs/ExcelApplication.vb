' Stand-in for Microsoft Excel, which can't be had here. CreateObject("Excel.Application") finds
' this class by its ProgId. It offers only the members that frmPrintPDF.ExportToXL calls and hands
' the cells on to ClosedXML; made Visible, it saves each workbook as an .xlsx file in the temp
' folder and opens it, as Excel would show it.
Imports ClosedXML.Excel

<System.Runtime.InteropServices.ProgId("Excel.Application")>
Public Class ExcelApplication

    Public Workbooks As New ExcelWorkbooks

    Public Property Visible() As Boolean
        Get
            Return Workbooks.Shown
        End Get
        Set(ByVal value As Boolean)
            If value = False Or Workbooks.Shown Then Exit Property
            Workbooks.Shown = True
            For Each myBook As ExcelWorkbook In Workbooks.Books
                Dim myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "SelnoLin_" & Format(Now, "yyyyMMdd_HHmmss_fff") & ".xlsx")
                myBook.Book.SaveAs(myFile)
                Try
                    Process.Start(myFile)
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

    Public Book As New XLWorkbook
    Public Worksheets As ExcelWorksheets

    Public Sub New()
        Worksheets = New ExcelWorksheets(Me)
        Worksheets.Add()
    End Sub

End Class

Public Class ExcelWorksheets

    Private Parent As ExcelWorkbook
    Private SheetNumber As Integer = 0
    Private ActivePosition As Integer = 1

    Public Sub New(ByVal Parent As ExcelWorkbook)
        Me.Parent = Parent
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return Parent.Book.Worksheets.Count
        End Get
    End Property

    ''' <summary>
    ''' As in Excel, the new sheet goes before the active sheet and becomes the active one.
    ''' </summary>
    Public Function Add() As ExcelWorksheet
        SheetNumber += 1
        ActivePosition = Math.Min(ActivePosition, Count + 1)
        Return New ExcelWorksheet(Parent.Book.Worksheets.Add("Sheet" & SheetNumber, ActivePosition))
    End Function

    Default Public ReadOnly Property Item(ByVal Index As Object) As ExcelWorksheet
        Get
            If TypeOf Index Is String Then Return New ExcelWorksheet(Parent.Book.Worksheet(CStr(Index)))
            Return New ExcelWorksheet(Parent.Book.Worksheet(CInt(Index)))
        End Get
    End Property

End Class

Public Class ExcelWorksheet

    Private Sheet As IXLWorksheet

    Public Sub New(ByVal Sheet As IXLWorksheet)
        Me.Sheet = Sheet
    End Sub

    Public Property Name() As String
        Get
            Return Sheet.Name
        End Get
        Set(ByVal value As String)
            Sheet.Name = value
        End Set
    End Property

    Public Function Range(ByVal Address As String) As ExcelRange
        Return New ExcelRange(Sheet.Range(Address))
    End Function

    Public Function Columns(ByVal Address As String) As ExcelRange
        If Not Address.Contains(":") Then Address = Address & ":" & Address
        Return New ExcelRange(Sheet.Range(Address))
    End Function

    ''' <summary>
    ''' Reads give the cell; a value written starting with "=" is a formula, and one starting with
    ''' an apostrophe is kept as text without it.
    ''' </summary>
    Public Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Object
        Get
            Return New ExcelRange(Sheet.Range(Row, Column, Row, Column))
        End Get
        Set(ByVal value As Object)
            Dim myCell As IXLCell = Sheet.Cell(Row, Column)
            If TypeOf value Is String AndAlso CStr(value).StartsWith("=") Then
                myCell.FormulaA1 = CStr(value).Substring(1)
            ElseIf TypeOf value Is String AndAlso CStr(value).StartsWith("'") Then
                myCell.Value = CStr(value).Substring(1)
            Else
                myCell.Value = XLCellValue.FromObject(value)
            End If
        End Set
    End Property

    Public Sub Move(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        If After IsNot Nothing Then
            Sheet.Position = After.Position + IIf(After.Position < Sheet.Position, 1, 0)
        ElseIf Before IsNot Nothing Then
            Sheet.Position = Before.Position
        End If
    End Sub

    Public ReadOnly Property Position() As Integer
        Get
            Return Sheet.Position
        End Get
    End Property

    Public Sub Delete()
        Sheet.Delete()
    End Sub

End Class

Public Class ExcelRange

    Private Cells As IXLRange

    Public Sub New(ByVal Cells As IXLRange)
        Me.Cells = Cells
    End Sub

    Public ReadOnly Property Font() As IXLFont
        Get
            Return Cells.Style.Font
        End Get
    End Property

    Public WriteOnly Property ColumnWidth() As Double
        Set(ByVal value As Double)
            Cells.Worksheet.Columns(Cells.RangeAddress.FirstAddress.ColumnNumber, Cells.RangeAddress.LastAddress.ColumnNumber).Width = value
        End Set
    End Property

    Public WriteOnly Property NumberFormat() As String
        Set(ByVal value As String)
            Cells.Style.NumberFormat.Format = value
        End Set
    End Property

    ''' <summary>
    ''' Excel's alignment numbers: 2 left, 3 centre, 4 right; any other is general.
    ''' </summary>
    Public WriteOnly Property HorizontalAlignment() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 2 : Cells.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                Case 3 : Cells.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                Case 4 : Cells.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                Case Else : Cells.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.General
            End Select
        End Set
    End Property

End Class
