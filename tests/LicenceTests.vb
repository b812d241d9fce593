Imports Microsoft.Win32

' Tests of the licence (registration) and the activation dialog; the check stays in force.
Public Class LicenceTests
    ''' <summary>
    ''' This must equal the key shown in the activate dialog's first box. It is the processor ID and
    ''' the disk serial joined, then reversed.
    ''' </summary>
    Private Shared ReadOnly Key As String = StringFunctions.Reverse(clsComputerInfo.GetProcessorId & clsComputerInfo.GetHDSerial)

    <Fact>
    Public Sub Activate_shows_the_key_and_refuses_empty_and_wrong_codes()
        Folder()
        Dim f As Form1 = Start()
        Dim tryCodes As Action(Of Form) = Sub(d)
                                              ' The first click with no code gives "Empty Field".
                                              ' The code of 256 zero bytes in Base64 then gives
                                              ' "Invalid Code", and Button2 closes the dialog.
                                              Dim a As activate = d
                                              Assert.Equal(Key, a.TextBox1.Text)
                                              a.Button1.PerformClick()
                                              a.TextBox2.Text = Convert.ToBase64String(New Byte(255) {})
                                              a.Button1.PerformClick()
                                              a.Button2.PerformClick()
                                          End Sub
        ' Skip(1) drops the first string, so only the two refusals are compared.
        Assert.Equal({"Empty Field", "Invalid Code"}, Run(Sub() f.ToolStripButton7.PerformClick(), tryCodes, DialogResult.OK, DialogResult.OK).Skip(1))
        ' Wrong or empty codes must not create the registry key.
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\paypalcc"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Trial_ends_at_ten_records()
        Folder()
        For i As Integer = 1 To 10
            ' Ten records are stored directly, before the form starts, so the charge below meets
            ' the trial limit.
            dbase.get_transaction("T" & i, "1111", "12/2028", "", "X", "", "", "", "", "", "US", "", "", "Success", "Success", 1D, Date.Now, "")
        Next
        Dim f As Form1 = Start()
        f.ccdata.Text = Swipe
        f.TextBox19.Text = "5"
        Dim cancel As Action(Of Form) = Sub(d) CType(d, activate).Button2.PerformClick()
        ' The charge is stopped by "Expired". Yes opens the activation dialog, which is cancelled,
        ' so no transaction ID appears and the count stays at 10.
        Assert.Equal({"Expired", "Activate Your Software"}, Run(Sub() f.Button1.PerformClick(), DialogResult.Yes, cancel))
        Assert.Equal("", f.TextBox18.Text)
        Assert.Equal(10, dbase.records)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub A_wrong_code_in_the_registry_leaves_the_copy_unregistered()
        Folder()
        Registry.CurrentUser.CreateSubKey("Software\paypalcc").SetValue("ActivationCode", Convert.ToBase64String(New Byte(255) {}))
        Try
            ' A code that is present but wrong must count as unregistered. The form then behaves
            ' as on a fresh start.
            Assert.False(check_registered(Key))
            Dim f As Form1 = Start()
            Assert.True(f.ActivateYourSoftwareToolStripMenuItem.Enabled)
            Assert.False(f.ResetDatabaseToolStripMenuItem.Enabled)
            f.Dispose()
        Finally
            ' The key is removed in Finally so that later tests start unregistered even if an
            ' assertion fails.
            Registry.CurrentUser.DeleteSubKeyTree("Software\paypalcc")
        End Try
    End Sub
End Class
