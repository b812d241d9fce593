Imports Microsoft.Data.Sqlite

Namespace paypalcc
' The stored transactions. mptrx.mdb in the working folder is an SQLite file (no Access engine
' off Windows); Pooling=False so that restore_proc can copy a file over it.
Module dbase

    ''' <summary>
    ''' Opens a new connection and creates the table if it is absent, so every public method works
    ''' on a new or missing file. The caller owns the returned connection and must dispose it, as
    ''' each Using below does.
    ''' </summary>
    Private Function open_db() As SqliteConnection
        ' The relative path resolves against the current working directory, so a change of
        ' directory points at a different database file.
        Dim cn As New SqliteConnection("Data Source=mptrx.mdb;Pooling=False")
        cn.Open()
        Using cmd As SqliteCommand = cn.CreateCommand()
            ' With AUTOINCREMENT, SQLite never reuses an id, even after rows are deleted.
            cmd.CommandText = "CREATE TABLE IF NOT EXISTS transactions (id INTEGER PRIMARY KEY AUTOINCREMENT, " & _
                "trans_id TEXT, card_last4 TEXT, card_exp TEXT, cvv TEXT, card_name TEXT, company TEXT, " & _
                "address TEXT, city TEXT, state TEXT, zip TEXT, country TEXT, phone TEXT, email TEXT, " & _
                "result TEXT, status TEXT, amount REAL, trans_date TEXT, notes TEXT)"
            cmd.ExecuteNonQuery()
        End Using
        Return cn
    End Function

    Public Function records() As Integer
        Using cn As SqliteConnection = open_db(), cmd As SqliteCommand = cn.CreateCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM transactions"
            ' SQLite returns COUNT(*) as a 64-bit integer, and CInt narrows it to Integer.
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Inserts one row and returns the id SQLite gave it. The id is read by the trailing SELECT
    ''' last_insert_rowid() in the same command on the same connection.
    ''' </summary>
    Public Function get_transaction(ByVal trans_id As String, ByVal last4 As String, ByVal expiry As String, ByVal cvv As String, _
                                    ByVal card_name As String, ByVal company As String, ByVal address As String, ByVal city As String, _
                                    ByVal state As String, ByVal zip As String, ByVal country As Object, ByVal phone As String, _
                                    ByVal email As String, ByVal result As String, ByVal status As String, ByVal amount As Decimal, _
                                    ByVal trans_date As Date, ByVal notes As String) As Integer
        Using cn As SqliteConnection = open_db(), cmd As SqliteCommand = cn.CreateCommand()
            cmd.CommandText = "INSERT INTO transactions (trans_id, card_last4, card_exp, cvv, card_name, company, address, city, " & _
                "state, zip, country, phone, email, result, status, amount, trans_date, notes) VALUES ($trans_id, $last4, " & _
                "$expiry, $cvv, $card_name, $company, $address, $city, $state, $zip, $country, $phone, $email, $result, " & _
                "$status, $amount, $trans_date, $notes); SELECT last_insert_rowid()"
            cmd.Parameters.AddWithValue("$trans_id", trans_id)
            cmd.Parameters.AddWithValue("$last4", last4)
            cmd.Parameters.AddWithValue("$expiry", expiry)
            cmd.Parameters.AddWithValue("$cvv", cvv)
            cmd.Parameters.AddWithValue("$card_name", card_name)
            cmd.Parameters.AddWithValue("$company", company)
            cmd.Parameters.AddWithValue("$address", address)
            cmd.Parameters.AddWithValue("$city", city)
            cmd.Parameters.AddWithValue("$state", state)
            cmd.Parameters.AddWithValue("$zip", zip)
            ' country arrives as Object. Convert.ToString turns Nothing into "" and any other
            ' value into its text.
            cmd.Parameters.AddWithValue("$country", Convert.ToString(country))
            cmd.Parameters.AddWithValue("$phone", phone)
            cmd.Parameters.AddWithValue("$email", email)
            cmd.Parameters.AddWithValue("$result", result)
            cmd.Parameters.AddWithValue("$status", status)
            ' Amount is stored as REAL (a double), so a decimal such as 19.99 is read back as the
            ' nearest double.
            cmd.Parameters.AddWithValue("$amount", CDbl(amount))
            ' The fixed yyyy-MM-dd HH:mm:ss text sorts in date order as a plain string. No time
            ' zone is stored.
            cmd.Parameters.AddWithValue("$trans_date", trans_date.ToString("yyyy-MM-dd HH:mm:ss"))
            cmd.Parameters.AddWithValue("$notes", notes)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    Public Sub set_transaction(ByVal trans_id As String, ByVal status As String)
        Using cn As SqliteConnection = open_db(), cmd As SqliteCommand = cn.CreateCommand()
            ' Updates every row with that trans_id. An unknown id changes nothing and raises no
            ' error.
            cmd.CommandText = "UPDATE transactions SET status = $status WHERE trans_id = $trans_id"
            cmd.Parameters.AddWithValue("$status", status)
            cmd.Parameters.AddWithValue("$trans_id", trans_id)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function reset_transactions() As Integer
        Using cn As SqliteConnection = open_db(), cmd As SqliteCommand = cn.CreateCommand()
            cmd.CommandText = "DELETE FROM transactions"
            ' Returns the number of rows deleted. The AUTOINCREMENT counter is not reset, so later
            ' ids continue after the highest one used.
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ' For the reports form: every record, newest first.
    Public Function get_records() As DataTable
        Using cn As SqliteConnection = open_db(), cmd As SqliteCommand = cn.CreateCommand()
            ' The aliases become the DataTable column names, which a bound grid shows as headers.
            ' Renaming one changes what the reports form displays.
            cmd.CommandText = "SELECT id AS ""No."", trans_date AS ""Date"", card_name AS ""Name On Card"", " & _
                "company AS ""Company"", card_last4 AS ""Card (Last 4)"", amount AS ""Amount"", status AS ""Status"", " & _
                "trans_id AS ""Transaction ID"", result AS ""Result"", card_exp AS ""Expiry"", cvv AS ""CVV"", " & _
                "address AS ""Address"", city AS ""City"", state AS ""State"", zip AS ""ZIP"", country AS ""Country"", " & _
                "phone AS ""Phone"", email AS ""E-mail"", notes AS ""Notes"" FROM transactions ORDER BY id DESC"
            Dim table As New DataTable()
            Using reader As SqliteDataReader = cmd.ExecuteReader()
                ' Load reads every row before the reader and the connection close, so the returned
                ' table needs no open connection.
                table.Load(reader)
            End Using
            Return table
        End Using
    End Function

End Module
End Namespace
