Namespace paypalcc
Public Class StringFunctions

    ''' <summary>
    ''' Reverses UTF-16 code units, so "abc" becomes "cba"; activate builds the machine key by
    ''' reversing the processor ID joined to the disk serial.
    ''' </summary>
    Public Shared Function Reverse(ByVal text As String) As String
        Dim chars() As Char = text.ToCharArray()
        Array.Reverse(chars)
        Return New String(chars)
    End Function

    ''' <summary>
    ''' How many times character occurs in text.
    ''' </summary>
    Public Shared Function CountTotal(ByVal text As String, ByVal character As String) As Integer
        ' Each non-overlapping match removes character.Length chars: "banana" with "an" leaves
        ' "ba", so (6 - 2) \ 2 = 2. An empty character makes String.Replace throw.
        Return (text.Length - text.Replace(character, "").Length) \ character.Length
    End Function

    Public Shared Function RandomNumber(ByVal max As Integer, ByVal min As Integer) As Integer
        Static generator As New Random()
        ' max is exclusive, so RandomNumber(10, 1) returns 1 to 9. The Static Random is created
        ' once, so quick repeated calls do not share a fresh seed.
        Return generator.Next(min, max)
    End Function
End Class
End Namespace
