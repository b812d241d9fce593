' Lets the user edit the business details and either saves them as four lines to info.pos or
' closes without saving.
Namespace paypalcc
Public Class info
    
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' salestax is not among the required boxes, so an empty rate is saved as an empty line.
        If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Then
            MessageBox.Show("All fields are required. Please try again.", _
                            "Empty Field", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TextBox1.Focus()
            TextBox1.Select()
            Exit Sub
        End If
        ' Output mode creates info.pos in the current directory or replaces its whole content.
        ' Lines are written as name, address, phone and tax, the same order in which Form1 fills
        ' these boxes.
        FileOpen(1, "info.pos", OpenMode.Output) ' Open file 
        PrintLine(1, TextBox1.Text)
        PrintLine(1, TextBox2.Text)
        PrintLine(1, TextBox3.Text)
        PrintLine(1, salestax.Text)
        FileClose(1) ' Close file.
        MessageBox.Show("Your business information was added successfully.", _
                        "Success", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
        Me.Close()
    End Sub
    
    Private Sub salestax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles salestax.KeyPress
        ' Digits, the decimal point and control keys pass; any other key has its character
        ' overwritten.
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> "." And Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = ""
        End If
    End Sub
    
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without writing anything.
        Me.Close()
    End Sub
End Class
End Namespace
