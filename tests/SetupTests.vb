' Tests of the Setup Software dialog (printers.cs), run with its own config file as its program does.
Public Class SetupTests
    ''' <summary>
    ''' This runs inside a separate AppDomain whose configuration file is Setup.exe.config, so
    ''' printers reads and writes that file. The results go back through SetData("seen"), because
    ''' DoCallBack takes no arguments and returns nothing.
    ''' </summary>
    Public Shared Sub Save_settings()
        Dim f As New printers()
        f.Show()
        Dim box = Function(name As String) f.Controls(name)
        Dim setTo = Function(text As String, field As String, button As String) As String
                        box(field).Text = text
                        ' Each setTo types a value, presses the save button and returns the first
                        ' message's title.
                        Return Run(Sub() CType(box(button), Button).PerformClick(), DialogResult.OK)(0)
                    End Function
        Dim pick As Action(Of Form) = Sub(d)
                                          Field(Field(d, "owner"), "printer_combo").SelectedItem = "PDF"
                                          Field(Field(d, "owner"), "accept_button").PerformClick()
                                      End Sub
        Dim shown As String() = {box("TextBox1").Text, box("TextBox2").Text}
        ' Button3 opens the printer picker, and the handler chooses "PDF" and accepts it.
        Run(Sub() CType(box("Button3"), Button).PerformClick(), pick)
        ' Expected order: the loaded US and USD, then the picked PDF. Next, "MX" is refused and
        ' "CAN" accepted, "EUR" is refused and "CAD" accepted. Saving the current printer is
        ' accepted and saving an empty one gives "Invalid Data". Closing the form shows "Restart".
        AppDomain.CurrentDomain.SetData("seen", {shown(0), shown(1), box("kprinter").Text,
            setTo("MX", "TextBox1", "Button4"), setTo("CAN", "TextBox1", "Button4"),
            setTo("EUR", "TextBox2", "Button5"), setTo("CAD", "TextBox2", "Button5"),
            setTo(box("kprinter").Text, "kprinter", "Button2"), setTo("", "kprinter", "Button2"),
            Run(Sub() f.Close(), DialogResult.OK)(0)})
    End Sub

    Public Shared Sub Show_settings()
        Dim f As New printers()
        f.Show()
        AppDomain.CurrentDomain.SetData("seen", {f.Controls("kprinter").Text, f.Controls("TextBox1").Text, f.Controls("TextBox2").Text})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Setup_saves_printer_country_and_currency()
        Dim config As String = Path.Combine(Folder(True), "Setup.exe.config")
        ' The file starts with an empty receipt printer, country US and currency USD; these are
        ' the first values Save_settings reads.
        File.WriteAllText(config, "<configuration><appSettings><add key=""RECEIPT"" value="""" /><add key=""MYCOUNTRY"" value=""US"" /><add key=""MYCURRENCY"" value=""USD"" /></appSettings></configuration>")
        Dim domain As AppDomain = AppDomain.CreateDomain("setup", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
        domain.DoCallBack(AddressOf Save_settings)
        Assert.Equal({"US", "USD", "PDF", "Invalid Country code", "Setup", "Invalid Currency code", "Setup", "Setup", "Invalid Data", "Restart"}, domain.GetData("seen"))
        AppDomain.Unload(domain)
        ' A fresh domain rereads the file, so "PDF", "CAN" and "CAD" prove the saves reached
        ' Setup.exe.config and not just memory.
        domain = AppDomain.CreateDomain("again", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
        domain.DoCallBack(AddressOf Show_settings)
        Assert.Equal({"PDF", "CAN", "CAD"}, domain.GetData("seen"))
        AppDomain.Unload(domain)
    End Sub
End Class
