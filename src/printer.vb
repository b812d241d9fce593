Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Namespace paypalcc
' Prints text line by line: <B>...</B> in bold (the tags are not printed), tabs to 0.4" stops,
' as many pages as it takes. printerName Nothing means the default printer.
Public Class printer
    ''' <summary>
    ''' State shared by Print and print_page. line_no and is_bold carry across PrintPage calls, so
    ''' each page resumes at the next line, with bold still on if a &lt;B&gt; spans the page break.
    ''' </summary>
    Private lines() As String
    Private printer_name As String
    Private line_no As Integer
    Private is_bold As Boolean
    Private print_font As Font = New Font("Arial", 9.0F)

    Public Sub New(ByVal text As String, ByVal printerName As String)
        ' CRLF becomes LF before the split, so Windows and Unix line endings both give one entry
        ' per line. A lone CR stays inside the line text.
        lines = text.Replace(ControlChars.CrLf, ControlChars.Lf).Split(ControlChars.Lf)
        printer_name = printerName
    End Sub

    Public Property Font() As Font
        Get
            Return print_font
        End Get
        Set(ByVal value As Font)
            print_font = value
        End Set
    End Property

    Public Sub Print()
        Using doc As New PrintDocument()
            If Not String.IsNullOrEmpty(printer_name) Then
                doc.PrinterSettings.PrinterName = printer_name
            End If
            ' StandardPrintController sends the pages without showing the printing-progress
            ' dialog.
            doc.PrintController = New StandardPrintController()
            AddHandler doc.PrintPage, AddressOf print_page
            ' Resetting here lets the same printer object print the whole text again from the
            ' first line.
            line_no = 0
            is_bold = False
            doc.Print()
        End Using
    End Sub

    Private Sub print_page(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' The printing Graphics measures in hundredths of an inch by default, so 40 gives the
        ' 0.4-inch tab stops.
        Dim tab_width As Single = 40
        Dim left As Single = e.MarginBounds.Left
        Dim y As Single = e.MarginBounds.Top
        Dim height As Single = print_font.GetHeight(e.Graphics)
        Using bold_font As New Font(print_font, FontStyle.Bold), fmt As New StringFormat(StringFormat.GenericTypographic)
            ' Without MeasureTrailingSpaces, GenericTypographic leaves trailing blanks out of the
            ' measured width, and the next piece would be drawn over them.
            fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            ' At least one line goes on every page, so a page shorter than a line still ends.
            Do While line_no < lines.Length AndAlso (y = e.MarginBounds.Top OrElse y + height <= e.MarginBounds.Bottom)
                Dim x As Single = left
                ' The capturing group keeps the tags as separate parts: "a<B>b</B>" splits into
                ' "a", "<B>", "b", "</B>", "".
                For Each part As String In Regex.Split(lines(line_no), "(</?B>)")
                    If part = "<B>" Then
                        is_bold = True
                    ElseIf part = "</B>" Then
                        is_bold = False
                    Else
                        Dim f As Font = If(is_bold, bold_font, print_font)
                        Dim pieces() As String = part.Split(ControlChars.Tab)
                        For i As Integer = 0 To pieces.Length - 1
                            ' Jumps to the next stop past x. At x - left = 55, Floor(55 / 40) + 1
                            ' = 2, so x = left + 80. Text that already ends on a stop still moves
                            ' a full 40.
                            If i > 0 Then x = left + (Math.Floor((x - left) / tab_width) + 1) * tab_width
                            e.Graphics.DrawString(pieces(i), f, Brushes.Black, x, y, fmt)
                            x += e.Graphics.MeasureString(pieces(i), f, New PointF(x, y), fmt).Width
                        Next
                    End If
                Next
                y += height
                line_no += 1
            Loop
        End Using
        ' Requests another PrintPage call while lines remain. The loop above stopped at the first
        ' line that would cross the bottom margin.
        e.HasMorePages = line_no < lines.Length
    End Sub
End Class
End Namespace
