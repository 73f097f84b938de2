' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which Mono lacks: only the members RENNENIA calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        ''' <summary>
        ''' Formats like VB6. Numbers go to Strings.Format, except that VB6 keeps the decimal point when no
        ''' digit follows it (Format(3, "####.##") = "3."). Dates use VB6 tokens: y = day of the year,
        ''' m/mm = month (minutes right after h/hh), n/nn = minutes, ddddd = short date, ttttt = long time.
        ''' </summary>
        Public Function Format(Expression As Object, Optional Style As String = "") As String
            If Expression Is Nothing Then Return ""
            If TypeOf Expression Is String Then
                If IsNumeric(Expression) Then
                    Expression = CDbl(Expression)
                ElseIf IsDate(Expression) Then
                    Expression = CDate(Expression)
                Else
                    Return CStr(Expression)
                End If
            End If
            If TypeOf Expression Is Date AndAlso Style <> "" Then Return FormatDate(CDate(Expression), Style)
            Dim Result As String = Strings.Format(Expression, Style)
            Dim Separator As String = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
            If Style.Contains(".") AndAlso Not Result.Contains(Separator) Then Result &= Separator
            Return Result
        End Function

        Private Function FormatDate(Value As Date, Style As String) As String
            Dim Result As New Text.StringBuilder
            Dim Position As Integer = 0, AfterHour As Boolean = False
            While Position < Style.Length
                Dim Letter As Char = Char.ToLower(Style(Position)), Count As Integer = 1
                While Position + Count < Style.Length AndAlso Char.ToLower(Style(Position + Count)) = Letter
                    Count += 1
                End While
                Dim Part As String = FormatDatePart(Value, Letter, Count, AfterHour)
                Result.Append(If(Part, Style.Substring(Position, Count)))
                If Part IsNot Nothing Then AfterHour = (Letter = "h"c)
                Position += Count
            End While
            Return Result.ToString()
        End Function

        ''' <summary>One run of the same VB6 date letter; Nothing when the run is literal text.</summary>
        Private Function FormatDatePart(Value As Date, Letter As Char, Count As Integer, AfterHour As Boolean) As String
            Select Case Letter
                Case "d"c
                    Return Value.ToString({"%d", "dd", "ddd", "dddd", "d", "D"}(Math.Min(Count, 6) - 1))
                Case "y"c
                    Return If(Count = 1, CStr(Value.DayOfYear), Value.ToString(If(Count = 2, "yy", "yyyy")))
                Case "m"c
                    If AfterHour AndAlso Count <= 2 Then Return Value.ToString(If(Count = 1, "%m", "mm"))
                    Return Value.ToString({"%M", "MM", "MMM", "MMMM"}(Math.Min(Count, 4) - 1))
                Case "h"c
                    Return Value.ToString(If(Count = 1, "%H", "HH"))
                Case "n"c
                    Return Value.ToString(If(Count = 1, "%m", "mm"))
                Case "s"c
                    Return Value.ToString(If(Count = 1, "%s", "ss"))
                Case "t"c
                    If Count = 5 Then Return Value.ToString("T")
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' The item keeps its place, as in VB6, even in a sorted list (Mono would sort the list again):
        ''' the list's sorted flag is set aside, without sorting, while the item changes.
        ''' </summary>
        Public Sub SetItemString(List As ListBox, Index As Integer, Text As String)
            Dim Flag As Global.System.Reflection.FieldInfo = GetType(ListBox).GetField("sorted", Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)
            Dim Sorted As Boolean = List.Sorted
            If Flag IsNot Nothing Then Flag.SetValue(List, False)
            List.Items(Index) = Text
            If Flag IsNot Nothing Then Flag.SetValue(List, Sorted)
        End Sub

        Private Function ScreenDpi(Horizontal As Boolean) As Single
            Using Display As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return If(Horizontal, Display.DpiX, Display.DpiY)
            End Using
        End Function

        Public Function TwipsPerPixelX() As Single
            Return 1440 / ScreenDpi(True)
        End Function

        Public Function TwipsPerPixelY() As Single
            Return 1440 / ScreenDpi(False)
        End Function

        Public Function TwipsToPixelsX(Twips As Double) As Double
            Return Twips / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(Twips As Double) As Double
            Return Twips / TwipsPerPixelY()
        End Function

        Public Function PixelsToTwipsX(Pixels As Double) As Double
            Return Pixels * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(Pixels As Double) As Double
            Return Pixels * TwipsPerPixelY()
        End Function

        Public Function FontChangeBold(CurrentFont As Font, Bold As Boolean) As Font
            Return New Font(CurrentFont, If(Bold, CurrentFont.Style Or FontStyle.Bold, CurrentFont.Style And Not FontStyle.Bold))
        End Function
    End Module
End Namespace
