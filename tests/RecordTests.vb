' Tests of the records (dbase), the reports form, reset, backup and restore.
Public Class RecordTests
    ''' <summary>
    ''' This stores a row straight through dbase, without the gateway. It returns the value that
    ''' Count_marking_and_reset_rules expects to be positive and to grow with each insert.
    ''' </summary>
    Private Shared Function Store(ByVal id As String, ByVal amount As Decimal) As Integer
        Return dbase.get_transaction(id, "1111", "12/2028", "123", "JOHNDOE", "", "1 Main St", "Town", "CA", "90001", "US", "", "", "Success", "Success", amount, Date.Now, "")
    End Function

    ''' <summary>
    ''' Button1 is pressed inside the handler so that the reports dialog closes and Run can return.
    ''' The captured grid is read afterwards.
    ''' </summary>
    Private Shared Function Report(ByVal f As Form1) As DataGridView
        Dim grid As DataGridView = Nothing
        Run(Sub() f.CustomersAndTransactionsToolStripMenuItem.PerformClick(), New Action(Of Form)(Sub(d)
                                                                                                   grid = CType(d, reports).DataGridView1
                                                                                                   CType(d, reports).Button1.PerformClick()
                                                                                               End Sub))
        Return grid
    End Function

    Private Shared Function Column(ByVal grid As DataGridView, ByVal name As String) As String()
        ' This gives the cells of one named column as strings, in the grid's row order.
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(name).Value.ToString())).ToArray()
    End Function

    <Fact>
    Public Sub Report_shows_the_stored_transactions()
        Folder()
        Dim f As Form1 = Start()
        Charge(f, "12.5")
        Dim first As String = f.TextBox18.Text
        f.ToolStripButton4.PerformClick()
        Charge(f, "30")
        Dim second As String = f.TextBox18.Text
        ' A full refund with an empty reason needs two entries: the ID and the reason.
        Run(Sub() f.ToolStripButton2.PerformClick(), first, "")
        Dim grid As DataGridView = Report(f)
        ' The report lists the newest first. Amounts appear as entered ("12.5", not 12.50), and
        ' only the refunded sale changes its Status.
        Assert.Equal({"30", "12.5"}, Column(grid, "Amount"))
        Assert.Equal({"Success", "Full Refund"}, Column(grid, "Status"))
        Assert.Equal({second, first}, Column(grid, "Transaction ID"))
        Assert.Equal({"JOHN DOE", "JOHN DOE"}, Column(grid, "Name On Card"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Reset_database_asks_first_behind_the_licence_check()
        Folder()
        Store("A", 1) : Store("B", 2)
        Dim f As Form1 = Start()
        ' The menu item stays disabled while the copy is unregistered, but the second reset item
        ' still works and asks first.
        Assert.False(f.ResetDatabaseToolStripMenuItem.Enabled)
        ' Answering No to "Reset" deletes nothing.
        Assert.Equal({"Reset"}, Run(Sub() f.ResetDatabaseToolStripMenuItem1.PerformClick(), DialogResult.No))
        Assert.Equal(2, dbase.records)
        ' Yes deletes, then an OK message reports the count; Said(1) is its text, "2 records
        ' deleted successfully."
        Run(Sub() f.ResetDatabaseToolStripMenuItem1.PerformClick(), DialogResult.Yes, DialogResult.OK)
        Assert.Equal("2 records deleted successfully.", Said(1))
        Assert.Equal(0, dbase.records)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Backup_and_restore_the_data_file()
        ' Folder returns the work folder, so the backup target can be made inside it.
        Dim work As String = Folder()
        Store("KEEP", 7)
        Dim f As Form1 = Start()
        Dim target As String = Directory.CreateDirectory(Path.Combine(work, "saved")).FullName
        Dim pick As Action(Of Form) = Sub(d)
                                          ' The handler reaches the dialog's non-public "owner"
                                          ' field through Field, sets the chosen folder, and
                                          ' accepts.
                                          Field(d, "owner").SelectedPath = target
                                          d.DialogResult = DialogResult.OK
                                      End Sub
        Assert.Equal("Success", Run(Sub() f.BackupDataFileToolStripMenuItem.PerformClick(), pick, DialogResult.OK)(1))
        ' The backup's name is mars_pro_backup followed by today's month, day and four-digit year,
        ' ending in .mdb.
        Dim backup As String = Path.Combine(target, "mars_pro_backup" & Today.ToString("MMddyyyy") & ".mdb")
        Assert.True(File.Exists(backup))
        ' After the reset only "LOST" is stored, so seeing only "KEEP" after the restore shows the
        ' backup replaced the data file rather than merging with it.
        dbase.reset_transactions()
        Store("LOST", 1)
        Dim open As Action(Of Form) = Sub(d)
                                          ' The open-file dialog is driven through its inner combo
                                          ' box and open button, found by field name.
                                          Field(Field(d, "owner"), "fileNameComboBox").Text = backup
                                          Field(Field(d, "owner"), "openSaveButton").PerformClick()
                                      End Sub
        Assert.Equal("Success", Run(Sub() f.RestoreDataFileToolStripMenuItem.PerformClick(), open, DialogResult.OK)(1))
        Assert.Equal({"KEEP"}, Column(Report(f), "Transaction ID"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Count_marking_and_reset_rules()
        Folder()
        Assert.Equal(0, dbase.records)
        Dim one As Integer = Store("T1", 5)
        Assert.True(one > 0)
        ' Each insert returns a larger value than the one before.
        Assert.True(Store("T2", 6) > one)
        Assert.Equal(2, dbase.records)
        ' Only the named transaction's Status changes; T1 keeps "Success".
        dbase.set_transaction("T2", "Partial Refund")
        Dim rows = dbase.get_records().Rows.Cast(Of DataRow)().ToDictionary(Function(r) CStr(r("Transaction ID")), Function(r) CStr(r("Status")))
        Assert.Equal("Success", rows("T1"))
        Assert.Equal("Partial Refund", rows("T2"))
        ' reset_transactions returns how many rows it deleted: 2 here, then 0 on the empty table.
        Assert.Equal(2, reset_transactions())
        Assert.Equal(0, reset_transactions())
        Assert.Equal(0, dbase.records)
    End Sub
End Class
