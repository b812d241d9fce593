' Licence check: the activation code is the vendor's RSA signature (Base64) of this machine's
' key, saved in the current user's registry and checked against the vendor's public key.
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Win32

Namespace paypalcc
Module registration

    ''' <summary>
    ''' Holds only a modulus and an exponent, so it can verify codes but cannot produce them.
    ''' </summary>
    Private Const PublicKey As String = "<RSAKeyValue><Modulus>pCXkrLImO/JZ4msVGeLEHpuciG8O96JujEZKyHYANuBYlMYVUxh1nWs4X6jmIffeBSzsbwLNv9yNc3AT1zxo2DLjITSjoKJo54rp8h9ppbiUFJDFam2b0egtq72jAi9Bh8eZbP/4qyRAUublvGsz4muyPAq82VOupQRTmEbZa2bbty3QQ9XbH2y47WOcN/2mAwX4TjsWvFwVhBSvBAbWXNXvgRh10pJ03/3dx7Xr0yJ0qY2xdJ1E1OCSYUl3ZTj8SeP9B+BvE2gCH1f1eDPFIVTWKhm6NOU4YWPYarJK3WcUzVdduOgti9bDRhU/Ydbo1Kd4LL2h7xZvKt/eSzUvEQ==</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
    Private Const RegPath As String = "Software\paypalcc"
    Private Const RegValue As String = "ActivationCode"

    Public Function check_code(ByVal key As String, ByVal code As String) As Boolean
        Try
            Using rsa As New RSACryptoServiceProvider()
                rsa.FromXmlString(PublicKey)
                ' The code is Base64 of a PKCS#1 v1.5 SHA-256 signature over the UTF-8 bytes of
                ' key. Bad Base64, a wrong-length signature or any other exception all return
                ' False.
                Return rsa.VerifyData(Encoding.UTF8.GetBytes(key), "SHA256", Convert.FromBase64String(code))
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub save_code(ByVal code As String)
        ' CreateSubKey opens the key under HKEY_CURRENT_USER or creates it, so the saved code
        ' applies to the current Windows user only.
        Using rk As RegistryKey = Registry.CurrentUser.CreateSubKey(RegPath)
            rk.SetValue(RegValue, code)
        End Using
    End Sub

    ''' <summary>
    ''' Re-verifies the stored code against the current key on every call, so a code copied from
    ''' another machine fails. A missing key or value returns False.
    ''' </summary>
    Public Function check_registered(ByVal key As String) As Boolean
        Dim code As String = Nothing
        Using rk As RegistryKey = Registry.CurrentUser.OpenSubKey(RegPath)
            If rk IsNot Nothing Then code = CStr(rk.GetValue(RegValue))
        End Using
        If code Is Nothing Then Return False
        Return check_code(key, code)
    End Function

End Module
End Namespace
