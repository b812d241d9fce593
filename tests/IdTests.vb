' Tests of the ID check and its confirm dialog.
Public Class IdTests
    ''' <summary>
    ''' The ID button needs a card already swiped, and it first prompts "Swipe ID Card". Typing the
    ''' track into stateid then opens the confirm dialog. The handler records its six boxes and
    ''' presses Button1, and the "Insert Data" question is answered with insert.
    ''' </summary>
    Private Shared Function SwipeId(ByVal f As Form1, ByVal id As String, ByVal insert As DialogResult) As String()
        Dim shown As String() = Nothing
        Dim look As Action(Of Form) = Sub(d)
                                          Dim c As confirm = d
                                          shown = {c.TextBox1.Text, c.TextBox2.Text, c.TextBox3.Text, c.TextBox4.Text, c.TextBox5.Text, c.TextBox6.Text}
                                          c.Button1.PerformClick()
                                      End Sub
        Assert.Equal({"Swipe ID Card"}, Run(Sub() f.Button2.PerformClick(), DialogResult.OK))
        Assert.Equal("Insert Data", Run(Sub() f.stateid.Text = id, look, insert)(1))
        Return shown
    End Function

    <Fact>
    Public Sub Swipe_id_needs_a_card_first()
        Folder()
        Dim f As Form1 = Start()
        f.ActiveControl = f.TextBox19
        Assert.Equal({"Swipe Credit Card"}, Run(Sub() f.Button2.PerformClick(), DialogResult.OK))
        Assert.Same(f.ccdata, f.ActiveControl)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Id_swipe_confirms_and_fills_the_address()
        Folder()
        Dim f As Form1 = Start()
        f.ccdata.Text = Swipe
        ' Track 1 gives state CA, city ANYTOWN, the name DOE$JOHN and the address. Track 2 gives
        ' the ID D1234567, then 28 12 1980 01 15. That reads as expiry year and month followed by
        ' a full birth date. The expiry day is taken from the birth day, so the expiry is
        ' 12/15/2028.
        Dim shown = SwipeId(f, "%CAANYTOWN^DOE$JOHN^123 MAIN ST?;636014=D1234567=281219800115?", DialogResult.Yes)
        ' The full name is shown as "JOHN DOE" in the first box, but the second box joins the
        ' surname and first name as "DOEJOHN".
        Assert.Equal({"JOHN DOE", "DOEJOHN", "D1234567", "12/15/2028", "01/15/1980", "CA"}, shown)
        Assert.Equal({"123 MAIN ST", "ANYTOWN", "CA"}, {f.TextBox9.Text, f.TextBox10.Text, f.TextBox11.Text})
        f.TextBox9.Text = "" : f.TextBox10.Text = "" : f.TextBox11.Text = ""
        ' Answering No to "Insert Data" leaves the address boxes as they were (empty).
        SwipeId(f, "%CAANYTOWN^DOE$JOHN^123 MAIN ST?;636014=D1234567=281219800115?", DialogResult.No)
        Assert.Equal({"", "", ""}, {f.TextBox9.Text, f.TextBox10.Text, f.TextBox11.Text})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub A_second_id_swipe_replaces_every_field()
        Folder()
        Dim f As Form1 = Start()
        f.ccdata.Text = Swipe
        SwipeId(f, "%CAANYTOWN^DOE$JOHN^123 MAIN ST?;636014=D1234567=281219800115?", DialogResult.No)
        ' The second card's data "300119751231" gives expiry 01/31/2030 and birth date 12/31/1975.
        ' Every field after the name must come from this card, with nothing left over from the
        ' first.
        Dim shown = SwipeId(f, "%NYALBANY^ROE$JANE^9 ELM RD?;636001=X7654321=300119751231?", DialogResult.Yes)
        Assert.Equal({"ROEJANE", "X7654321", "01/31/2030", "12/31/1975", "NY"}, shown.Skip(1))
        Assert.Equal({"9 ELM RD", "ALBANY", "NY"}, {f.TextBox9.Text, f.TextBox10.Text, f.TextBox11.Text})
        f.Dispose()
    End Sub
End Class
