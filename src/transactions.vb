Imports System.Collections.Specialized
Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text

Namespace paypalcc
' Sale and refund through the payment gateway's NVP API (URL-encoded name=value pairs over HTTP
' POST). The gateway address is the GATEWAY setting in App.config; the credentials come from
' configpro.pos (merchant ID, user ID, password).
Public Class transactions
    ''' <summary>
    ''' Reply fields from the last pro call, named after the gateway's keys. Each is Nothing when
    ''' the reply lacks that key.
    ''' </summary>
    Public Q_RESULT As String
    Public TRANSACTIONID As String
    Public AMT As String
    Public AVSCODE As String
    Public TIMESTAMP As String
    Public L_SHORTMESSAGE As String
    Public L_LONGMESSAGE As String
    Public E_ERROR As String
    Public E_SEVERITY As String

    ''' <summary>
    ''' Request fields filled by the second constructor. The parameterless constructor leaves them
    ''' empty; refund builds its own collection instead.
    ''' </summary>
    Private sale As New NameValueCollection

    Public Sub New()
    End Sub

    ' name_on_card is accepted for the caller but not sent: the gateway takes FIRSTNAME/LASTNAME.
    Public Sub New(ByVal amount As Decimal, ByVal ipaddress As String, ByVal cardtype As String, ByVal cardnumber As String, ByVal expdate As String, ByVal cvv2 As String, ByVal firstname As String, ByVal lastname As String, ByVal city As String, ByVal street As String, ByVal state As String, ByVal zip As String, ByVal countrycode As String, ByVal currencycode As String, ByVal name_on_card As String, ByVal email As String, ByVal phone As String)
        sale("METHOD") = "DoDirectPayment"
        sale("PAYMENTACTION") = "Sale"
        ' Uses invariant culture with two decimals, so 5 becomes "5.00" and 1234.5 becomes
        ' "1234.50" whatever the PC's locale.
        sale("AMT") = amount.ToString("0.00", CultureInfo.InvariantCulture)
        sale("IPADDRESS") = ipaddress
        sale("CREDITCARDTYPE") = cardtype
        sale("ACCT") = cardnumber
        sale("EXPDATE") = expdate
        sale("CVV2") = cvv2
        sale("FIRSTNAME") = firstname
        sale("LASTNAME") = lastname
        sale("STREET") = street
        sale("CITY") = city
        sale("STATE") = state
        sale("ZIP") = zip
        sale("COUNTRYCODE") = countrycode
        sale("CURRENCYCODE") = currencycode
        ' A Nothing email or phone is left out of the request rather than sent empty.
        If email IsNot Nothing Then sale("EMAIL") = email
        If phone IsNot Nothing Then sale("PHONENUM") = phone
    End Sub

    ' No caller catches around pro, so any error comes back as a failed result.
    Public Sub pro()
        Try
            ' post adds the credentials, sends the request and decodes the reply. Only the index-0
            ' error fields are kept, so any later errors in the reply are not stored.
            Dim reply As NameValueCollection = post(sale)
            Q_RESULT = reply("ACK")
            TRANSACTIONID = reply("TRANSACTIONID")
            AMT = reply("AMT")
            AVSCODE = reply("AVSCODE")
            TIMESTAMP = reply("TIMESTAMP")
            L_SHORTMESSAGE = reply("L_SHORTMESSAGE0")
            L_LONGMESSAGE = reply("L_LONGMESSAGE0")
            E_ERROR = reply("L_ERRORCODE0")
            E_SEVERITY = reply("L_SEVERITYCODE0")
        Catch ex As Exception
            ' File, config and network errors all end here. The exception text takes the place of
            ' the gateway's long message, and the other fields keep their earlier values.
            Q_RESULT = "Failure"
            L_LONGMESSAGE = ex.Message
        End Try
    End Sub

    ' type is "Full" or "Partial"; amount is sent only for Partial. A refused refund throws.
    Public Function refund(ByVal trans_id As String, ByVal type As String, ByVal amount As Decimal, ByVal note As String) As String
        Dim fields As New NameValueCollection
        fields("METHOD") = "RefundTransaction"
        fields("TRANSACTIONID") = trans_id
        fields("REFUNDTYPE") = type
        ' For Full, no AMT is sent and amount is ignored. The comparison is case-sensitive, so
        ' "partial" also sends no amount.
        If type = "Partial" Then fields("AMT") = amount.ToString("0.00", CultureInfo.InvariantCulture)
        ' VB treats a Nothing string as equal to "", so a Nothing note is skipped too.
        If note <> "" Then fields("NOTE") = note
        Dim reply As NameValueCollection = post(fields)
        ' Any ACK other than exactly "Success" throws, including a missing ACK.
        If reply("ACK") <> "Success" Then
            Throw New Exception(reply("L_LONGMESSAGE0"))
        End If
        Return "Refund Transaction ID: " & reply("REFUNDTRANSACTIONID") & ControlChars.NewLine & _
               "Amount Refunded: $" & reply("GROSSREFUNDAMT") & ControlChars.NewLine & _
               "Total Refunded: $" & reply("TOTALREFUNDEDAMOUNT")
    End Function

    Private Shared Function post(ByVal fields As NameValueCollection) As NameValueCollection
        ' The file holds merchant ID, user ID and password, in that order. A file with fewer than
        ' three lines throws here, and inside pro that becomes a Failure result.
        Dim lines() As String = File.ReadAllLines("configpro.pos")
        fields("USER") = lines(1)
        fields("PWD") = lines(2)
        ' The first line, the merchant ID, is sent as SIGNATURE.
        fields("SIGNATURE") = lines(0)
        Dim text As String
        Using client As New WebClient()
            ' UploadValues posts the fields URL-encoded as form data. If the GATEWAY setting is
            ' absent, the address is Nothing and the call throws.
            text = Encoding.UTF8.GetString(client.UploadValues(ConfigurationManager.AppSettings("GATEWAY"), "POST", fields))
        End Using
        Dim reply As New NameValueCollection
        For Each pair As String In text.Split("&"c)
            Dim i As Integer = pair.IndexOf("="c)
            ' Splits each pair on its first "=" only, so values may contain "=". Pairs with no "="
            ' or an empty name are skipped, and a repeated name keeps its last value.
            If i > 0 Then reply(WebUtility.UrlDecode(pair.Substring(0, i))) = WebUtility.UrlDecode(pair.Substring(i + 1))
        Next
        Return reply
    End Function
End Class
End Namespace
