' Tests of receipt printing through the printer class, on the PDF printer standing in for the device.
Public Class PrintTests
    <Fact>
    Public Sub Successful_charge_prints_the_receipt()
        Folder()
        Dim f As Form1 = Start()
        f.tax.Checked = True
        f.RichTextBox2.Text = "gift wrap"
        Dim pdf As Integer = Pdfs()
        Charge(f, "25.00")
        Dim receipt As String = NextPdf(pdf)
        ' The tax and total carry a space after "$" but the subtotal does not, and the card shows
        ' its type with the last four digits.
        For Each line In {"Corner Shop", "1 Main St", "Phone: 555-0100", CStr(Today.Year), "Sub Total: $25", "Sales Tax: $ 2.06", "Total: $ 27.06", "Card: Visa(1111)", "Name On Card: JOHN DOE", "gift wrap", "Transaction ID:" & f.TextBox18.Text, "** Thank You **"}
            Assert.Contains(line, receipt)
        Next
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Print_repeats_the_receipt_of_the_charge_on_the_form()
        Folder()
        Dim f As Form1 = Start()
        Charge(f, "4")
        NextPdf(Pdfs())
        For Each print As ToolStripItem In {f.ToolStripButton8, f.PrintToolStripMenuItem}
            ' Each print item is checked against a PDF counted just before its own click.
            Dim pdf As Integer = Pdfs()
            print.PerformClick()
            Assert.Contains("Transaction ID:" & f.TextBox18.Text, NextPdf(pdf))
        Next
        f.ToolStripButton4.PerformClick()
        Dim none As Integer = Pdfs()
        f.PrintToolStripMenuItem.PerformClick()
        ' After the form reset there is no transaction to repeat, so printing produces no PDF.
        Assert.Equal("", NextPdf(none))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Bold_tags_are_not_printed_and_pages_follow()
        Dim pdf As Integer = Pdfs()
        ' The text mixes bold tags, a tab and 120 extra lines in 9-point Arial, so it cannot fit
        ' on one page.
        Dim job As New printer("plain <B>bold</B> end" & vbLf & vbTab & "<B>x</B>" & String.Concat(Enumerable.Repeat(vbLf & "line", 120)), Nothing)
        job.Font = New Drawing.Font("Arial", 9.0F)
        job.Print()
        Dim text As String = NextPdf(pdf)
        Assert.Contains("plain bold end", text)
        Assert.DoesNotContain("<B>", text)
        Assert.DoesNotContain("</B>", text)
        ' More than two pieces means at least two form feeds in the extracted text.
        Assert.True(text.Split(ChrW(12)).Length > 2)
        ' The newest file in PdfFolder, by last write time, is the one this job wrote.
        Dim fonts = Process.Start(New ProcessStartInfo("pdffonts", """" & New DirectoryInfo(PdfFolder).GetFiles().OrderBy(Function(x) x.LastWriteTimeUtc).Last().FullName & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' pdffonts must list two font lines matching the pattern, because the job prints both
        ' plain and bold text.
        Assert.Equal(2, Global.System.Text.RegularExpressions.Regex.Matches(fonts.StandardOutput.ReadToEnd(), "\+f-").Count)
    End Sub
End Class
