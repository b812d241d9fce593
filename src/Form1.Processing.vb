' Runs a card-charging point-of-sale screen. Swipe text typed into ccdata is parsed into the card
' fields, and ID text typed into stateid can fill the customer fields. A charge is sent through
' the transactions class, saved with dbase.get_transaction and printed as a receipt. Button1 and
' ToolStripButton1 go through validate_process, which checks the Luhn digit, the two settings
' files and the trial gate before cc_charge runs. cc_analyzer sets the fname and lname fields, and
' cc_charge uses them and then clears them. set_business loads the business_* fields from
' info.pos, which the receipt and the info dialog reuse.
Imports ChilkatDotNet2

Namespace paypalcc
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses swipe text that starts with "%B" into card number, name and expiry, fills the form
    ''' and picks the card type. Mid is 1-based while IndexOf is 0-based, so "IndexOf(x) + 2" is the
    ''' position just after x, and a length of IndexOf(x) from position 1 takes exactly the
    ''' characters before x. A missing "^" makes IndexOf return -1, and Mid throws on the negative
    ''' length; nothing here catches it. A name with no "/" is taken whole as the first name. The
    ''' return value is False on every path, and the caller ignores it.
    ''' </summary>
    Private Function cc_analyzer() As Boolean
        Dim cc_number As String
        Dim result As Boolean
        Dim year, month As String
        Dim swipe As String = Nothing
        cc_number = Nothing
        Dim card_name As String = Nothing
        year = Nothing
        month = Nothing
        Dim track As String = Nothing
        If ccdata.Text.Length > 0 Then
            'get the whole string into the variable swipe
            swipe = ccdata.Text
            'get track2 from the swipe
            track = Mid(swipe, 3, swipe.IndexOf("?"))
            ' Clearing ccdata raises TextChanged again, but empty text has no "?" characters, so
            ' the parser is not entered a second time.
            ccdata.ResetText()

            'retrieve credit card number from track2
            cc_number = Mid(track, 1, track.IndexOf("^"))
            TextBox1.Text = cc_number.Replace("%B", "")

            'get the rest of the information except cc from track 2
            track = Mid(track, track.IndexOf("^") + 2, track.Length)

            'get name from track2
            card_name = Mid(track, 1, track.IndexOf("^"))
            ' fname and lname are form fields rather than locals, so the parsed names outlive this
            ' call until cc_charge consumes them.
            fname = Mid(card_name, card_name.IndexOf("/") + 2)
            ' Math.Max turns the -1 from a missing "/" into a length of 0, so the last name
            ' becomes empty instead of Mid throwing. For "DOE/JOHN", IndexOf gives 3, so lname is
            ' "DOE" and fname starts at position 5, giving "JOHN".
            lname = Mid(card_name, 1, Math.Max(card_name.IndexOf("/"), 0))
            ' Joins first name then last name with a space, so "DOE/JOHN" shows as "JOHN DOE".
            ' cc_charge uses the fname and lname set here rather than splitting this text.
            card_name = Trim(fname & " " & lname)
            TextBox6.Text = card_name

            'get year and month from track2 and concatinate them into variable(MM/YYYY)
            track = Mid(track, track.IndexOf("^") + 2, 4)

            ' The four characters after the second "^" are read as YYMM. Characters 3–4 become the
            ' month, and characters 1–2 get "20" prepended to form a four-digit year.
            month = Mid(track, 3, 2)
            year = "20" & Mid(track, 1, 2)
            TextBox3.Text = month
            TextBox4.Text = year

            ' The prefixes tested below don't overlap, so at most one branch sets ComboBox1. When
            ' none matches, the previous selection stays as it was.
            If Mid(cc_number, 1, 1) = "4" Then
                ComboBox1.SelectedIndex = 4
            End If

            If Mid(cc_number, 1, 2) = "51" Or _
               Mid(cc_number, 1, 2) = "52" Or _
               Mid(cc_number, 1, 2) = "53" Or _
               Mid(cc_number, 1, 2) = "54" Or _
               Mid(cc_number, 1, 2) = "55" Then
                ComboBox1.SelectedIndex = 3
            End If

            If Mid(cc_number, 1, 2) = "34" Or _
               Mid(cc_number, 1, 2) = "37" Then
                ComboBox1.SelectedIndex = 0
            End If

            If Mid(cc_number, 1, 4) = "6011" Then
                ComboBox1.SelectedIndex = 1
            End If
        Else
            MessageBox.Show("Credit Card data read error. Make sure that card reader is ready and try again.", "Error 602", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Both exit commands call Me.Close and so pass through this prompt. Only a Yes answer lets the
    ''' form close.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MessageBox.Show("Are you sure you want to exit?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps keyboard input going to ccdata whenever the form regains focus, because swipe text is
    ''' only parsed from that box.
    ''' </summary>
    Private Sub Form1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ccdata.Select()
        ccdata.Focus()
    End Sub

    ''' <summary>
    ''' The startup order matters. Focus goes to ccdata first. Then the configuration dialog is
    ''' shown if configpro.pos is missing, then business details are loaded, and finally the menu
    ''' state is set from the registration check.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ccdata.Select()
        ccdata.Focus()

        ' PictureBox1 shows while ccdata has focus and PictureBox3 otherwise. The two focus
        ' handlers below apply the same rule.
        If ccdata.Focused = True Then
            PictureBox1.Visible = True
            PictureBox3.Visible = False
        Else
            PictureBox1.Visible = False
            PictureBox3.Visible = True
        End If

        If Not check_credentials() Then
            Dim config As New configuration
            config.ShowDialog()
            config.Dispose()
        End If

        set_business()

        Dim sVal As String
        ' The machine key is the processor ID followed by the disk serial, with the whole string
        ' reversed. validate_process builds it the same way.
        sVal = StringFunctions.Reverse(clsComputerInfo.GetProcessorId & clsComputerInfo.GetHDSerial)

        If registration.check_registered(sVal) = False Then
            ActivateYourSoftwareToolStripMenuItem.Enabled = True
            ToolStripButton7.Visible = True
            ResetDatabaseToolStripMenuItem.Enabled = False
        Else
            ActivateYourSoftwareToolStripMenuItem.Enabled = False
            ToolStripButton7.Visible = False
            ToolStripSeparator3.Visible = False
            ResetDatabaseToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub ccdata_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ccdata.GotFocus
        If ccdata.Focused = True Then
            PictureBox1.Visible = True
            PictureBox3.Visible = False
        Else
            PictureBox1.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub

    Private Sub ccdata_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ccdata.LostFocus
        ' During LostFocus, Focused is normally already False, so this usually switches to
        ' PictureBox3.
        If ccdata.Focused = True Then
            PictureBox1.Visible = True
            PictureBox3.Visible = False
        Else
            PictureBox1.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' TextChanged fires on every typed character, so parsing waits until at least two "?"
    ''' characters have arrived. Complete text that does not start with "%B" is discarded and focus
    ''' returns for another swipe.
    ''' </summary>
    Private Sub ccdata_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ccdata.TextChanged
        If StringFunctions.CountTotal(ccdata.Text, "?") >= 2 Then
            If ccdata.Text.StartsWith("%B") Then
                cc_analyzer()
            Else
                ccdata.ResetText()
                ccdata.Select()
                ccdata.Focus()
            End If
        End If
    End Sub

    Private Sub stateid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles stateid.TextChanged
        'Make sure that id barcode is read completely before proceeding
        If StringFunctions.CountTotal(stateid.Text, "?") >= 2 Then
            Try
                show_id()
            Catch ex As Exception
                MessageBox.Show("An error occured while ID data was being read. Please reset the form (Press F3) and try again.", "Error 550", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Runs only when id_analyzer returns True and the second character of id_details(0) is a
    ''' letter. It shows the card name from TextBox6 beside the ID fields in a modal confirm dialog.
    ''' After that dialog closes, it asks whether to copy id_details 5, 1 and 0 into TextBox9–11.
    ''' </summary>
    Private Sub show_id()
        If id_analyzer() Then

            If Char.IsLetter(CChar(Mid(id_details(0), 2, 1))) Then
                Dim result As DialogResult
                Dim f As New confirm()
                f.TextBox1.Text = TextBox6.Text
                f.TextBox2.Text = id_details(2)
                f.TextBox3.Text = id_details(6)
                f.TextBox4.Text = id_details(7)
                f.TextBox5.Text = id_details(8)
                f.TextBox6.Text = id_details(0)
                f.ShowDialog()

                result = MessageBox.Show("Do you want to insert data from the ID?", "Insert Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If result = DialogResult.Yes Then
                    TextBox9.Text = id_details(5)
                    TextBox10.Text = id_details(1)
                    TextBox11.Text = id_details(0)
                    TextBox12.Focus()
                    TextBox12.Select()
                End If
            End If
        End If
    End Sub

    Private Sub TextBox1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Leave

        ' On an invalid number, focus is put back and the text is selected, so the next typing
        ' replaces it, and the card type is left unchanged.
        If Not ValidateCCNumber(TextBox1.Text) Then
            MessageBox.Show("Invalid Credit Card Number. Please check the card number and try again.", "Invalid CC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox1.Focus()
            TextBox1.SelectAll()
            Exit Sub
        End If

        ' Applies the same prefix-to-index mapping as cc_analyzer, so typed numbers and swiped
        ' numbers pick the same card type.
        If Mid(TextBox1.Text, 1, 1) = "4" Then
            ComboBox1.SelectedIndex = 4
        End If

        If Mid(TextBox1.Text, 1, 2) = "51" Or _
           Mid(TextBox1.Text, 1, 2) = "52" Or _
           Mid(TextBox1.Text, 1, 2) = "53" Or _
           Mid(TextBox1.Text, 1, 2) = "54" Or _
           Mid(TextBox1.Text, 1, 2) = "55" Then
            ComboBox1.SelectedIndex = 3
        End If

        If Mid(TextBox1.Text, 1, 2) = "34" Or _
           Mid(TextBox1.Text, 1, 2) = "37" Then
            ComboBox1.SelectedIndex = 0
        End If

        If Mid(TextBox1.Text, 1, 4) = "6011" Then
            ComboBox1.SelectedIndex = 1
        End If

    End Sub

    ''' <summary>
    ''' Performs a Luhn check. Counting from the right, every second digit is doubled, 9 is
    ''' subtracted from results above 9, and the sum must be a multiple of 10. For example, "18" has
    ''' even length, so iOddEven is 0. Index 0 holds '1', which doubles to 2, and index 1 holds '8',
    ''' which stays 8. The total is 10, so the result is True.
    ''' </summary>
    Public Shared Function ValidateCCNumber(ByVal sCCNumber As String) As _
   Boolean

        Dim [cChar] As Char
        Dim iCurrDigit As Integer
        Dim i As Integer
        Dim iTotal As Integer = 0
        Dim iCCLength As Integer
        Dim iOddEven As Integer

        iCCLength = sCCNumber.Length
        ' Comparing i Mod 2 with the length's parity selects the positions that are second, fourth
        ' and so on from the right, whatever the length is.
        iOddEven = iCCLength Mod 2

        For i = 0 To iCCLength - 1
            [cChar] = sCCNumber.Chars(i)
            ' GetNumericValue gives -1 for a non-digit, so spaces or dashes add -1, or -2 when
            ' doubled, instead of being rejected. An empty string sums to 0 and returns True.
            iCurrDigit = CInt(Char.GetNumericValue([cChar]))
            If i Mod 2 = iOddEven Then
                iCurrDigit *= 2
            End If
            If iCurrDigit > 9 Then
                iCurrDigit -= 9
            End If
            iTotal += iCurrDigit
        Next
        If iTotal Mod 10 = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each gate stops the charge with a dialog. The gates are the Luhn check, then configpro.pos,
    ''' then info.pos. Once dbase.records reaches 10, the machine must also pass
    ''' registration.check_registered, or only the activate dialog is offered.
    ''' </summary>
    Private Sub validate_process()
        If Not ValidateCCNumber(TextBox1.Text) Then
            MessageBox.Show("Invalid Credit Card Number. Please check the card number and try again.", "Invalid CC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox1.Focus()
            TextBox1.SelectAll()
        Else
            If Not check_credentials() Then
                Dim config As New configuration
                config.ShowDialog()
                config.Dispose()
            Else

                If Not check_business() Then
                    Dim infoscreen As New info()
                    infoscreen.ShowDialog()
                    infoscreen.Dispose()
                Else

                    ' Defaults ComboBox2 to its first item so that get_transaction always receives
                    ' a selected value.
                    If ComboBox2.SelectedIndex < 0 Then
                        ComboBox2.SelectedIndex = 0
                    End If

                    Dim sVal As String
                    sVal = StringFunctions.Reverse(clsComputerInfo.GetProcessorId & clsComputerInfo.GetHDSerial)

                    If dbase.records >= 10 Then
                        If registration.check_registered(sVal) = False Then
                            If MessageBox.Show("Trial period is over. Would you like to activate your software now?", "Expired", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                Dim activated As New activate()
                                activated.ShowDialog()
                                activated.Dispose()
                            End If
                        Else
                            cc_charge()
                            ' cc_charge leaves Button1 disabled, so it is enabled again here once
                            ' the charge returns.
                            If Button1.Enabled = False Then
                                Button1.Enabled = True
                            End If
                        End If
                    Else
                        cc_charge()
                        If Button1.Enabled = False Then
                            Button1.Enabled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cc_charge()
        Dim id As Integer
        Dim fraud_report As String = Nothing

        If Val(TextBox19.Text) <= 0 Then
            MessageBox.Show("Please enter charge amount and try again.", "Error 202", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox19.Select()
            TextBox19.Focus()
            Exit Sub
        End If

        ' Val reads the leading number of each box, as the check above and the receipt do, so
        ' "12.5.0" reads as 12.5 and empty text as 0.
        Dim totalamt As Decimal = Val(TextBox19.Text) + Val(TextBox2.Text)

        If Not validate_fields() Then
            MessageBox.Show("Please fill out all required fields and try again.", "Error 108", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox1.Select()
            TextBox1.Focus()
            Exit Sub
        Else

            ' Enabling and then disabling Button1 leaves it disabled in every case while the
            ' charge runs.
            Button1.Enabled = True
            Cursor.Current = Cursors.WaitCursor

            If Button1.Enabled Then
                Button1.Enabled = False
            End If

            ' These fallbacks apply only when no swipe set the names. "JOHN DOE" has its space at
            ' index 4, giving fname "JOHN" from Mid(…,1,4) and lname "DOE" from position 6. With
            ' no space, the length is -1, so Mid throws and fname becomes Nothing, while lname
            ' starts at position 1 and takes the whole text.
            If fname = "" Or fname Is Nothing Then
                Try
                    fname = Mid(TextBox6.Text, 1, TextBox6.Text.IndexOf(" "))
                Catch ex As Exception
                    fname = Nothing
                End Try
            End If

            If lname = "" Or lname Is Nothing Then
                Try
                    lname = Mid(TextBox6.Text, TextBox6.Text.IndexOf(" ") + 2, TextBox6.Text.Length)
                Catch ex As Exception
                    lname = Nothing
                End Try
            End If

            If fname Is Nothing AndAlso lname Is Nothing Then
                fname = TextBox6.Text
            End If

            If (fname = "" Or fname Is Nothing Or lname = "" Or lname Is Nothing) AndAlso TextBox6.Text.Length < 0 Then
                MessageBox.Show("Please Enter Name on card with space between first and last name.", "Error 108", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBox6.Select()
                TextBox6.Focus()
                Exit Sub
            End If

            ' When one part is still empty but a name was typed, both parts get the full TextBox6
            ' text. So "CHER" is sent as both first and last name.
            If (fname = "" Or fname Is Nothing Or lname = "" Or lname Is Nothing) AndAlso TextBox6.Text.Length > 0 Then
                fname = TextBox6.Text
                lname = TextBox6.Text
            End If

            ' The expiry is sent as month and year joined with no separator, for example MMYYYY.
            ' The database record below stores it with a "/" instead.
            Dim PaypalGateway As New transactions(totalamt, "192.168.1.100", ComboBox1.SelectedItem, TextBox1.Text, TextBox3.Text & TextBox4.Text, TextBox5.Text, fname, lname, TextBox10.Text, TextBox9.Text, TextBox11.Text, TextBox12.Text, "US", "USD", TextBox6.Text, Nothing, Nothing)
            PaypalGateway.pro()
            ' Clearing the fields makes the next charge derive its names again from a new swipe or
            ' from TextBox6, instead of reusing this customer's names.
            fname = ""
            lname = ""

            TextBox17.Text = PaypalGateway.Q_RESULT
            TextBox18.Text = PaypalGateway.TRANSACTIONID
            RichTextBox1.Text = "$" & PaypalGateway.AMT & ControlChars.NewLine & PaypalGateway.AVSCODE & ControlChars.NewLine & PaypalGateway.TIMESTAMP & ControlChars.NewLine & PaypalGateway.TRANSACTIONID & ControlChars.NewLine & PaypalGateway.L_SHORTMESSAGE & ControlChars.NewLine & PaypalGateway.L_LONGMESSAGE & ControlChars.NewLine & PaypalGateway.E_ERROR & ControlChars.NewLine & PaypalGateway.E_SEVERITY

            Try

                ' When no transaction ID comes back, a random number from
                ' StringFunctions.RandomNumber fills TextBox18. That gives the record and the
                ' receipt a value.
                If TextBox18.Text = "" Then
                    TextBox18.Text = StringFunctions.RandomNumber(99999999, 0)
                End If

                fraud_report = RichTextBox2.Text & "(ID: " & id_details(6) & "   State: " & id_details(0) & ")"

                ' Mid from Length-3 takes the last four card digits, for example positions 13–16
                ' of a 16-digit number. Both TextBox17 values go to get_transaction, and the
                ' returned id decides the message below.
                id = dbase.get_transaction(TextBox18.Text, Mid(TextBox1.Text, TextBox1.Text.Length - 3, 4), TextBox3.Text & "/" & TextBox4.Text, TextBox5.Text, TextBox6.Text, TextBox15.Text, TextBox9.Text, TextBox10.Text, TextBox11.Text, TextBox12.Text, ComboBox2.SelectedItem, TextBox13.Text, TextBox14.Text, TextBox17.Text, TextBox17.Text, totalamt, Date.Now, fraud_report)

                build_printjob()

            Catch ex As Exception
                ' An exception from the ID fields, the database call or printing is only reported.
                ' The success check below still runs, using whatever id holds, which is 0 if
                ' get_transaction never returned.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' The success message needs both "Success" in the gateway result and a positive record
            ' id. Any other gateway result produces no message here, leaving the details in
            ' TextBox17 and RichTextBox1.
            If InStr(TextBox17.Text, "Success") > 0 Then
                If id > 0 Then
                    MessageBox.Show("Transaction process completed successfully." + ControlChars.CrLf + "Please reset the form before you run another process.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("An error occured while record was being added to the system. Please make a note of customer number, transaction number, order number and total order value.", "Error 106", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If


            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Requires non-empty card number, expiry month, expiry year and name on card, plus a selected
    ''' card type. No other field is checked.
    ''' </summary>
    Private Function validate_fields() As Boolean
        Dim result As Boolean = True

        If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or TextBox6.Text = "" Or ComboBox1.SelectedIndex < 0 Then
            result = False
        Else
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Business details are reloaded from info.pos before building the receipt. Nothing prints
    ''' unless TextBox17 contains "Success", so the print buttons cannot produce a receipt for a
    ''' failed charge.
    ''' </summary>
    Private Sub build_printjob()
        set_business()
        Dim printerstring As String
        Dim total_amount As Double = 0
        printerstring = Nothing

        If InStr(TextBox17.Text, "Success") > 0 Then
            ' The total is recomputed with Val in the same way cc_charge computes totalamt, so the
            ' printed total matches the amount charged.
            total_amount = Val(TextBox19.Text) + Val(TextBox2.Text)
            Dim settings As System.Drawing.Printing.PrinterSettings
            Dim printjob As printer
            Dim output As String = vbTab & "<B>" & business_name & "</B>" & ControlChars.NewLine
            output = output & vbTab & business_address & ControlChars.NewLine
            output = output & vbTab & "Phone: " & business_phone & ControlChars.NewLine
            output = output & ControlChars.NewLine & Date.Now & ControlChars.NewLine
            output = output & ControlChars.NewLine & "<B> Sub Total: $</B>" & Val(TextBox19.Text)
            output = output & ControlChars.NewLine & "<B> Sales Tax: $</B>" & Str(TextBox2.Text)
            output = output & ControlChars.NewLine & "<B> Total: $</B>" & Str(total_amount)
            output = output & ControlChars.NewLine & "<B> Card: </B>" & ComboBox1.SelectedItem & "(" & Mid(TextBox1.Text, TextBox1.Text.Length - 3, 4) & ")"
            output = output & ControlChars.NewLine & "<B> Name On Card: </B>" & TextBox6.Text & ControlChars.NewLine
            output = output & ControlChars.NewLine & RichTextBox2.Text & ControlChars.NewLine
            output = output & ControlChars.NewLine & "Transaction ID:" & TextBox18.Text & ControlChars.NewLine
            output &= ControlChars.NewLine & ControlChars.NewLine & "<B>** Thank You **</B>"

            ' A new PrinterSettings refers to the system default printer, so its name is normally
            ' passed. If it is not the default, printerstring stays Nothing when handed to the
            ' printer class.
            settings = New System.Drawing.Printing.PrinterSettings()
            If settings.IsDefaultPrinter Then
                printerstring = settings.PrinterName
            End If

            printjob = New printer(output, printerstring)
            printjob.Font = New Font("Arial", 9.0F)
            printjob.Print()
        End If

    End Sub

    ''' <summary>
    ''' When info.pos is missing, the info dialog is shown and the business_* fields are not
    ''' reloaded.
    ''' </summary>
    Private Sub set_business()
        If Not check_business() Then
            Dim infoscreen As New info()
            infoscreen.ShowDialog()
            infoscreen.Dispose()
        Else

            Try
                ' Reads four-line groups of name, address, phone and tax. If the file holds
                ' several groups, the last one wins. A file with too few lines makes LineInput
                ' throw at the end of the file, and the catch still releases file number 3.
                FileOpen(3, "info.pos", OpenMode.Input)
                Do Until EOF(3)
                    business_name = LineInput(3)
                    business_address = LineInput(3)
                    business_phone = LineInput(3)
                    business_tax = LineInput(3)

                Loop
                FileClose(3)
            Catch ex As Exception
                FileClose(3)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Tests only for the file's existence, resolved against the current working directory. The
    ''' file's contents are not examined.
    ''' </summary>
    Public Function check_credentials() As Boolean
        Dim file As System.IO.FileInfo = New System.IO.FileInfo("configpro.pos")

        If file.Exists = False Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function check_business() As Boolean
        Dim file As System.IO.FileInfo = New System.IO.FileInfo("info.pos")

        If file.Exists = False Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The form is cleared before prompting. A cancelled or empty transaction number makes InputBox
    ''' return "", and then nothing is sent. The database status changes to "Full Refund" only after
    ''' refund returns without an exception.
    ''' </summary>
    Private Sub full_refund()
        Dim refund As New transactions()
        Dim refund_result As String
        Dim trans_num As String = Nothing
        Dim refund_reason As String = Nothing

        reset_form_card()

        trans_num = InputBox("Please enter the transaction number:")

        refund_reason = InputBox("Add a note to this refund transaction(optional):")

        If trans_num <> "" Then
            Cursor.Current = Cursors.WaitCursor

            Try
                refund_result = refund.refund(trans_num, "Full", 0, refund_reason)
                RichTextBox1.Text = refund_result
                dbase.set_transaction(trans_num, "Full Refund")


            Catch ex As Exception
                MessageBox.Show("An error occured while refund was being processed. See below for more details:" & ControlChars.Cr & ex.Message, "Error 110", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        full_refund()
    End Sub

    Private Sub partial_refund()
        Dim refund As New transactions()
        Dim refund_result As String
        Dim trans_num As String = Nothing
        Dim refund_amount As Decimal = 0
        Dim refund_reason As String = Nothing

        reset_form_card()
        trans_num = InputBox("Please enter the transaction number:")

        ' Val gives 0 for empty or non-numeric input, and the check below then skips the refund.
        ' The note prompt is still shown in that case.
        refund_amount = Val(InputBox("Please enter refund amount:"))

        refund_reason = InputBox("Add a note to this refund transaction(optional):")

        If trans_num <> "" And refund_amount > 0 Then
            Cursor.Current = Cursors.WaitCursor

            Try
                refund_result = refund.refund(trans_num, "Partial", refund_amount, refund_reason)
                RichTextBox1.Text = refund_result
                dbase.set_transaction(trans_num, "Partial Refund")
            Catch ex As Exception
                MessageBox.Show("An error occured while refund was being processed. See below for more details:" & ControlChars.Cr & ex.Message, "Error 110", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        partial_refund()
    End Sub

    Private Sub PartialRefundToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartialRefundToolStripMenuItem.Click
        partial_refund()
    End Sub

    Private Sub FullRefundToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullRefundToolStripMenuItem.Click
        full_refund()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' Requires a card number, a transaction ID and an amount. build_printjob additionally
        ' requires a "Success" result.
        If Not TextBox1.Text = "" And Not TextBox18.Text = "" And Not TextBox19.Text = "" Then
            build_printjob()
        End If
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If Not TextBox1.Text = "" And Not TextBox18.Text = "" And Not TextBox19.Text = "" Then
            build_printjob()
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        validate_process()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        validate_process()
    End Sub

    Private Sub CustomersAndTransactionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomersAndTransactionsToolStripMenuItem.Click
        Dim reportscreen As New reports()
        reportscreen.ShowDialog()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        get_credentials()
    End Sub

    ''' <summary>
    ''' configpro.pos is read as merchant ID, user ID and password, one per line. The last three
    ''' lines read fill the configuration dialog. If the file is absent, the dialog opens blank.
    ''' Either way, the dialog is disposed afterwards.
    ''' </summary>
    Private Sub get_credentials()
        Dim userid As String = Nothing
        Dim merchantid As String = Nothing
        Dim merchantpass As String = Nothing

        Dim config As New configuration()

        If check_credentials() Then

            Try

                ' File number 2 is used here and set_business uses 3, so the two readers never
                ' share a file handle.
                FileOpen(2, "configpro.pos", OpenMode.Input)
                Do Until EOF(2)
                    merchantid = LineInput(2)
                    userid = LineInput(2)
                    merchantpass = LineInput(2)
                Loop
                FileClose(2)

            Catch ex As Exception
                FileClose(2)
            End Try
            config.TextBox1.Text = merchantid
            config.TextBox2.Text = userid
            config.TextBox3.Text = merchantpass
            config.ShowDialog()
        Else
            config.ShowDialog()
        End If
        config.Dispose()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Pre-fills the dialog from the business_* fields as set_business last loaded them.
        Dim infoscreen As New info()
        infoscreen.TextBox1.Text = business_name
        infoscreen.TextBox2.Text = business_address
        infoscreen.TextBox3.Text = business_phone
        infoscreen.salestax.Text = business_tax
        infoscreen.ShowDialog()
        infoscreen.Dispose()
    End Sub

End Class

End Namespace
