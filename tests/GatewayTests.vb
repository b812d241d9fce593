' Tests of the gateway (transactions, its NVP stand-in) and the merchant credentials dialog.
Public Class GatewayTests
    <Fact>
    Public Sub Credentials_dialog_shows_saves_and_refuses_an_empty_field()
        Folder()
        Dim f As Form1 = Start()
        Dim c As configuration = Nothing
        ' The dialog is kept in c so that, after Run returns, the test can check the dialog was
        ' disposed once the successful save closed it.
        Dim edit As Action(Of Form) = Sub(d)
                                          c = d
                                          Assert.Equal({"M100", "user1", "secret"}, {c.TextBox1.Text, c.TextBox2.Text, c.TextBox3.Text})
                                          c.TextBox2.Text = ""
                                          c.Button1.PerformClick()
                                          c.TextBox2.Text = "user2"
                                          c.Button1.PerformClick()
                                      End Sub
        ' The three strings are expected in order: the dialog's title, the refusal of the blank
        ' field, then the success. There is one OK answer for each of the two messages.
        Assert.Equal({"Merchant Credentials", "Empty Field", "Success"}, Run(Sub() f.ToolStripButton5.PerformClick(), edit, DialogResult.OK, DialogResult.OK))
        ' configpro.pos holds one value per line, in the order merchant, user, password, and only
        ' the edited user has changed.
        Assert.Equal({"M100", "user2", "secret"}, File.ReadAllLines("configpro.pos"))
        Assert.True(c.IsDisposed)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Charge_goes_to_the_gateway_and_is_stored()
        Folder()
        Dim f As Form1 = Start()
        f.tax.Checked = True
        Assert.Equal({"Success"}, Charge(f, "25.00"))
        Assert.Equal("Success", f.TextBox17.Text)
        ' With tax checked, 25.00 plus 2.06 tax (the amount
        ' Tax_follows_the_business_rate_and_the_check_box expects for 25.00) gives the $27.06
        ' total.
        Assert.StartsWith("$27.06", f.RichTextBox1.Text)
        Dim first As String = f.TextBox18.Text
        f.ToolStripButton4.PerformClick()
        f.ccdata.Text = Swipe
        ' The trailing dot is accepted: the receipt below shows 3.00 plus 0.25 tax, so tax stays
        ' checked across the form reset.
        f.TextBox19.Text = "3.00."
        Assert.Equal({"Success"}, Run(Sub() f.ToolStripButton1.PerformClick(), DialogResult.OK))
        Assert.StartsWith("$3.25", f.RichTextBox1.Text)
        Assert.NotEqual(first, f.TextBox18.Text)
        ' Two sales mean two stored records, and the second sale has its own transaction ID.
        Assert.Equal(2, dbase.records)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Refused_sale_and_missing_amount()
        Folder()
        Dim f As Form1 = Start()
        Dim pdf As Integer = Pdfs()
        ' Charging an empty form gives "Error 202", and nothing is stored.
        Assert.Equal({"Error 202"}, Run(Sub() f.Button1.PerformClick(), DialogResult.OK))
        Assert.Equal(0, dbase.records)
        f.TextBox1.Text = "4111111111111111"
        f.TextBox6.Text = "JANE ROE"
        f.ComboBox1.SelectedIndex = 4
        f.TextBox3.Text = "01"
        ' A past year raises the "Invalid Year" message seen in Keyed_entry_is_checked, answered
        ' here with OK. The year is still sent, so the gateway reports the card as expired.
        Run(Sub() f.TextBox4.Text = "2020", DialogResult.OK)
        f.TextBox19.Text = "10"
        ' No message is expected. A refused sale is shown as Failure, and it is still stored with
        ' its name, but no receipt PDF is printed.
        Assert.Empty(Run(Sub() f.Button1.PerformClick()))
        Assert.Equal("Failure", f.TextBox17.Text)
        Assert.Contains("expir", f.RichTextBox1.Text.ToLower())
        Dim row As DataRow = dbase.get_records().Rows(0)
        Assert.Equal({"Failure", "JANE ROE"}, {row("Result"), row("Name On Card")})
        Assert.Equal("", NextPdf(pdf))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Full_and_partial_refunds()
        Folder()
        Dim f As Form1 = Start()
        Charge(f, "25")
        Dim id As String = f.TextBox18.Text
        ' A partial refund takes three entries (ID, amount, reason) and raises nothing further.
        Assert.Equal(3, Run(Sub() f.PartialRefundToolStripMenuItem.PerformClick(), id, "10", "dented").Count)
        Assert.Contains("10.00", f.RichTextBox1.Text)
        Assert.Equal("Partial Refund", dbase.get_records().Rows(0)("Status"))
        ' After refunding 10 of 25, only 15.00 remains, so 15.01 is refused with gateway "Error
        ' 110", the fourth string after the three entries.
        Assert.Equal("Error 110", Run(Sub() f.ToolStripButton3.PerformClick(), id, "15.01", "", DialogResult.OK)(3))
        Assert.Equal("Error 110", Run(Sub() f.FullRefundToolStripMenuItem.PerformClick(), "NOSUCHID", "", DialogResult.OK)(2))
        ' A full refund of the rest brings the total refunded to 10 + 15 = 25.00 and sets Status
        ' to Full Refund.
        Assert.Equal(2, Run(Sub() f.ToolStripButton2.PerformClick(), id, "returned").Count)
        Assert.Contains("Total Refunded: $25.00", f.RichTextBox1.Text)
        Assert.Equal("Full Refund", dbase.get_records().Rows(0)("Status"))
        ' An empty ID or a zero amount stops after the entries, with no gateway message: the
        ' counts are 2 and 3.
        Assert.Equal(2, Run(Sub() f.ToolStripButton2.PerformClick(), "", "").Count)
        Assert.Equal(3, Run(Sub() f.ToolStripButton3.PerformClick(), id, "0", "").Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Failure_results_come_back_from_pro()
        Folder()
        File.WriteAllLines("configpro.pos", {"M100", "", "secret"})
        ' The arguments are the amount, IP, card type, number, expiry as MMyyyy, CVV, names, blank
        ' address fields, country, currency and name on card.
        Dim sale As New transactions(5D, "10.0.0.1", "Visa", "4111111111111111", "122028", "123", "JOHN", "DOE", "", "", "", "", "US", "USD", "JOHN DOE", Nothing, Nothing)
        sale.pro()
        ' An empty user in configpro.pos is sent anyway, and pro stores the gateway's failure
        ' fields instead of throwing.
        Assert.Equal({"Failure", "Error"}, {sale.Q_RESULT, sale.E_SEVERITY})
        Assert.NotEmpty(sale.E_ERROR)
        Assert.NotEmpty(sale.L_LONGMESSAGE)
        File.Delete("configpro.pos")
        ' Without configpro.pos, pro still returns Failure and names the missing file in
        ' L_LONGMESSAGE.
        sale.pro()
        Assert.Equal("Failure", sale.Q_RESULT)
        Assert.Contains("configpro.pos", sale.L_LONGMESSAGE)
    End Sub
End Class
