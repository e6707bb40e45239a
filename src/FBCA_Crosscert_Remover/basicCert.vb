Namespace FBCA_Crosscert_Remover
    ''' <summary>
    ''' One target of the search: the names, thumbprint and serial that a certificate in a store is
    ''' compared with.
    ''' </summary>
    Public Class basicCert

        ' Every field starts empty, so an entry that sets only some of them still compares (and
        ' fails to match) on the others instead of throwing.
        Public Issuer As String = ""
        Public Subject As String = ""
        Public Thumbprint As String = ""
        Public Serial As String = ""
        ' True when the serial must match as well as the issuer and subject.
        Public hasSerial As Boolean = False

        ''' <summary>
        ''' Fills the entry from a base64 DER certificate, in the forms X509Certificate2 gives, so
        ''' that they compare with the certificates read from the stores.
        ''' </summary>
        Public Sub LoadFromPEM(ByVal pem As String, ByVal useSerial As Boolean)
            Dim certificate As New X509Certificate2(Convert.FromBase64String(pem))

            Issuer = certificate.Issuer
            Subject = certificate.Subject
            Thumbprint = certificate.Thumbprint
            Serial = certificate.SerialNumber
            hasSerial = useSerial
        End Sub

        ''' <summary>
        ''' Prints the entry to console.
        ''' </summary>
        Public Sub Display()
            Console.WriteLine("       Issuer: " & Issuer)
            Console.WriteLine("      Subject: " & Subject)
            Console.WriteLine("   Thumbprint: " & Thumbprint)
            Console.WriteLine("       Serial: " & Serial)
        End Sub

    End Class
End Namespace
