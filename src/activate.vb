Namespace paypalcc
Public Class activate

    ''' <summary>
    ''' Shows this machine's key: the processor ID followed by the disk serial, reversed as one
    ''' string. check_code later verifies the entered code against exactly this text.
    ''' </summary>
    Private Sub activate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Built exactly as in Form1_Load.
        TextBox1.Text = StringFunctions.Reverse(clsComputerInfo.GetProcessorId & clsComputerInfo.GetHDSerial)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An empty field gets its own warning instead of the invalid-code message, and focus
        ' returns to the code box.
        If TextBox2.Text = "" Then
            MessageBox.Show("Please enter your activation code.", _
                            "Empty Field", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            TextBox2.Focus()
            TextBox2.Select()
            Exit Sub
        End If
        ' The code must be a signature over exactly the text in TextBox1. save_code runs only
        ' after it verifies, so a rejected code never reaches the registry.
        If registration.check_code(TextBox1.Text, TextBox2.Text) Then
            registration.save_code(TextBox2.Text)
            MessageBox.Show("Your software was activated successfully. Please restart the program.", _
                            "Success", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show("The activation code is not valid. Please check it and try again.", _
                            "Invalid Code", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            ' The rejected code is left highlighted, so typing or pasting a new one replaces it.
            TextBox2.Focus()
            TextBox2.SelectAll()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
End Namespace
