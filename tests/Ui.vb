' Drives Form1 as the program does: a fresh working folder, the form shown, and its modal windows
' (message boxes, dialogs, input boxes) answered in order from a timer while an action runs.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Public Const Swipe As String = "%B4111111111111111^DOE/JOHN^2812101?;4111111111111111=2812101?"
    Private answers As Queue(Of Object)
    Private handled As HashSet(Of Form)
    Public Seen As List(Of String)
    Public Said As List(Of String)

    ' A new working folder holding configpro.pos and info.pos (8.25 % tax) unless bare.
    Public Function Folder(Optional ByVal bare As Boolean = False) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "vt" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        If Not bare Then
            File.WriteAllLines("configpro.pos", {"M100", "user1", "secret"})
            File.WriteAllLines("info.pos", {"Corner Shop", "1 Main St", "555-0100", "8.25"})
        End If
        Return dir
    End Function

    Public Function Start(ParamArray replies() As Object) As Form1
        Dim f As Form1 = Nothing
        Run(Sub()
                f = New Form1()
                f.Show()
            End Sub, replies)
        Return f
    End Function

    ' Runs act; each modal window opening meanwhile gets the next reply: a DialogResult, a String
    ' (typed into an input box, then OK) or an Action(Of Form). Returns the windows' captions.
    Public Function Run(ByVal act As Action, ParamArray replies() As Object) As List(Of String)
        Seen = New List(Of String)
        Said = New List(Of String)
        answers = New Queue(Of Object)(replies)
        handled = New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, AddressOf Tick
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return Seen
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If handled.Contains(f) OrElse Not f.Modal OrElse Not f.Visible Then Continue For
            handled.Add(f)
            Seen.Add(f.Text)
            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Said.Add(If(text Is Nothing, "", text.GetValue(f)))
            Dim reply As Object = If(answers.Count > 0, answers.Dequeue(), DialogResult.Cancel)
            If TypeOf reply Is String Then
                f.Controls.OfType(Of TextBox)().First().Text = reply
                reply = DialogResult.OK
            End If
            If TypeOf reply Is DialogResult Then
                f.DialogResult = reply
            Else
                f.BeginInvoke(reply, f)
            End If
            Return
        Next
    End Sub

    ' Moves the focus from box to the next control, as tabbing out of it does.
    Public Sub Leave(ByVal f As Form1, ByVal box As Control)
        f.ActiveControl = box
        f.ActiveControl = f.Button1
    End Sub

    ' The character a key press leaves for box to take.
    Public Function Press(ByVal box As TextBox, ByVal key As Char) As Char
        Dim e As New KeyPressEventArgs(key)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
        Return e.KeyChar
    End Function

    ' Swipes the card, enters the amount and presses Process, answering the success message.
    Public Function Charge(ByVal f As Form1, ByVal amount As String) As List(Of String)
        f.ccdata.Text = Swipe
        f.TextBox19.Text = amount
        Return Run(Sub() f.Button1.PerformClick(), DialogResult.OK)
    End Function

    Public Function Pdfs() As Integer
        Return Directory.GetFiles(PdfFolder).Length
    End Function

    ' The text of the next PDF the printer's stand-in writes after count files, or "" if none comes.
    Public Function NextPdf(ByVal count As Integer) As String
        For i As Integer = 1 To 100
            Dim files = New DirectoryInfo(PdfFolder).GetFiles().OrderBy(Function(x) x.LastWriteTimeUtc).ToList()
            If files.Count > count Then
                Threading.Thread.Sleep(500)
                Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & files.Last().FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Return p.StandardOutput.ReadToEnd()
            End If
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    Public ReadOnly Property PdfFolder As String
        Get
            Return Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")).FullName
        End Get
    End Property

    ' A private field of Mono's, e.g. the dialog object ("owner") behind a common dialog window.
    Public Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType()
        Do While t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o)
    End Function
End Module
