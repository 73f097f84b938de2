' Stand-in for Visual Basic PowerPacks, which can't be had here: only the members RENNENIA calls.
Imports System.Drawing.Printing
Imports System.IO

Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    ''' <summary>
    ''' Lines reach the page only at EndDoc, one per Print call, drawn from the top margin with a
    ''' new page at the bottom margin. The PowerPacks Printer places text at CurrentX and CurrentY,
    ''' but this stub keeps no print position.
    ''' </summary>
    Public Module PrinterModule
        ' One Printer for each installed printer.
        Public ReadOnly Property Printers As List(Of Printer)
            Get
                Printers = New List(Of Printer)
                For Each name As String In PrinterSettings.InstalledPrinters
                    Printers.Add(New Printer(name))
                Next
            End Get
        End Property
    End Module

    ' Collects printed lines; EndDoc sends them to the printer, or, where no such printer is
    ' installed, appends them to printer-output.txt in the temp folder.
    Public Class Printer
        Private ReadOnly Lines As New List(Of String)

        Public ReadOnly Property DeviceName As String
        Public Property Copies As Short = 1
        Public Property Duplex As Duplex = Duplex.Default
        Public Property FontName As String = "Arial"
        Public Property FontSize As Single = 10

        ' The default printer.
        Public Sub New()
            Me.New(New PrinterSettings().PrinterName)
        End Sub

        Friend Sub New(ByVal name As String)
            DeviceName = name
        End Sub

        Public Sub Print(ByVal text As Object)
            Lines.Add(Convert.ToString(text))
        End Sub

        Public Sub EndDoc()
            Dim settings As New PrinterSettings With {.PrinterName = DeviceName, .Copies = Copies, .Duplex = Duplex}
            If PrinterSettings.InstalledPrinters.Count > 0 AndAlso settings.IsValid Then
                Dim document As New PrintDocument With {.PrinterSettings = settings}
                Dim textFont As New Font(FontName, FontSize)
                Dim nextLine As Integer = 0
                AddHandler document.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim y As Single = e.MarginBounds.Top
                        Dim lineHeight As Single = textFont.GetHeight(e.Graphics)
                        Do While nextLine < Lines.Count AndAlso y + lineHeight <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(Lines(nextLine), textFont, Brushes.Black, e.MarginBounds.Left, y)
                            y += lineHeight
                            nextLine += 1
                        Loop
                        e.HasMorePages = nextLine < Lines.Count
                    End Sub
                document.Print()
                textFont.Dispose()
            Else
                File.AppendAllLines(Path.Combine(Path.GetTempPath(), "printer-output.txt"), Lines)
            End If
            Lines.Clear()
        End Sub
    End Class

End Namespace
