' Stand-in for the spreadsheet program (Excel), which can't be had here: only the members RENNENIA calls; workbooks are read and written through NPOI.
Imports System.Globalization
Imports NPOI.SS.Util

Namespace Excel

    ''' <summary>A rectangular block of cells on a worksheet; rows and columns are counted from 0 here.</summary>
    Public Class Range

        Private ReadOnly Worksheet As Worksheet
        Private ReadOnly FirstRow, FirstColumn, LastRow, LastColumn As Integer

        Friend Sub New(worksheet As Worksheet, firstRow As Integer, firstColumn As Integer, lastRow As Integer, lastColumn As Integer)
            Me.Worksheet = worksheet
            Me.FirstRow = firstRow
            Me.FirstColumn = firstColumn
            Me.LastRow = lastRow
            Me.LastColumn = lastColumn
        End Sub

        ''' <summary>The cells at an address such as "B9" or "A8:L8", counted from this block's top left cell.</summary>
        Public Function Range(Address As String) As Range
            Dim corners = Address.Split(":"c)
            Dim first As New CellReference(corners(0)), last As New CellReference(corners(corners.Length - 1))
            Return New Range(Worksheet, FirstRow + first.Row, FirstColumn + first.Col, FirstRow + last.Row, FirstColumn + last.Col)
        End Function

        ''' <summary>One cell by row and column, counted from 1 at this block's top left cell.</summary>
        Public Function Cells(RowIndex As Integer, ColumnIndex As Integer) As Range
            Return New Range(Worksheet, FirstRow + RowIndex - 1, FirstColumn + ColumnIndex - 1, FirstRow + RowIndex - 1, FirstColumn + ColumnIndex - 1)
        End Function

        Public ReadOnly Property Rows As Lines
            Get
                Return New Lines(LastRow - FirstRow + 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Lines
            Get
                Return New Lines(LastColumn - FirstColumn + 1)
            End Get
        End Property

        ''' <summary>
        ''' Reading gives the top left cell: a String, a Double, a Date for numbers in a date format,
        ''' a Boolean, or Nothing when empty (formulas give their last result). Writing stores one
        ''' value in every cell, or an array's items one per cell, row by row. Like Excel, text that
        ''' reads as a number is stored as a number unless the cell's format is text ("@").
        ''' </summary>
        Public Property Value As Object
            Get
                Dim cell = Worksheet.Sheet.GetRow(FirstRow)?.GetCell(FirstColumn)
                If cell Is Nothing Then Return Nothing
                Select Case If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                    Case CellType.String
                        Return cell.StringCellValue
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                        Return cell.NumericCellValue
                    Case CellType.Boolean
                        Return cell.BooleanCellValue
                End Select
                Return Nothing
            End Get
            Set(value As Object)
                Dim items = TryCast(value, Array), index = 0, number As Double
                For row = FirstRow To LastRow
                    For column = FirstColumn To LastColumn
                        Dim cell = GetCell(row, column)
                        Dim text = CStr(If(items Is Nothing, value, items.GetValue(index)))
                        If cell.CellStyle.GetDataFormatString() <> "@" AndAlso Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, number) Then
                            cell.SetCellValue(number)
                        Else
                            cell.SetCellValue(text)
                        End If
                        index += 1
                    Next
                Next
            End Set
        End Property

        ''' <summary>
        ''' Gives the cells a number format such as "@" (text). On whole columns only the rows the
        ''' sheet already has are formatted.
        ''' </summary>
        Public WriteOnly Property NumberFormat As String
            Set(value As String)
                Dim style = Worksheet.Workbook.Style(value)
                For row = FirstRow To Math.Min(LastRow, Math.Max(FirstRow, Worksheet.Sheet.LastRowNum))
                    For column = FirstColumn To LastColumn
                        GetCell(row, column).CellStyle = style
                    Next
                Next
            End Set
        End Property

        Private Function GetCell(row As Integer, column As Integer) As ICell
            Dim sheetRow = If(Worksheet.Sheet.GetRow(row), Worksheet.Sheet.CreateRow(row))
            Return If(sheetRow.GetCell(column), sheetRow.CreateCell(column))
        End Function

    End Class

    ''' <summary>The rows or the columns of a range; RENNENIA only counts them.</summary>
    Public Class Lines

        Public ReadOnly Property Count As Integer

        Friend Sub New(number As Integer)
            Count = number
        End Sub

    End Class

End Namespace
