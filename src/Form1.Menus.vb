' Handles the main form's menu, toolbar and card-entry events. Each menu item hands off to a
' dialog, a helper routine or an external process. The entry boxes filter keystrokes and move
' focus from the expiry month to the year and then to the next box. The amount typed in TextBox19
' goes through add_tax with the rate held in business_tax, and the rounded result is kept in
' sales_tax and shown in TextBox2 only while the tax box is checked. Backup and restore both copy
' mptrx.mdb by a relative path, so both rely on the current directory being where that file lives.
Imports System.Drawing.Printing
Imports System.Management
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.IO

Namespace paypalcc
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sale amount as read by Val from TextBox19, rebuilt on every change to that box.
    ''' </summary>
    Dim sales_total As Decimal
    ''' <summary>
    ''' Tax on the sale amount, rounded to two places, and also copied into TextBox2 when the tax
    ''' box gets checked.
    ''' </summary>
    Dim sales_tax As Decimal
    ''' <summary>
    ''' The business details are handed to the info dialog; business_tax is the percentage rate,
    ''' read through Val, so a non-numeric value counts as 0.
    ''' </summary>
    Dim business_name As String
    Dim business_phone As String
    Dim business_address As String
    Dim business_tax As String
    Dim fname As String
    Dim lname As String
    ''' <summary>
    ''' An upper bound of 8 gives nine slots, indices 0 through 8.
    ''' </summary>
    Dim id_details(8) As String

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach: TextBox19 takes the sale amount, TextBox2
    ''' shows the tax, TextBox3 and TextBox4 take the expiry month and year, and focus moves on from
    ''' TextBox4 to TextBox5.
    ''' </summary>
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents tax As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    
    Private Sub MerchantCredentialsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MerchantCredentialsToolStripMenuItem.Click
        get_credentials()
    End Sub
    
    Private Sub MerchantInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MerchantInformationToolStripMenuItem.Click
        ' The dialog is prefilled from the cached fields; nothing here reads its boxes back after
        ' it closes.
        Dim frm = New info()
        frm.TextBox1.Text = business_name
        frm.TextBox2.Text = business_address
        frm.TextBox3.Text = business_phone
        frm.salestax.Text = business_tax
        frm.ShowDialog()
        ' Dispose is needed because a form shown with ShowDialog is only hidden, not disposed,
        ' when it closes.
        frm.Dispose()
    End Sub
    
    Private Sub ResetDatabaseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetDatabaseToolStripMenuItem1.Click
        Dim X As Integer
        ' Button2 (No) is the default, so pressing Enter keeps the records.
        Dim ask As DialogResult = MessageBox.Show("This action will delete all records from " & _
                                                  "your database. Are you sure you want to do that?", _
                                                  "Reset", _
                                                  MessageBoxButtons.YesNo, _
                                                  MessageBoxIcon.Question, _
                                                  MessageBoxDefaultButton.Button2)
        If ask = Windows.Forms.DialogResult.Yes Then
            ' The count in the message is the value reset_transactions returns.
            X = reset_transactions()
            MessageBox.Show(X & " records deleted successfully.", _
                            "Reset", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End If
    End Sub
    
    Private Sub ActivateYourSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivateYourSoftwareToolStripMenuItem.Click
        ' The key passed is the processor ID joined to the disk serial, and the activation dialog
        ' appears only when check_registered returns False.
        If check_registered(clsComputerInfo.GetProcessorId() + clsComputerInfo.GetHDSerial()) = False Then
            Dim act = New activate
            act.ShowDialog()
            act.Dispose()
        End If
    End Sub
    
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Same check as the Activate menu item, reached from the toolbar, so a change to one
        ' should be made to both.
        If check_registered(clsComputerInfo.GetProcessorId() + clsComputerInfo.GetHDSerial()) = False Then
            Dim act = New activate
            act.ShowDialog()
            act.Dispose()
        End If
    End Sub

    
    Private Sub AboutMarsProProcessorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMarsProProcessorToolStripMenuItem.Click
        ' The version line is read from the assembly at run time, so it follows each build without
        ' editing this text.
        MessageBox.Show("Mars Pro" & vbCr & _
                        " Credit Card Virtual Terminal Software " & vbCr & _
                         String.Format("Version {0}", _
                          My.Application.Info.Version.ToString()) & vbCrLf & _
                          " Copyright © Norbetor, LLC. " & vbCr & _
                          " vendor.example " & vbCr & _
                          " info@vendor.example ", _
                          "Mars Pro", MessageBoxButtons.OK, _
                          MessageBoxIcon.Information)
    End Sub
    
    Private Sub AboutNorbetorLLCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutNorbetorLLCToolStripMenuItem.Click
        Try
            ' Any exception from starting the browser is swallowed, so a failed launch shows
            ' nothing to the user.
            Process.Start("http://vendor.example")
        Catch ex As Exception
            'do nothing
        End Try
    End Sub
    
    Private Sub MarsProHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarsProHelpToolStripMenuItem.Click
        ' Opens the index of the help file named by HelpProvider1.HelpNamespace.
        Help.ShowHelpIndex(Me, Me.HelpProvider1.HelpNamespace)
    End Sub
    
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Only digits and control keys such as Backspace keep their character; any other key has
        ' its character overwritten before the box receives it.
        If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = ""
        End If
    End Sub
    
    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        ' Once two characters are in, values above 12 or below 1 are rejected and focus stays
        ' here, so "13" and "00" warn. Any other two characters move on to the year box.
        If TextBox3.Text.Length >= 2 And (Val(TextBox3.Text) > 12 Or Val(TextBox3.Text) < 1) Then
            MessageBox.Show("Please enter a valid month", _
                            "Invalid Month", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            ' Focus stays here so the month can be corrected; the text is not cleared, so every
            ' later edit that leaves two characters runs this check again.
            TextBox3.Focus()
            TextBox3.Select()
            Exit Sub
        End If
        ' Reached only when a two-character month has passed the range check.
        If TextBox3.Text.Length >= 2 Then
            TextBox4.Select()
            TextBox4.Focus()
        End If
    End Sub
    
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = ""
        End If
    End Sub
    
    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        ' Once four digits are present, a year below the current calendar year warns; the current
        ' year itself passes, since the month is not compared.
        If TextBox4.Text.Length >= 4 And Val(TextBox4.Text) < Today.Year Then
            MessageBox.Show("Please enter a valid year. This card may have been expired!", _
                            "Invalid Year", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TextBox4.Focus()
            TextBox4.Select()
            Exit Sub
        End If
        ' A four-digit year that passed the check hands focus to TextBox5.
        If TextBox4.Text.Length >= 4 Then
            TextBox5.Select()
            TextBox5.Focus()
        End If
    End Sub
    
    ''' <summary>
    ''' Reads the amount from TextBox19 rather than from sales_total and treats taxp as a
    ''' percentage: with 50 in the box and taxp 8, real_tax is 8 * 50 / 100 = 4. An empty, zero or
    ''' non-numeric amount yields 0.
    ''' </summary>
    Function add_tax(ByVal taxp As Decimal) As Decimal
        Dim real_tax As Decimal = 0
        Dim real_total As Decimal = 0
        If Val(TextBox19.Text) > 0 Then
            real_total = Val(TextBox19.Text)
            real_tax = (taxp * real_total) / 100
        Else
            real_tax = 0
        End If
        Return real_tax
    End Function
    ''' <summary>
    ''' set_business runs first on every toggle. Checking the box copies the cached sales_tax, which
    ''' is recomputed only when TextBox19 changes, and unchecking it shows 0.00.
    ''' </summary>
    Private Sub tax_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tax.CheckedChanged
        set_business()
        If tax.Checked Then
            TextBox2.Text = sales_tax
        Else
            TextBox2.Text = "0.00"
        End If
    End Sub
    
    Private Sub TextBox19_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox19.KeyPress
        ' Same filter as the date boxes, plus the decimal point. More than one point can be typed,
        ' and Val stops at the second, so 12.5.3 reads as 12.5.
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> "." And Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = ""
        End If
    End Sub
    
    Private Sub TextBox19_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged
        ' With business_tax 8.25 and an amount of 19.99, add_tax gives 1.649175, which rounds to
        ' 1.65.
        sales_total = Val(TextBox19.Text)
        sales_tax = Math.Round((add_tax(Val(business_tax))), 2)
        ' While the tax box is unchecked, TextBox2 keeps whatever it last showed.
        If tax.Checked Then
            TextBox2.Text = sales_tax
        End If
    End Sub
    
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Only digits and control keys reach TextBox5.
        If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = ""
        End If
    End Sub
    
    Private Sub backup_proc()
        ' The dialog opens at the Desktop root, and nothing is copied unless a folder is
        ' confirmed.
        Dim v As FolderBrowserDialog = New FolderBrowserDialog
        With v
            .RootFolder = System.Environment.SpecialFolder.Desktop
            .Description = "Select a folder for back file"
            If (.ShowDialog() = DialogResult.OK) Then
                Try
                    ' mptrx.mdb is resolved against the current directory. Month and day are
                    ' zero-padded, so March 5 puts 0305 before the four-digit year. True overwrites
                    ' an existing backup of the same day.
                    File.Copy("mptrx.mdb", .SelectedPath & Trim("\mars_pro_backup" & Format(Today.Month, "00") & Format(Today.Day, "00") & Today.Year) & ".mdb", True)
                Catch ex As Exception
                    ' Exit Sub skips the success message, so only one outcome is reported.
                    MessageBox.Show("An error occured while a back up file was being saved. Please try again later.", _
                                    "Backup Error", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                    Exit Sub
                End Try
                MessageBox.Show("Backup file created successfully.", _
                                "Success", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If
        End With
    End Sub
    
    Private Sub restore_proc()
        Dim v As OpenFileDialog = New OpenFileDialog
        v.InitialDirectory = System.Environment.CurrentDirectory
        v.Title = "Restore Backup File"
        v.Filter = "Data files (*.mdb)|*.mdb"
        v.FilterIndex = 1
        ' RestoreDirectory puts the current directory back after the dialog closes, which the
        ' relative mptrx.mdb target of the copy depends on.
        v.RestoreDirectory = True
        If (v.ShowDialog() = DialogResult.OK) Then
            Dim full_path As String
            Dim file_name As String = v.FileName
            Dim my_file As New FileInfo(file_name)
            full_path = my_file.FullName
            Try
                ' The chosen file overwrites mptrx.mdb in the current directory.
                File.Copy(full_path, "mptrx.mdb", True)
            Catch ex As Exception
                MessageBox.Show("An error occured while a back up file was being saved. Please try again later.", _
                                    "Backup Error", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                Exit Sub
            End Try
            MessageBox.Show("Backup was restored successfully.", _
                            "Success", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End If
    End Sub
    
    Private Sub open_paypal()
        ' OK is the default button, and only OK opens the sign-up page in the default browser.
        Dim ask As DialogResult = MessageBox.Show("To learn more about PayPal and in order to open " & _
                                                  "your PayPal Payments Pro account click on the " & _
                                                  "OK button.", _
                                                  "PayPal Payments Pro", _
                                                  MessageBoxButtons.OKCancel, _
                                                  MessageBoxIcon.Information, _
                                                  MessageBoxDefaultButton.Button1)
        If ask = Windows.Forms.DialogResult.OK Then
            Try
                ' Any error while starting the browser is ignored.
                Process.Start("https://www.paypal.com/us/mrb/pal=YOUR_REFERRAL_ID")
            Catch ex As Exception
                'DO nothing for now
            End Try
        End If
    End Sub
    
    Private Sub BackupDataFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupDataFileToolStripMenuItem.Click
        backup_proc()
    End Sub
    
    Private Sub RestoreDataFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreDataFileToolStripMenuItem.Click
        restore_proc()
    End Sub
    
    Private Sub CalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculatorToolStripMenuItem.Click
        Try
            ' Starts the Windows calculator, and any failure to launch is ignored.
            Process.Start("calc.exe")
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Continues only when TextBox1, TextBox3, TextBox4 and TextBox6 all hold text; otherwise
        ' focus goes to ccdata and the message asks for the card first.
        If TextBox1.Text.Length > 0 AndAlso TextBox3.Text.Length > 0 AndAlso TextBox4.Text.Length <> 0 AndAlso TextBox6.Text.Length > 0 Then
            ' stateid gets focus before the modal message, so it is the active control when the
            ' message closes and the ID swipe arrives.
            stateid.Focus()
            MessageBox.Show("Click OK and the swipe Driver's License or State ID card when ready (US Only).", "Swipe ID Card", MessageBoxButtons.OK, MessageBoxIcon.Information) 
        Else
            MessageBox.Show("Please swipe credit card first.", "Swipe Credit Card", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ccdata.Focus()
            Exit Sub
        End If
    End Sub

    
    Private Sub MinimizeToTrayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinimizeToTrayToolStripMenuItem.Click
        Me.WindowState = FormWindowState.Minimized ' Minimized to windows taskbar.
    End Sub
    
    Private Sub PayPalAccountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PayPalAccountToolStripMenuItem.Click
        open_paypal()
    End Sub
End Class
End Namespace
