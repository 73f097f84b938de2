' Stand-in for the spreadsheet program (Excel), which can't be had here: only the members RENNENIA calls; workbooks are read and written through NPOI.
Imports System.Runtime.InteropServices

Namespace Excel

    ''' <summary>
    ''' What CreateObject("excel.application") starts. It is never shown: it only holds the open
    ''' workbooks, and the last one added or opened is the active one.
    ''' </summary>
    <ProgId("Excel.Application")>
    Public Class Application

        ''' <summary>Excel 2007 is imitated: callers refuse below 9 and save with file format 56 (.xls) above 11.</summary>
        Public ReadOnly Property Version As String = "12.0"

        Public Property Caption As String = "Microsoft Excel"

        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>A worksheet of the active workbook, by number from 1 or by name.</summary>
        Public Function Worksheets(Index As Object) As Worksheet
            Return Workbooks.Opened(Workbooks.Opened.Count - 1).Worksheets(Index)
        End Function

        ''' <summary>Closes every workbook without saving.</summary>
        Public Sub Quit()
            Workbooks.Opened.Clear()
        End Sub

    End Class

End Namespace
