' Holds part of the payment form: its control fields, a routine that empties the customer and card
' entry fields and moves the cursor back to ccdata, two handlers that call that routine, and a
' parser for raw ID-card text. id_analyzer reads the stateid box, empties it, and splits the text
' into the shared id_details array, filling slots 0, 1, 2, 5, 6, 7 and 8 and clearing 3 and 4. It
' returns True after a parse, or shows error 601 and returns False when stateid is empty, leaving
' id_details untouched.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports Chilkat

Namespace paypalcc
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-style control fields; WithEvents lets handlers bind to them with Handles clauses.
    ''' </summary>
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Receives the raw ID-card text; id_analyzer empties it after copying the text out.
    ''' </summary>
    Friend WithEvents stateid As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ccdata As System.Windows.Forms.TextBox
    Friend WithEvents CustomersAndTransactionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MerchantCredentialsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MerchantInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetDatabaseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActivateYourSoftwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMarsProProcessorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutNorbetorLLCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarsProHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents BackupDataFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreDataFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalculatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PayPalAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Empties the card and customer fields, both combo boxes and the fname and lname values, then
    ''' puts the cursor in ccdata so the next input lands there.
    ''' </summary>
    Private Sub reset_form_card()

        TextBox1.ResetText()
        TextBox3.ResetText()
        TextBox4.ResetText()
        TextBox5.ResetText()
        ' Clears the selection before writing the prompt text, so no list item stays chosen under
        ' the prompt.
        ComboBox2.SelectedIndex = -1
        ComboBox2.Text = "Country"
        TextBox6.ResetText()
        TextBox19.ResetText()
        ' The amount box goes back to a zero amount rather than to empty text.
        TextBox2.Text = "0.00"
        TextBox15.ResetText()
        TextBox4.ResetText()
        TextBox9.ResetText()
        TextBox10.ResetText()
        TextBox11.ResetText()
        TextBox12.ResetText()
        TextBox13.ResetText()
        TextBox14.ResetText()
        RichTextBox2.ResetText()
        fname = ""
        lname = ""
        ComboBox1.SelectedIndex = -1
        ComboBox1.Text = "Select Card Type"
        TextBox17.ResetText()
        TextBox18.ResetText()
        RichTextBox1.ResetText()

        ' This runs last so that no reset above can take focus away from ccdata.
        ccdata.Select()
        ccdata.Focus()
    End Sub
    ''' <summary>
    ''' The toolbar button and the menu item both call reset_form_card, so they clear exactly the
    ''' same fields.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        reset_form_card()
    End Sub

    Private Sub ResetFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetFormToolStripMenuItem.Click
        reset_form_card()
    End Sub
    Private Function id_analyzer() As Boolean
        Dim state_id As String = Nothing
        Dim field_counter As Integer
        Dim start_loc As Integer
        Dim first_section As String = Nothing
        Dim second_section As String = Nothing
        Dim dates As String = Nothing

        field_counter = 0
        start_loc = 0

        ' Empty text means nothing was read, so nothing is parsed.
        If stateid.Text.Length > 0 Then
            ' All nine slots are cleared because the loops below append characters to them;
            ' without this, values from an earlier read would sit in front of the new ones.
            id_details(0) = Nothing
            id_details(1) = Nothing
            id_details(2) = Nothing
            id_details(3) = Nothing
            id_details(4) = Nothing
            id_details(5) = Nothing
            id_details(6) = Nothing
            id_details(7) = Nothing
            id_details(8) = Nothing


            state_id = stateid.Text
            ' Mid is 1-based, so start 2 skips the first character, and a length equal to the
            ' 0-based index of the first '?' makes the section end on that '?'. For "%AB?;x",
            ' IndexOf gives 3 and Mid(s, 2, 3) gives "AB?".
            first_section = Mid(state_id, 2, state_id.IndexOf("?"))
            ' The start, 1-based IndexOf + 2, is the character right after the first '?'.
            second_section = Mid(state_id, state_id.IndexOf("?") + 2, state_id.LastIndexOf("?"))
            ' The text is already copied into state_id, so the box is emptied for the next read.
            stateid.ResetText()


            ' Slot 1 then takes positions 3 to 15, stopping at the first '^', so it holds at most
            ' 13 characters.
            id_details(0) = Mid(first_section, 1, 2)
            For field_counter = 3 To 15
                If (Mid(first_section, field_counter, 1) <> "^") Then
                    id_details(1) = id_details(1) + Mid(first_section, field_counter, 1)
                    start_loc = field_counter + 1
                Else
                    ' IndexOf is 0-based, so adding 2 gives the 1-based position just past the
                    ' caret. If no caret appears by position 15, start_loc ends at 16.
                    start_loc = first_section.IndexOf("^") + 2
                    Exit For
                End If

            Next

            ' Slot 2 collects characters until the next caret, up to position 50.
            For field_counter = start_loc To 50
                If (Mid(first_section, field_counter, 1) <> "^") Then
                    id_details(2) = id_details(2) + Mid(first_section, field_counter, 1)
                    start_loc = field_counter + 1
                Else
                    ' This jumps past the last caret, not the next one, so any text between later
                    ' carets is skipped.
                    start_loc = first_section.LastIndexOf("^") + 2
                    Exit For
                End If

            Next

            id_details(2) = id_details(2).Replace("$", "")
            ' Slot 5 runs from just past the last caret to the end of the section, unless another
            ' '^' comes first.
            For field_counter = start_loc To first_section.Length
                If (Mid(first_section, field_counter, 1) = "^") Then
                    Exit For
                Else
                    id_details(5) = id_details(5) + Mid(first_section, field_counter, 1)
                End If
            Next
            ' This removes the closing '?' that first_section keeps, along with any '$'.
            id_details(5) = id_details(5).Replace("?", "")
            id_details(5) = id_details(5).Replace("$", "")

            ' Slot 6 starts just after the first '=' in second_section and takes up to 14
            ' characters, stopping at the next '='.
            For field_counter = second_section.IndexOf("=") + 2 To second_section.IndexOf("=") + 15
                If (Mid(second_section, field_counter, 1) = "=") Then
                    Exit For
                Else
                    id_details(6) = id_details(6) + Mid(second_section, field_counter, 1)
                End If
            Next
            ' Takes 12 characters after the last '='. The two date slots below use characters 1–4
            ' and 11–12 (slot 7) and characters 5–12 (slot 8).
            dates = Mid(second_section, second_section.LastIndexOf("=") + 2, 12)
            ' For dates = "251219800115", this builds "20" + "2512" + "15" = "20251215", and the
            ' next line makes it "12/15/2025".
            id_details(7) = Trim("20" + Mid(dates, 1, 4) + Mid(dates, 11, 2))
            id_details(7) = Mid(id_details(7), 5, 2) + "/" + Mid(id_details(7), 7, 2) + "/" + Mid(id_details(7), 1, 4)

            ' For the same dates, this takes "19800115" and gives "01/15/1980".
            id_details(8) = Mid(dates, 5, 8)
            id_details(8) = Mid(id_details(8), 5, 2) + "/" + Mid(id_details(8), 7, 2) + "/" + Mid(id_details(8), 1, 4)
            ' True tells the caller that id_details now holds this read.
            Return True
        Else

            MessageBox.Show("ID Card data read error. Make sure that card reader is ready and try again.", _
            "Error 601", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

    End Function
End Class
End Namespace
