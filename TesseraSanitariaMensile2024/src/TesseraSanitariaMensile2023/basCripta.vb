' Encrypts a string with the RSA public key from the certificate file SanitelCF.cer in the
' application's startup folder and returns the ciphertext as Base64. On any error it reports the
' error and returns an empty string.
Imports TesseraSanitariaMensile2024.basGestioneErrore

Namespace TesseraSanitariaMensile2024
Module basCripta

    Public Function Cripta(ByVal CF As String) As String
        Cripta = ""

        Try
            Dim enciphered() As Byte


            Dim rsaService As New System.Security.Cryptography.RSACryptoServiceProvider
            Dim plainBytes As Byte()
            Dim myCert As System.Security.Cryptography.X509Certificates.X509Certificate2

            'Import the certificate
            myCert = New System.Security.Cryptography.X509Certificates.X509Certificate2(System.Windows.Forms.Application.StartupPath & "\SanitelCF.cer")

            'get the public key
            rsaService = myCert.PublicKey.Key()

            'encrypt the string using the public key 
            plainBytes = (Text.Encoding.UTF8.GetBytes(CF))
            ' False selects PKCS#1 v1.5 padding, which is random, so the same input gives
            ' different output on each call. The UTF-8 bytes must fit within the key size less 11
            ' bytes.
            enciphered = rsaService.Encrypt(plainBytes, False)

            'convert bytes in base64 string.
            Cripta = Convert.ToBase64String(enciphered)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "Cripta", False)
        End Try

    End Function




End Module
End Namespace
