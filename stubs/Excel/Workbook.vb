' Stand-in for the spreadsheet program (Excel), which can't be had here: only the members RENNENIA calls; workbooks are read and written through NPOI.
Imports System.Runtime.InteropServices
Imports NPOI.HSSF.UserModel

Namespace Excel

    ''' <summary>The open workbooks of the application.</summary>
    Public Class Workbooks

        Friend ReadOnly Opened As New List(Of Workbook)

        ''' <summary>A new workbook with one empty sheet, Sheet1, kept in the Excel 97-2003 (.xls) format.</summary>
        Public Function Add() As Workbook
            Dim book As New HSSFWorkbook
            book.CreateSheet("Sheet1")
            Return Track(book)
        End Function

        ''' <summary>Reads a .xls or .xlsx file into memory; the file itself is left untouched.</summary>
        Public Function Open(Filename As String) As Workbook
            Using stream = File.OpenRead(Filename)
                Return Track(WorkbookFactory.Create(stream))
            End Using
        End Function

        Private Function Track(book As IWorkbook) As Workbook
            Dim opened As New Workbook(Me, book)
            Me.Opened.Add(opened)
            Return opened
        End Function

    End Class

    Public Class Workbook

        Friend ReadOnly Book As IWorkbook
        Private ReadOnly Owner As Workbooks
        Private ReadOnly Styles As New Dictionary(Of String, ICellStyle)

        Friend Sub New(owner As Workbooks, book As IWorkbook)
            Me.Owner = owner
            Me.Book = book
        End Sub

        ''' <summary>A worksheet by number from 1 or by name, whatever its case, as Excel finds them.</summary>
        Public Function Worksheets(Index As Object) As Worksheet
            Dim sheet = If(TypeOf Index Is String, Book.GetSheet(CStr(Index)), Book.GetSheetAt(CInt(Index) - 1))
            If sheet Is Nothing Then Throw New COMException("Invalid index.", &H8002000B)
            Return New Worksheet(Me, sheet)
        End Function

        ''' <summary>Closes the workbook without saving, whatever SaveChanges says.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            Owner.Opened.Remove(Me)
        End Sub

        ''' <summary>One shared cell style per number format, as the .xls format allows only about 4000 styles.</summary>
        Friend Function Style(format As String) As ICellStyle
            If Not Styles.ContainsKey(format) Then
                Styles(format) = Book.CreateCellStyle()
                Styles(format).DataFormat = Book.CreateDataFormat().GetFormat(format)
            End If
            Return Styles(format)
        End Function

    End Class

End Namespace
