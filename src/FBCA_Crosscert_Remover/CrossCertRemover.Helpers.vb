Namespace FBCA_Crosscert_Remover
    Partial Module CrossCertRemover

#Region "Usage"
        ''' <summary>
        ''' Prints usage information to console.
        ''' </summary>
        Private Sub Usage()
            ' Only fixed text is printed here. Nothing reads the switches or touches the
            ' certificate stores.
            Console.WriteLine("DEPENDENCIES:")
            Console.WriteLine(" * Microsoft Windows 2000 SP3 or newer Operating System")
            Console.WriteLine(" * .NET Framework 2.0 or above")
            Console.WriteLine()
            Console.WriteLine("USAGE:")
            ' Each switch name and its padding take 15 characters after the leading space, so the
            ' descriptions line up. For example, /HELP takes 10 spaces and /NOCPDISALLOW takes 2.
            ' New entries need the same width.
            Console.WriteLine(" /HELP          This help screen.")
            Console.WriteLine(" /SILENT        Silent mode - doesn't require user to hit <ENTER>.")
            Console.WriteLine(" /LIST          Only List Certificates.")
            Console.WriteLine(" /DISALLOW      Disallow the certificate before deleting it.")
            Console.WriteLine(" /NODODROOT     Don't add the DoD Root CA 2 certificate to trust stores.")
            Console.WriteLine(" /NOCPDISALLOW  Don't disallow the Common Policy Root certificates.")
            Console.WriteLine(" /KEEPCP        Don't delete the Common Policy Roots.")
            Console.WriteLine(" /ECA           Remove and untrust the ECA cross-certificate.")
            Console.WriteLine(" /NODELETE      Do not delete any certificates.")
            Console.WriteLine(" /FORCE         Add certificates regardless if they already exist.")
        End Sub
#End Region

#Region "Input"
        ''' <summary>
        ''' Returns True when an option holds only the characters that options are made of:
        ''' letters, "/", "-" and "?". The option arrives trimmed and upper-cased.
        ''' </summary>
        Private Function ValidateInput(ByVal p As String) As Boolean
            Return Not p Like "*[!A-Z/?-]*"
        End Function
#End Region

#Region "Certificate stores"
        ''' <summary>
        ''' Adds a certificate to a store unless the store holds it already and force is False.
        ''' A failure is left to the caller.
        ''' </summary>
        Private Sub addCertToStore(ByVal certificate As X509Certificate2, ByVal storeName As StoreName, ByVal storeLocation As StoreLocation, ByVal force As Boolean, Optional ByVal label As String = "")
            Dim store As New X509Store(storeName, storeLocation)
            Dim name As String = certificate.Subject

            If label <> "" Then
                name = label & " (" & certificate.Subject & ")"
            End If

            store.Open(OpenFlags.ReadWrite)
            Try
                If force = False And store.Certificates.Find(X509FindType.FindByThumbprint, certificate.Thumbprint, False).Count > 0 Then
                    Console.WriteLine("   Already in " & storeLocation.ToString() & " " & storeName.ToString() & " store: " & name)
                Else
                    store.Add(certificate)
                    Console.WriteLine("   Added to " & storeLocation.ToString() & " " & storeName.ToString() & " store: " & name)
                End If
            Finally
                store.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Decodes a base64 DER certificate and adds it to a store. The label names it in the
        ''' printed line.
        ''' </summary>
        Private Sub addB64toStore(ByVal base64 As String, ByVal storeName As StoreName, ByVal storeLocation As StoreLocation, ByVal label As String, ByVal force As Boolean)
            addCertToStore(New X509Certificate2(Convert.FromBase64String(base64)), storeName, storeLocation, force, label)
        End Sub
#End Region

    End Module
End Namespace
