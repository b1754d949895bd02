' Encrypts a string, such as a tax code, with the RSA public key of a certificate file stored
' beside the executable and returns the ciphertext as Base64. Any failure is reported and gives
' "".
Imports System.Text
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Namespace TesseraSanitaria2020
Module basCripta

    Public Function Cripta(ByVal CF As String) As String
        Dim Tmp As String = ""
        Try
            Dim ValoreCriptato As String
            Dim RsaCriptoProvider As New RSACryptoServiceProvider
            Dim InBytes As Byte()
            Dim CertificatoPubblico As New X509Certificate2
            'comunque il caricamento della chiave attiva il provider
            'senza questo, l'encrypto dava errore
            CertificatoPubblico.Import(Application.StartupPath + "\SanitelCF.cer")

            RsaCriptoProvider = CertificatoPubblico.PublicKey.Key

            InBytes = UnicodeEncoding.UTF8.GetBytes(CF)
            ' False selects PKCS#1 v1.5 padding. The input's UTF-8 bytes must fit within the key
            ' size less 11 bytes, or Encrypt throws.
            Dim OutBytes As Byte() = RsaCriptoProvider.Encrypt(InBytes, False) 'Qui cripto 

            ValoreCriptato = Convert.ToBase64String(OutBytes)

            Tmp = ValoreCriptato

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "Cripta", False)
        End Try

        Return Tmp
    End Function

End Module
End Namespace
