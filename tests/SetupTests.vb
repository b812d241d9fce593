' Issue: the Setup Software dialog (Source_printers.cs), run with its own config file as its program does.
Public Class SetupTests
    Public Shared Sub Save_settings()
        Dim f As New printers()
        f.Show()
        Dim box = Function(name As String) f.Controls(name)
        Dim setTo = Function(text As String, field As String, button As String) As String
                        box(field).Text = text
                        Return Run(Sub() CType(box(button), Button).PerformClick(), DialogResult.OK)(0)
                    End Function
        AppDomain.CurrentDomain.SetData("seen", {box("TextBox1").Text, box("TextBox2").Text,
            setTo("MX", "TextBox1", "Button4"), setTo("CAN", "TextBox1", "Button4"),
            setTo("EUR", "TextBox2", "Button5"), setTo("CAD", "TextBox2", "Button5"),
            setTo("", "kprinter", "Button2"), setTo("PDF", "kprinter", "Button2"),
            Run(Sub() f.Close(), DialogResult.OK)(0)})
    End Sub

    <Fact>
    Public Sub Setup_saves_printer_country_and_currency()
        Dim config As String = Path.Combine(Folder(True), "Setup.exe.config")
        File.WriteAllText(config, "<configuration><appSettings><add key=""RECEIPT"" value="""" /><add key=""MYCOUNTRY"" value=""US"" /><add key=""MYCURRENCY"" value=""USD"" /></appSettings></configuration>")
        Dim domain As AppDomain = AppDomain.CreateDomain("setup", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
        domain.DoCallBack(AddressOf Save_settings)
        Assert.Equal({"US", "USD", "Invalid Country code", "Setup", "Invalid Currency code", "Setup", "Invalid Data", "Setup", "Restart"}, domain.GetData("seen"))
        AppDomain.Unload(domain)
        Dim saved = XDocument.Load(config).Descendants("add").ToDictionary(Function(a) a.@key, Function(a) a.@value)
        Assert.Equal({"PDF", "CAN", "CAD"}, {saved("RECEIPT"), saved("MYCOUNTRY"), saved("MYCURRENCY")})
    End Sub
End Class
