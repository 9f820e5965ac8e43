' Stand-in for Excel's automation object (Excel.Application), a host program that can't be had
' here. CreateObject("Excel.Application") makes it through its ProgId. It has only the members that
' front.checkexcel and bits.excelexport call, and hands the writing of the .xls file on to NPOI.
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Excel

    ''' <summary>
    ''' Quit does nothing here, unlike Excel, where Quit ends the Excel application.
    ''' </summary>
    <ProgId("Excel.Application")> _
    Public Class Application
        Public Property Visible As Object
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Add() As Workbook
            Return New Workbook
        End Function
    End Class

    ''' <summary>A new workbook holds one sheet, as Excel's does, and worksheets.Add appends.</summary>
    Public Class Workbook
        Friend book As New HSSFWorkbook
        Friend sheets As New List(Of Worksheet)

        Public Sub New()
            Add()
        End Sub

        ''' <summary>worksheets(index) is a sheet, counted from 1; with no index it is the collection.</summary>
        Public ReadOnly Property worksheets(Optional ByVal index As Object = Nothing) As Object
            Get
                If IsNothing(index) Then Return Me
                If index < 1 Or index > sheets.Count Then Throw New IndexOutOfRangeException("Invalid index.")
                Return sheets(index - 1)
            End Get
        End Property

        Public Function Add() As Worksheet
            sheets.Add(New Worksheet(book.CreateSheet("Sheet" & (sheets.Count + 1))))
            Return sheets(sheets.Count - 1)
        End Function

        Public Sub SaveAs(ByVal filename As String)
            For Each sheet As Worksheet In sheets
                sheet.applystyles()
            Next
            ' Always writes the binary .xls format through NPOI, whatever extension the file name
            ' has. It replaces an existing file without a prompt, whatever DisplayAlerts holds.
            Using stream As New FileStream(filename, FileMode.Create)
                book.Write(stream)
            End Using
        End Sub

        ''' <summary>
        ''' Closes nothing and ignores SaveChanges, whereas Excel closes the workbook and, when
        ''' SaveChanges is True, saves it first.
        ''' </summary>
        Public Sub Close(Optional ByVal SaveChanges As Boolean = False)
        End Sub
    End Class

    Public Class Worksheet
        Friend sheet As ISheet
        Friend boldrows As New HashSet(Of Integer)
        Friend datecells As New HashSet(Of ICell)
        Friend alignments As New Dictionary(Of Integer, Integer)

        Friend Sub New(ByVal s As ISheet)
            sheet = s
        End Sub

        Public Property Name As String
            Get
                Return sheet.SheetName
            End Get
            Set(ByVal value As String)
                sheet.Workbook.SetSheetName(sheet.Workbook.GetSheetIndex(sheet), value)
            End Set
        End Property

        ''' <summary>Rows("1:1"): rows counted from 1.</summary>
        Public Function Rows(ByVal address As String) As Range
            Dim parts() As String = address.Split(":"c)
            Return New Range(Me, parts(0) - 1, parts(parts.Length - 1) - 1, -1, -1)
        End Function

        ''' <summary>Columns("A:A"): columns by letter.</summary>
        Public Function Columns(ByVal address As String) As Range
            Dim parts() As String = address.Split(":"c)
            Return New Range(Me, -1, -1, CellReference.ConvertColStringToIndex(parts(0)), CellReference.ConvertColStringToIndex(parts(parts.Length - 1)))
        End Function

        Public Function cells(ByVal row As Integer, ByVal column As Integer) As Range
            Return New Range(Me, row - 1, row - 1, column - 1, column - 1)
        End Function

        ''' <summary>Bold rows, column alignments and date formats are set on every cell before saving.</summary>
        Friend Sub applystyles()
            Dim styles As New Dictionary(Of String, ICellStyle)
            For Each row As IRow In sheet
                For Each cell As ICell In row
                    Dim bold As Boolean = boldrows.Contains(row.RowNum)
                    Dim align As Integer = 0
                    alignments.TryGetValue(cell.ColumnIndex, align)
                    Dim key As String = bold & "|" & align & "|" & datecells.Contains(cell)
                    If Not styles.ContainsKey(key) Then
                        Dim style As ICellStyle = sheet.Workbook.CreateCellStyle()
                        If bold Then
                            Dim font As IFont = sheet.Workbook.CreateFont()
                            font.Boldweight = FontBoldWeight.Bold
                            style.SetFont(font)
                        End If
                        If align = -4152 Then style.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Right
                        If align = -4131 Then style.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Left
                        If datecells.Contains(cell) Then style.DataFormat = sheet.Workbook.CreateDataFormat().GetFormat("dd/mm/yyyy hh:mm")
                        styles(key) = style
                    End If
                    cell.CellStyle = styles(key)
                Next
            Next
        End Sub
    End Class

    ''' <summary>A block of rows, columns or one cell; -1 stands for every row or every column.</summary>
    Public Class Range
        Private owner As Worksheet
        Private row1, row2, col1, col2 As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer)
            owner = sheet
            row1 = r1 : row2 = r2 : col1 = c1 : col2 = c2
        End Sub

        ''' <summary>Font.Bold is set on the range itself.</summary>
        Public ReadOnly Property Font As Range
            Get
                Return Me
            End Get
        End Property

        Public WriteOnly Property Bold As Boolean
            Set(ByVal value As Boolean)
                ' Marks whole rows bold, where Excel sets the font of the range's cells only. A
                ' Columns range has rows -1 to -1, so setting Bold on it changes no cell.
                For r As Integer = row1 To row2
                    If value Then owner.boldrows.Add(r) Else owner.boldrows.Remove(r)
                Next
            End Set
        End Property

        Public WriteOnly Property MergeCells As Boolean
            Set(ByVal value As Boolean)
                ' Merging a range that is merged already changes nothing, as in Excel.
                Dim region As New CellRangeAddress(row1, row2, 0, 255)
                ' The merge always spans columns 0 to 255, whatever columns the range has, and
                ' False unmerges nothing, unlike Excel.
                If value AndAlso Not owner.sheet.IsMergedRegion(region) Then owner.sheet.AddMergedRegion(region)
            End Set
        End Property

        Public WriteOnly Property ColumnWidth As Double
            Set(ByVal value As Double)
                For c As Integer = col1 To col2
                    owner.sheet.SetColumnWidth(c, CInt(value * 256))
                Next
            End Set
        End Property

        Public WriteOnly Property HorizontalAlignment As Integer
            Set(ByVal value As Integer)
                For c As Integer = col1 To col2
                    owner.alignments(c) = value
                Next
            End Set
        End Property

        Public WriteOnly Property Value As Object
            Set(ByVal v As Object)
                ' Writes only the range's top left cell, whereas Excel fills every cell of the
                ' range.
                Dim row As IRow = owner.sheet.GetRow(row1)
                If IsNothing(row) Then row = owner.sheet.CreateRow(row1)
                Dim cell As ICell = row.CreateCell(col1)
                If TypeOf v Is Date Then
                    cell.SetCellValue(CDate(v))
                    owner.datecells.Add(cell)
                ElseIf IsNumeric(v) AndAlso Not TypeOf v Is String Then
                    cell.SetCellValue(CDbl(v))
                Else
                    cell.SetCellValue(CStr("" & v))
                End If
            End Set
        End Property
    End Class
End Namespace
