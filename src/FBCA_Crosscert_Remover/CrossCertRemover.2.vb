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

    End Module
End Namespace
