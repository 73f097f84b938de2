' Stand-in for the spreadsheet program (Excel), which can't be had here: only the members RENNENIA calls; workbooks are read and written through NPOI.
Imports NPOI.SS.Util

Namespace Excel

    Public Class Worksheet

        Friend ReadOnly Workbook As Workbook
        Friend ReadOnly Sheet As ISheet
        ' The last row and column of an .xls sheet, counted from 0.
        Private Const SheetLastRow As Integer = 65535, SheetLastColumn As Integer = 255

        Friend Sub New(workbook As Workbook, sheet As ISheet)
            Me.Workbook = workbook
            Me.Sheet = sheet
        End Sub

        ''' <summary>
        ''' The cells at an address such as "A1" or "A8:L8". Assigning to it, as in
        ''' ws.Range("A8:L8") = values, sets their Value like Excel's default member does.
        ''' </summary>
        Public Property Range(Address As String) As Object
            Get
                Return Cells.Range(Address)
            End Get
            Set(value As Object)
                Cells.Range(Address).Value = value
            End Set
        End Property

        ''' <summary>Every cell of the sheet, starting at A1.</summary>
        Public ReadOnly Property Cells As Excel.Range
            Get
                Return New Excel.Range(Me, 0, 0, SheetLastRow, SheetLastColumn)
            End Get
        End Property

        ''' <summary>A whole column by its letter.</summary>
        Public Function Columns(Letter As String) As Excel.Range
            Dim column = CellReference.ConvertColStringToIndex(Letter)
            Return New Excel.Range(Me, 0, column, SheetLastRow, column)
        End Function

        ''' <summary>The smallest block holding every cell the sheet has; A1 alone on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Excel.Range
            Get
                Dim firstColumn = Integer.MaxValue, lastColumn = -1
                For Each row As IRow In Sheet
                    If row.LastCellNum > 0 Then
                        firstColumn = Math.Min(firstColumn, row.FirstCellNum)
                        lastColumn = Math.Max(lastColumn, row.LastCellNum - 1)
                    End If
                Next
                If lastColumn < 0 Then Return New Excel.Range(Me, 0, 0, 0, 0)
                Return New Excel.Range(Me, Sheet.FirstRowNum, firstColumn, Sheet.LastRowNum, lastColumn)
            End Get
        End Property

        ''' <summary>
        ''' Saves the whole workbook to Filename. Workbooks made by Add are written in the
        ''' Excel 97-2003 (.xls) format, which is FileFormat 56 and what Excel 2003 and older save
        ''' without a format; an opened .xlsx stays .xlsx.
        ''' </summary>
        Public Sub SaveAs(Filename As String, Optional FileFormat As Object = Nothing)
            Using stream = File.Create(Filename)
                Workbook.Book.Write(stream)
            End Using
        End Sub

    End Class

End Namespace
