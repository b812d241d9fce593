' Tests of the start and the main window (Form1's own handlers).
Public Class StartTests
    <Fact>
    Public Sub Start_opens_the_main_window_unregistered()
        ' An unregistered start puts focus in the swipe box, enables activation, shows the
        ' activate button and disables resetting the database.
        Folder()
        Dim f As Form1 = Start()
        Assert.Same(f.ccdata, f.ActiveControl)
        Assert.True(f.ActivateYourSoftwareToolStripMenuItem.Enabled)
        Assert.True(f.ToolStripButton7.Visible)
        Assert.False(f.ResetDatabaseToolStripMenuItem.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Start_without_files_asks_credentials_then_business()
        ' Folder(True) starts without the configuration files. The start then asks for the
        ' merchant credentials and then the business information, each confirmed with OK.
        Folder(True)
        Dim creds As Action(Of Form) = Sub(d)
                                           Dim c As configuration = d
                                           c.TextBox1.Text = "M1" : c.TextBox2.Text = "u" : c.TextBox3.Text = "p"
                                           c.Button1.PerformClick()
                                       End Sub
        Dim biz As Action(Of Form) = Sub(d)
                                         Dim i As info = d
                                         i.TextBox1.Text = "Shop" : i.TextBox2.Text = "Addr" : i.TextBox3.Text = "555"
                                         i.Button1.PerformClick()
                                     End Sub
        Start(creds, DialogResult.OK, biz, DialogResult.OK).Dispose()
        Assert.Equal({"Merchant Credentials", "Success", "General Information", "Success"}, Seen)
        Assert.Equal({"M1", "u", "p"}, File.ReadAllLines("configpro.pos"))
        ' info.pos gets a fourth line, "0.00", which was not typed into the dialog.
        Assert.Equal({"Shop", "Addr", "555", "0.00"}, File.ReadAllLines("info.pos"))
    End Sub

    <Fact>
    Public Sub Card_swipe_fills_the_card_and_discards_other_text()
        Folder()
        Dim f As Form1 = Start()
        ' PictureBox1 shows while the swipe box has focus and PictureBox3 while the amount box has
        ' it, and they swap as focus moves.
        Assert.True(f.PictureBox1.Visible And Not f.PictureBox3.Visible)
        f.ActiveControl = f.TextBox19
        Assert.True(f.PictureBox3.Visible And Not f.PictureBox1.Visible)
        f.ActiveControl = f.ccdata
        Assert.True(f.PictureBox1.Visible And Not f.PictureBox3.Visible)
        f.ccdata.Text = Swipe
        ' A swipe fills the number, name, month, year and card type, then empties the swipe box
        ' for the next card.
        Assert.Equal({"4111111111111111", "JOHN DOE", "12", "2028", "Visa", ""}, {f.TextBox1.Text, f.TextBox6.Text, f.TextBox3.Text, f.TextBox4.Text, f.ComboBox1.Text, f.ccdata.Text})
        f.ccdata.Text = "%B4111111111111111^ACME CORP^2812101?;4111111111111111=2812101?"
        ' A name without a surname separator is kept as written.
        Assert.Equal("ACME CORP", f.TextBox6.Text)
        ' Text that does not parse is discarded: the swipe box empties and the card number stays
        ' unchanged.
        f.ccdata.Text = ";5555?x?"
        Assert.Equal("", f.ccdata.Text)
        Assert.Equal("4111111111111111", f.TextBox1.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Keyed_entry_is_checked()
        Folder()
        Dim f As Form1 = Start()
        f.TextBox1.Text = "4111111111111112"
        ' 4111111111111112 fails the Luhn check (the number ending in 1 passes), and leaving the
        ' box keeps focus in it.
        Assert.Equal({"Invalid CC"}, Run(Sub() Leave(f, f.TextBox1), DialogResult.OK))
        Assert.Same(f.TextBox1, f.ActiveControl)
        f.TextBox1.Text = "4111111111111111"
        ' Month 13 and last year are each refused as soon as they are typed.
        Assert.Equal({"Invalid Month"}, Run(Sub() f.TextBox3.Text = "13", DialogResult.OK))
        Assert.Equal({"Invalid Year"}, Run(Sub() f.TextBox4.Text = CStr(Today.Year - 1), DialogResult.OK))
        For Each box As TextBox In {f.TextBox3, f.TextBox4, f.TextBox5}
            ' Press returns the key character left after the handler. A letter comes back as
            ' ChrW(0) (blocked), and a digit passes unchanged.
            Assert.Equal(ChrW(0), Press(box, "a"c))
            Assert.Equal("7"c, Press(box, "7"c))
        Next
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Tax_follows_the_business_rate_and_the_check_box()
        Folder()
        Dim f As Form1 = Start()
        f.tax.Checked = True
        f.TextBox19.Text = "25.00"
        ' For 25.00 the tax shown is 2.06, at the rate from the business information. Unchecking
        ' tax shows 0.00.
        Assert.Equal("2.06", f.TextBox2.Text)
        f.tax.Checked = False
        Assert.Equal("0.00", f.TextBox2.Text)
        f.tax.Checked = True
        f.TextBox19.Text = "25.7575"
        ' An amount with four decimals is still taxed and shown to two places: 25.7575 gives 2.12.
        Assert.Equal("2.12", f.TextBox2.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Reset_form_by_F3_toolbar_and_menu()
        Folder()
        Dim f As Form1 = Start()
        Assert.Equal(Keys.F3, f.ResetFormToolStripMenuItem.ShortcutKeys)
        For Each reset As ToolStripItem In {f.ResetFormToolStripMenuItem, f.ToolStripButton4}
            f.ccdata.Text = Swipe
            f.TextBox19.Text = "5"
            f.ActiveControl = f.TextBox19
            reset.PerformClick()
            ' Both reset items clear the number and name, set tax to 0.00, put the combos back to
            ' their placeholder text, and return focus to the swipe box.
            Assert.Equal({"", "", "0.00", "Select Card Type", "Country"}, {f.TextBox1.Text, f.TextBox6.Text, f.TextBox2.Text, f.ComboBox1.Text, f.ComboBox2.Text})
            Assert.Same(f.ccdata, f.ActiveControl)
        Next
        f.Dispose()
    End Sub

    <Fact>
    Public Sub About_exit_and_hand_offs()
        Folder()
        Dim f As Form1 = Start()
        ' About shows "Mars Pro", and its text includes "Version ".
        Assert.Equal({"Mars Pro"}, Run(Sub() f.AboutMarsProProcessorToolStripMenuItem.PerformClick(), DialogResult.OK))
        Assert.Contains("Version ", Said(0))
        ' These hand-off items raise no message; Run is given no answers.
        Run(Sub()
                f.AboutNorbetorLLCToolStripMenuItem.PerformClick()
                f.CalculatorToolStripMenuItem.PerformClick()
                f.MarsProHelpToolStripMenuItem.PerformClick()
            End Sub)
        Assert.Single(Run(Sub() f.PayPalAccountToolStripMenuItem.PerformClick(), DialogResult.OK))
        ' Exit asks "Confirm". No keeps the window, and Yes (through the toolbar button) disposes
        ' it.
        Assert.Equal({"Confirm"}, Run(Sub() f.ExitToolStripMenuItem.PerformClick(), DialogResult.No))
        Assert.False(f.IsDisposed)
        Assert.Equal({"Confirm"}, Run(Sub() f.ToolStripButton9.PerformClick(), DialogResult.Yes))
        Assert.True(f.IsDisposed)
        ' The help file named by HelpProvider1 must exist next to the program.
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f.HelpProvider1.HelpNamespace)))
    End Sub

    <Fact>
    Public Sub Luhn_and_card_type_by_prefix()
        ' Luhn check of 79927398713: doubling every second digit from the right gives 2 + 7 + 6 +
        ' 4 + 9 = 28, and the other digits add to 42. The total is 70, which divides by 10. With a
        ' last digit of 0 the total is 67, which fails.
        Assert.True(Form1.ValidateCCNumber("79927398713"))
        Assert.False(Form1.ValidateCCNumber("79927398710"))
        Folder()
        Dim f As Form1 = Start()
        ' The test numbers start with 5, 37, 6011 and 4, and leaving the number box must pick the
        ' matching card type.
        For Each c In {({"5555555555554444", "MasterCard"}), ({"378282246310005", "Amex"}), ({"6011111111111117", "Discover"}), ({"4012888888881881", "Visa"})}
            f.TextBox1.Text = c(0)
            Leave(f, f.TextBox1)
            Assert.Equal(c(1), f.ComboBox1.Text)
        Next
        f.Dispose()
    End Sub
End Class
