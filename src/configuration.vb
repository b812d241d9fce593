Namespace paypalcc
Public Class configuration

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Then
            MessageBox.Show("All fields are required. Please try again.", _
                            "Empty Field", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TextBox1.Focus()
            TextBox1.Select()
            Exit Sub
        End If
        ' File number 4 is free (info uses 1, Form1 uses 2 and 3). Lines are written as merchant
        ' ID, user ID, then password, the order get_credentials and transactions read.
        FileOpen(4, "configpro.pos", OpenMode.Output) ' Open file
        PrintLine(4, TextBox1.Text)
        PrintLine(4, TextBox2.Text)
        PrintLine(4, TextBox3.Text)
        FileClose(4) ' Close file.
        MessageBox.Show("Your merchant credentials were saved successfully.", _
                        "Success", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
End Namespace
