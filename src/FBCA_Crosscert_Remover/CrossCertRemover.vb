Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates


Namespace FBCA_Crosscert_Remover
Partial Module CrossCertRemover

    ''' <summary>
    ''' Entry point. Options are parsed first. Then every store in both locations is searched and
    ''' matching cross-certificates are reported, removed and optionally untrusted. Outside list
    ''' mode, the roots are installed and known cross-certificates are pushed into Disallowed.
    ''' </summary>
    Public Sub Main(ByVal args() As String)

        ' /S or /SILENT skips every ENTER prompt: the start, debug and closing prompts.
        Dim silent As Boolean = False
        ' /KEEPCP leaves the self-signed Common Policy certificate out of the target list.
        Dim keepcp As Boolean = False
        ' /NODODROOT skips the DoD and ECA root imports but not the Disallowed imports.
        Dim nododroot As Boolean = False
        ' /NOCPDISALLOW stops the self-signed Common Policy certificate from being untrusted, even
        ' with /DISALLOW.
        Dim nocpdisallow As Boolean = False
        ' /L or /LIST reports findings without changing any store and skips the install and
        ' untrust sections.
        Dim listOnly As Boolean = False
        ' /ECA adds the ECA cross-certificates to the targets and enables the ECA root and
        ' Disallowed imports.
        Dim ecadisallow As Boolean = False
        ' /DEBUG prints the target list, match details, stack traces and the final exit code.
        Dim debug As Boolean = False
        ' /NODELETE keeps reported certificates in their stores. Untrusting still happens when
        ' flagged.
        Dim nodelete As Boolean = False
        ' /DISALLOW untrusts every reported certificate, not only the ones flagged by default.
        Dim disallow As Boolean = False
        ' /FORCE is passed unchanged to every addB64toStore call.
        Dim force As Boolean = False

        ' Handle command-line options
        If args.Length > 0 Then
            ' Each argument is handled on its own, in the order given. An argument that passes
            ' validation but matches no option still ends the run at the Else branch, so a
            ' misspelt option such as "/SILNT" never lets the tool go on to change stores. With no
            ' arguments the loop is skipped and every flag keeps its False default. That default
            ' is the full interactive run: banner, prompt, search and removal, root imports and
            ' Disallowed imports.
            For Each parameter As String In args
                ' Trim and ToUpperInvariant make options case-insensitive and tolerant of surrounding
                ' spaces, so " /s" and "/SILENT" both work.
                Dim p As String = parameter.Trim().ToUpperInvariant()

                ' Check for invalid input
                If Not ValidateInput(p) Then
                    ' Input validation runs before option matching, so a rejected argument stops
                    ' the run even if it resembles a known option. No store has been opened at
                    ' this point.
                    Console.WriteLine("ERROR: Invalid characters specified on command line!")
                    ' Usage is printed before End so the caller sees the accepted options next to
                    ' the error. End stops the process on the spot, so none of the later sections
                    ' run, including the closing prompt.
                    Usage()
                    End
                End If

                ' All options are read before anything acts on them, so their order does not
                ' matter and a repeated option has the same effect as one. /S and /SILENT are
                ' aliases, as are /L and /LIST.
                If p = "/S" Then
                    ' Setting a flag here has no effect yet. Every code path that reads silent
                    ' runs after all arguments have been checked, so an invalid option later on
                    ' the command line stops the run before any prompt could appear.
                    silent = True
                ElseIf p = "/SILENT" Then
                    ' This alias sets the same variable as /S, so giving both is the same as
                    ' giving either one.
                    silent = True
                ElseIf p = "/KEEPCP" Then
                    ' /KEEPCP only withholds one target entry. The Common Policy tests in the
                    ' removal block therefore run for that certificate only when some other entry
                    ' or rule reports it. None of the fixed entries below has both issuer and
                    ' subject equal to Common Policy, so with /KEEPCP the self-signed Common
                    ' Policy certificate is left in place.
                    keepcp = True
                ElseIf p = "/LIST" Then
                    ' List mode still prints the findings for every store, the debug target list
                    ' and the closing lines. It turns off the banner, the first prompt and every
                    ' step that writes to or removes from a store.
                    listOnly = True
                ElseIf p = "/DEBUG" Then
                    ' Debug output only adds text. It never changes which certificates are matched
                    ' or what is written to any store.
                    debug = True
                ElseIf p = "/L" Then
                    ' This is the short alias of /LIST. Both set the same variable, so their
                    ' effects cannot differ.
                    listOnly = True
                ElseIf p = "/NODODROOT" Then
                    ' At most eight addB64toStore calls depend on this flag: four for the two DoD
                    ' roots, plus four for the two ECA roots when /ECA is also given.
                    nododroot = True
                ElseIf p = "/DISALLOW" Then
                    ' Because the untrust step comes before the removal step, /DISALLOW /NODELETE
                    ' writes every reported certificate to both Disallowed stores and leaves the
                    ' original where it was found.
                    disallow = True
                ElseIf p = "/NOCPDISALLOW" Then
                    ' This flag only matters when the self-signed Common Policy certificate is
                    ' reported, which needs /KEEPCP to be absent. With both /KEEPCP and
                    ' /NOCPDISALLOW, this flag has nothing to act on.
                    nocpdisallow = True
                ElseIf p = "/ECA" Then
                    ' Without /ECA the four ECA target entries are never built, so ECA
                    ' cross-certificates already in a store are neither reported nor removed.
                    ecadisallow = True
                ElseIf p = "/NODELETE" Then
                    ' For example, /NODELETE alone reports every match and untrusts only the DoD
                    ' Root CA 2 and Root CA 3 cross-certificates and a self-signed Common Policy
                    ' certificate. Nothing is taken out of any store.
                    nodelete = True
                ElseIf p = "/FORCE" Then
                    ' Main never reads force apart from handing it on. Its whole effect lies in
                    ' what addB64toStore does with it.
                    force = True
                ElseIf (p = "/?" Or p = "/H" Or p = "/HELP" Or p = "--HELP") Then
                    ' Help takes effect as soon as it is reached. Options after it are neither
                    ' validated nor parsed, and only the usage text is printed.
                    Usage()
                    End
                Else
                    ' An unknown option ends the run before any certificate store is touched.
                    Console.WriteLine("ERROR: Unknown option: " & p)
                    ' The rejected text is echoed trimmed and upper-cased, as p holds it, not as
                    ' the user typed it.
                    Usage()
                    End
                End If
            Next
        End If


        ' Show introdutory information to the user
        If listOnly = False Then
            ' The banner, the usage text and the first ENTER prompt appear only outside list mode.
            ' With /L the run goes straight to the search, so the output holds only findings and
            ' debug text.
            Console.WriteLine("#####     FBCA cross-certificate removal tool 1.18    #####")
            ' The banner is console text only. Nothing below reads it, so editing it cannot change
            ' which certificates are found or what is written.
            Console.WriteLine("             Created by DoD PKE Engineering")
            Console.WriteLine("                       March 2016")
            Console.WriteLine()
            ' The background paragraph is printed the same way in every non-list run, whatever
            ' options were given.
            Console.WriteLine("BACKGROUND: The DOD PKI PMO has discovered problems building certificate")
            Console.WriteLine("chains when the DoD Root and Intermediate certificates have not been properly")
            Console.WriteLine("installed.")
            Console.WriteLine()
            Console.WriteLine("PROBLEM: Administrators must install the DoD Root and latest intermediate CA")
            Console.WriteLine("certificates on all workstations and servers.")
            Console.WriteLine()
            Console.WriteLine("SYMPTOMS: Users can experience delays when performing operations with DoD PKI")
            Console.WriteLine("issued certificates. Inconsistent path building can occur where DoD PKI")
            Console.WriteLine("certificates chain up to the Common Policy root or cross-certificates")
            Console.WriteLine("mentioned below.")
            Console.WriteLine()
            Console.WriteLine("CERTIFICATES:")
            ' This numbered list is for the reader only. Matching uses targetCerts and the two
            ' subject rules in the search loop, so adding a line here adds no target.
            Console.WriteLine("1) Issuer:  CN=DoD Interoperability Root CA 1, OU=PKI, OU=DoD, O=U.S. Government, C=US")
            Console.WriteLine("   Subject: CN=DoD Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US")
            Console.WriteLine("2) Issuer:  CN=US DoD CCEB Interoperability Root CA 1, OU=PKI, OU=DoD, O=U.S. Government, C=US")
            ' The serials printed in this list are display text. The search compares a serial only
            ' for target entries whose hasSerial member is True.
            Console.WriteLine("   Subject: CN=DoD Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US  Serial: 4e")
            Console.WriteLine("3) Issuer:  CN=US DoD CCEB Interoperability Root CA 1, OU=PKI, OU=DoD, O=U.S. Government, C=US")
            Console.WriteLine("   Subject: CN=DoD Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US  Serial: 02fa")
            Console.WriteLine("4) Issuer:  CN=DoD Interoperability Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US")
            Console.WriteLine("   Subject: CN=DoD Root CA 3, OU=PKI, OU=DoD, O=U.S. Government, C=US  Serial: 028f")
            Console.WriteLine("5) Issuer:  CN=DoD Interoperability Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US")
            Console.WriteLine("   Subject: CN=DoD Root CA 3, OU=PKI, OU=DoD, O=U.S. Government, C=US  Serial: 02ec")

            ' The blank line separates the certificate list from the resolution text that follows.
            Console.WriteLine()
            Console.WriteLine("RESOLUTION:")
            ' This is advice text only. Further down, this tool imports the DoD Root 2 and Root 3
            ' certificates itself, independent of what this text says.
            Console.WriteLine(" * Install the DoD Root and Intermediate CA certificates which can be done by")
            Console.WriteLine("   running the latest version of InstallRoot (as an administrator).")
            Console.WriteLine("   InstallRoot can be obtained from http://iase.disa.mil/pki-pke/")
            ' This advice fits how the search works. LocalMachine removals need elevation, while
            ' each CurrentUser store belongs to the account that runs the tool, so one run cannot
            ' reach another user's stores.
            Console.WriteLine(" * Run this tool with administrative privileges and then as the user")
            Console.WriteLine("   experiencing the issues.")
            Console.WriteLine()

            ' Show command-line options
            Usage()

            ' The spacing lines set the note apart from the usage text printed just before.
            Console.WriteLine()
            ' The note is printed whether or not the process is elevated. The tool makes no
            ' privilege check of its own and learns of missing rights only from failed store
            ' operations.
            Console.WriteLine("NOTE: Administrative privileges are required to remove certificates from")
            Console.WriteLine("the LocalMachine store.")
            Console.WriteLine()
            Console.WriteLine()


            ' Wait for the user to press ENTER if we're not in silent mode
            If silent = False Then
                ' This prompt is inside the non-list block, so /L never waits here. /S is needed
                ' to skip the later prompts.
                Console.WriteLine("Specify a ""/S"" on the command-line will prevent this prompt.")
                ' Both lines are skipped together with the ReadLine below when /S is given.
                Console.WriteLine("Press <ENTER> to continue...")

                ' ReadLine waits for a whole line. When input is redirected and already at its
                ' end, it returns Nothing at once, so a run fed from an empty stream goes on
                ' without a user.
                Console.In.ReadLine()
            End If
        End If


        ' Create lists to hold the certs we'll try to remove
        ' and the two different stores
        ' Create the list of certificates that will be identified/removed
        Dim targetCerts As New ArrayList()

        ' Every store name is searched in every location: seven names in two locations makes
        ' fourteen store opens per run.
        Dim storeNames As New ArrayList()
        ' storeLocations holds StoreLocation values as Object in an ArrayList. The For Each loops
        ' below convert each one back by declaring the loop variable's type.
        Dim storeLocations As New ArrayList()

        ' Each entry below gets a fresh basicCert before it is filled. The ArrayList keeps
        ' references, so reusing one instance would leave every list slot pointing at the last
        ' values written.
        Dim toBeAdded As basicCert


        'DoD Root 2 ISSUES the following:
        toBeAdded = New basicCert()
        ' Ten entries are filled by LoadFromPEM from encoded certificates. The search loop reads
        ' their Thumbprint, Issuer, Subject and Serial members just as it reads the hand-filled
        ' entries that follow.
        toBeAdded.LoadFromPEM("MIIFhjCCBG6gAwIBAgIBLjANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYxNjM1MDJaFw0xNTAxMjUxNjM1MDJaMFcxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRIwEAYDVQQDEwlET0QgQ0EtMjEwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQDdlElknbLr9TVZ5hTjI5zGC1inX0nBxgikNyl7IxR5CP4aLtpxFGKAL2NSlnuEl/bASHmxo0kIh9Ovt49pTRAi4v5wXTyTCpxYXm8qXYH+HWI5LruZDgNan8bldy2IDWDMtIp3TF+b5qU/pq8E6cxSnqyAZIOlaRXzVE30qAI6c5wWxEKFK0E3CUDEWCNPp0snxwdD5TgsDH/YA5WCCX+2mWhWhogD4dJUKnUXS2XK8xJFy5YQ7BPMG76bBFT7PFGbNH53jn35Mb00n3zoHjfLUk6IPecJvVgjAJbyvKcDtDXmDHZvaCMicq2Lt/f/Ju0tHrVZQA2o/a0nH1Hkue1BAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFAmZE+Kj1ed02PY/tdz71LUW7UzTMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBAJF3vN0ecQzmMer6qnPVuZ7a4yZRbl09Xx0TX7konUe5n6IhQW4iylc8xQLPfWpchkXlmw/i+eqY9CDK8pBgAWd6PFGlane53F1sYSolUOx2MPJhUzj52e6ELjUQadSdfOvCPi3euKd3YbdeXekp46G+YI6GGKXWFX9KIxnGGwFOycdMlG4/FTaHtSDrYHmv8Da5IxtLZgvKSV2ACbEliDyvy5NDQi0mvU+OesQIROXzwQMjWZtP2jeXQZDHdYFZxYdV/aTxBucMOgRiIAUPBy1YHZmfMh4LAHMBUEysvcsGPTfMm5BsnzN/w3GXNp0i5D1Yi28F8ZybZsmldjK2w1E=", True)
        ' Insertion order only decides the order of the debug listing and of the debug match
        ' lines. Matching checks every entry for every certificate, so reordering entries never
        ' changes which certificates are found.
        targetCerts.Add(toBeAdded)

        ' A new instance again, so this entry's members are not shared with the one just added.
        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFhjCCBG6gAwIBAgIBMjANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYyMDE4NThaFw0xNTAxMjUyMDE4NThaMFcxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRIwEAYDVQQDEwlET0QgQ0EtMjIwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQCb/OGrH/FwNEUFXwn8HNfVJpPSkGmzHs7YElNwlEIM/KUuzn++aISDhCyPHeLfp9sF1SPzoYd41Cq+MXVIwvcwa0sVJTyYC8cQLVXPKHazu0MgcqLDAWES3uquvdLklg567ZRhJPutmdriZhXN1bt374FPYS3PqatVGOhav4mNKc4gW0ATMVaSYEEGywqhM/5uS49bHV4pl+OB9L3pBD3RMsagbcCThwEXQYcBwiMtsf6waQfIwp8TyoRt0f1yv76avWpgc1aIOsatG8QXvQ0b41Jj/K/B+8wvbjXS3TrYENHEKLe2bP+T4PZy8CkTZws4PBkojWwZk0k9Wz2XhNcdAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFCgwH1FRjtXdraHLIMJYFUYwpkRPMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBAIS2zPHA1DYM04Y4Puwxt8P52ZOwBNO2h/a/KTDuxZIz2V70GRdaA9320RnYHutNy7ItfhCeA7khTzS9bb2GW4C5xrbFBuiKWjP28VRiqhgPi11rwpP4qvdcFL/P07neyzn/6IfFhdlh5LE6EKJu6q0iGqi+G4LBrs4YYTvl3KndbiYHNeBb2fkNIHtuRGNMOjtGoULWMb0RHvtMm4Ru8cOivgtY4JfSNgj4xOH/IjcgIdNuGn9Jj2q8qeciVatjZQIP0wlQJJVvwHp2S3KBsVT7XtpqkYyPr89z9FTntmhViAZA9KaUC8ORWurMgyq3OdW3i5fRNGKxFn48hEmAcRE=", True)
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFhjCCBG6gAwIBAgIBLzANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYxNjM4NDRaFw0xNTAxMjUxNjM4NDRaMFcxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRIwEAYDVQQDEwlET0QgQ0EtMjMwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQDWp4YjHG0C2JiaJH+l/1ujmJrrtdR/Hat6SUrtYZ/5yBZhuI/x/mlxLsVOYqUolgv6O1VmxkcB2Pcjdzprs9+wNjLzXhRZ0eYf09wb0S8QJsWmFcGa9Bh7MYuXZOswxbACaTvaX4ex74r4jv5fhur+hFquf6EXJrQCkVObfahVQk3+T+yOzZL14/0ONJRSoMsUV3dloBX8SNEKBpKJyu3rsnHHtyjgIJf9B1P7Ov88mrkcXKVPPllZo4tw151q8L371dL8n72Pp8jMxKGlgSrKLpKQUMSIQ/OqlO5U7aayiFntw5EQlG0PZDTE2g7Nc1FgDYfGmRlLUZStZQLvDY3FAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFKpB9xKjHIMNK9eKPD3F/GxST81YMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBAIphewSnFgnWDiYy0RihU0MxgbaV+Yb/QM65LJRGLSjnmOfOPn3fc2mWGd8T4odjjErKLzb6tL0lKD2b8Tyo2bBlviJBWXEgiUYoHpTE8bMyxz55x+ud2im26aKr9Ni3poPi3XUjguFsSCXswP52+nXpP3JMkpi6OLT710XgNmKhPebT2cecWFzSQENrgHyS/BExzatK7IL0FQR7yJVynCZiAhUlhJMNr5lFv84m1AVX7I0z5A84lHLcFQK/77scu3yFWBA1U3gsy1ABwNGczDEcFE+QrxOAwODMz06pD4rGHhZu9gYFQ+rigfw1BjbLu8sfbNzAQtCQFR9GOIWwwkg=", True)
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFhjCCBG6gAwIBAgIBMzANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYyMDIzMTBaFw0xNTAxMjUyMDIzMTBaMFcxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRIwEAYDVQQDEwlET0QgQ0EtMjQwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQDCIK5JJXz7fDvSJt6L4UiWGj9ou3JeYNk27nSEPRY8/AfZ1w/lMLjtTBn4nBUKNWel+thm0yJR1G7B5GBYAvH3e4dn6UENdAddCFcfWz1iqwQzNQxGOPqcuvo6v/lBwWfXsnpQ62e+5TYa81E+fPz8//n/7dhKoG82PN8n7PL6FmFz7hxVVJdEbfbmVAdFS0ZrA+fMy0Yrch8TJLVNv6bkZtX7Os0aMe9lLJIyyTM1bIxBBEHvNoO97zdN0YCd8tHizjlqPfpcScY0a17h3eo9LmWpCTG68hJK2LbEMu4nBMpUso+TGLsmmQnsPHegCLjvlNGoxdraHBeAdxWlBq4BAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFBZQF3XOO4qutQhFpKVw4PY3tr5PMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBAI6rXFZQ4ld45h9ElYjIECCkHYCkQdIJZ/0vlUP8aV6HPxOX24KNtZXhrn09cHo+LHMf0x+uOteAtv/LLhon3lpEmHqaHJ+TMuh4XBWcgqPjDxn0t8oBOApi8MNIblYAQ5XWDfOQIYUaf+lKaUpwwBsslvYIJlIOf4DcWsUQ1ZtOdL8y4IGiWX2whOIzyynmxrfzEh5CrLO0rGFaAm0uxP/Mhcg6SDKR5JTogCFEiiSAY8tHIeQa5TLHB+MsDaIeAd1rb1uaQcWNlHSUK/HEGTAl5yHIBG68+JU2Wx3Ee8LRPozGGo6Dn8V/2266cQjfNq9j3ktZ3CyEQUElF2m+MbI=", True)
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFjDCCBHSgAwIBAgIBMDANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYxNjQxMTJaFw0xNTAxMjUxNjQxMTJaMF0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRgwFgYDVQQDEw9ET0QgRU1BSUwgQ0EtMjEwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQCa7QjcI6BER5v1w57JO9huz+v5xoNiegyD+Y84foLAjZzRQizLiA5iUSKpgBdYQXoMRps+JahqKKm7Ev38hSvvs1sxT8oVxdO3mEVmBXL2CZpy6Sb/vZAmNQolvbusv9DWOId5YSx70Q7TKvUSP0DkmHNowkmsj9SMChevPkpEqT85DWm7Fg2Gjg7pvlN2eYMfXW6K53HWRcGkzzJySODnEPmxC7XzdPBkGhNAlNITbbIJIVfh3akHV6a9wKSEV765HVFJH3xbxubSI/02VVeIyHlF22PPS2o7Mey1PV1nvLJXpS3V7fxM2DuH0UdzGHRvcFNChm4vwHgWwbm2MoclAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFFFnhBz/q6exnR2EZISZXdAL171bMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBAFhTOpQzdYeeUFzUp6Cvbp95JF1EOJ1iK1L5MLkClj9BHITK6ZyPwMYSSKPbUh+vGPcF3yzkTwcIjJT0QhFl4A4c7EW4btikDk1x4aT3Ovop0RT7w1vzH43GdCPE2sDhlYu7W1mIpub0SEleWnGDpj09i7QAigypEGza0VJn/yRXzHvez+jhINVDrToHAjQ2H03hv6vJz9DepWq2KgWZ/N6yS4gEAZSx3FWkjTIqqD1oSSY4aLsBDco7fxIrj+RxFCRBupH6JoUswHfbmgIwHJUNM+ILX6LaMOH3pJ+WShWDYtHUv9BH7DCo4XK7W17miTetzGoF0on15gCACt/xalM=", True)
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFjDCCBHSgAwIBAgIBNDANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYyMDI1MDZaFw0xNTAxMjUyMDI1MDZaMF0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRgwFgYDVQQDEw9ET0QgRU1BSUwgQ0EtMjIwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQCmAAYlI4D59WDEBgYoBUcuG2cfvrRF5Rw0xvTFutJMaJ1TJNeXv9joB894zproZMUQedNvxx0zm4jDAPHwKfhT/eClMShoyS6MOAeSRbQ/CALL9+4BgS1fSxWx3YDyucD/qe2g9Sebeex7JSslESmr/V8RPGKTl0J5SMCdBtG3IyWZV94GVcoeh5MU9xJDMdEmDm3SRUw44tKa5xKvyUxd48h/H8fKCTnxCU/GoudhgXmZC9KMC2V6uTwYFc4Quy/AZBoyCNGwoBKMEMuzbKRwQKy9VgtUpdTxRjPc7PZRUq8nJy6dVaQd911a+GRoQYlYvS93nSjeDXhfiGf8HLyxAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFIUvDQqvNQhQCY2bHHCsqP6Jd5RaMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBAGdCS8QeqnNmsJRamlD69coAzDIoqUDQOumkXkoD+GDkaLjZc6UlXPJcJm4pHv/xbXUHu7NY8N20Y/MEo4JyifcnAb0SWWAkeAv1A8BBg3p8PUgvfK0NhpUScG5gZLMwS2C3OKsFz0GzjBuVC5lub4mTN3brFRYoEfqREu6/2ukhNF8F459sgvuYHHd8vq4fplxGb/ylbya1oZUyrEwIuaYWQudSKTFQb754XG3/s3j/V8bSKYyljXGWPOTFJmhQb6xFdp6qJcydFQsew5Ec4pCJq8WDhYPyXsERJ651SU6JdAcJMOjzZufWp4QWr556D3rN72BrpnlI1zBG2YxgJ3A=", True)
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFjDCCBHSgAwIBAgIBMTANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYxNjQzMjRaFw0xNTAxMjUxNjQzMjRaMF0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRgwFgYDVQQDEw9ET0QgRU1BSUwgQ0EtMjMwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQC99ClNV5NEAweNBh+u+jw0VjRA57EYf2wlbheFBQUj6fbFUCVPgeQjMEJxaer3uJ73b6zeXar81uCNvGvufZmVIjuzWMaxUhyyqL8xQCIG/o0o0qlQVWoeB3D4pkjJbf2u7L6AbD3PkNQHok6RFAO/V1kS9XTeQ5ZaWrnPuUfof9COsPjY6Us0XsxLF44C8BK/8gRsHRO/qxzeDQnsy5tW7dmQ55alfyZlYcHEm2gkpc3SeSNvwzzBhR5I+T5QcWKgQbpyRKVD46Vybs3Oq9rLhNIavx9uchE/LZkfbbD7BTDO5uwjKmVHH3icDZ9MJHVsdtLVOxdEFrKKKEjXuQ2vAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFFuWLTGl4faaalxegVE2YR6WJBnRMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBAJu3zaC90uq2sNVoUWvocO0ga7GMDdYBQPvIUijyR2JSae1TAZDXORkYOTdD+XOWnO3BfEE6seT1zDd1yizJsq2thiwsmbyH6Gy4gVqqxusCggq4HfrlpswCCjFBZUhKQD2OkUr/Vt6m0I6iGdciLyXM7di5GkyAJLEU3tKda7bWt+JQgW5XeReMAwH9YrK/OGmWUT7loZaMMpENGhOLOPo9I+p63cDEsaPtxV7jhG2W/JKC2tuI4PdnOsgpbBgyoeRD6mNaPp4hEUFVU8snM633R6uvSJq+b1C1I6A83n5oErBoDx9275dLC3YFrAcMyP1twaIl8S5KfooKVLkHk+8=", True)
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFjDCCBHSgAwIBAgIBNTANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wOTAxMjYyMDI2MTRaFw0xNTAxMjUyMDI2MTRaMF0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRgwFgYDVQQDEw9ET0QgRU1BSUwgQ0EtMjQwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQClLlh6od7mmlv2AvHV1Nw1I5p7bihkdBpwPJYdzMKfdAQ8DDmSIQgNEk6g1zeo0snGJ50o+lXXshcEGc4yvPB5nvVoqy7MzzcEsvgKZZpJIBQlwbwSaqBCbRsItIehQiKrE5naAgE5H14IV2tg3hN+aGp+QfWJgDh6/Zey0uKWSzaAYrbsJbvQD6ejzVGo99J5VZA0JqPkXM27aCZ0CTeh5q/N5D6ZR/9/wke8ZYS6MimjDvDColt66rJKfQvGw26svRB/T6l2Oj0CASwqMLT3yKDSmDp8CNBaiQ+1ioL6DTAeftbRx7ZDJ7EoqQzjswd432JkmkWMTs2vDq6cWDbfAgMBAAGjggJXMIICUzAOBgNVHQ8BAf8EBAMCAYYwHwYDVR0jBBgwFoAUSXS7DF66ev4CVO97oMaVxgmAcJYwHQYDVR0OBBYEFFSqcyrHs3fqzSJAeUh7EfunmSKCMAwGA1UdJAQFMAOAAQAwDwYDVR0TAQH/BAUwAwEB/zCBnwYDVR0gBIGXMIGUMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsKMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwCwYJYIZIAWUCAQsUMAwGCmCGSAFlAwIBAwYwDAYKYIZIAWUDAgEDBzAMBgpghkgBZQMCAQMIMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETA/BgNVHR8EODA2MDSgMqAwhi5odHRwOi8vY3JsLmRpc2EubWlsL2dldGNybD9Eb0QlMjBSb290JTIwQ0ElMjAyMIH+BggrBgEFBQcBAQSB8TCB7jA/BggrBgEFBQcwAoYzaHR0cDovL2NybC5kaXNhLm1pbC9nZXRJc3N1ZWRUbz9Eb0QlMjBSb290JTIwQ0ElMjAyMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBiAYIKwYBBQUHMAKGfGxkYXA6Ly9jcmwuZ2RzLmRpc2EubWlsL2NuJTNkRG9EJTIwUm9vdCUyMENBJTIwMiUyY291JTNkUEtJJTJjb3UlM2REb0QlMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y0FDZXJ0aWZpY2F0ZTtiaW5hcnkwDQYJKoZIhvcNAQEFBQADggEBACz4q33WH1H14dhSBE4yGV1/DYK28wj/u/Hi9Qw2ryUhEwu0Hoo70Y9mXltJdSsDjarlFqFXsOKnAO0teebieGK0PstbLYOJ3ImKL/rcZ/POU1Eb1LfO4IheHGj7QF4S87B9lSAnoJ44KDnFR2uAAxO+byzz6v4JzbIt65ciXQ/ZnVDOhuBunxSSvrE1V5NTs53sUJdQufY+cmB1SIZSpBQMnzxirh/goDmlJTHn6QGRfJsDDj6NbCkiqMOOEPJDxq9dKVaXSpbmeYbeVJiNZiNxoOrIKJu5XNR9QFz37ldKNJCJmZTRbsko0MW46qwvGHDMrJF+kH2f9goMXgvKR1g=", True)
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.LoadFromPEM("MIIFTDCCBDSgAwIBAgICA54wDQYJKoZIhvcNAQEFBQAwWzELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxFjAUBgNVBAMTDURvRCBSb290IENBIDIwHhcNMTMwMTE2MTQ1MTA1WhcNMTkwMTE2MTQ1MTA1WjBXMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTESMBAGA1UEAxMJRE9EIENBLTMyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEA0m3yA4RbLgq+5nbx5sNf0/TMdkgd+nRl4ho7lR3+OkB+UYZvkTGXppE9WsWdfxnyTDynbjrchTqGVypiX8/pXMO+fUi4MOsZc/SoSy80p8sDSxzKCwusaPbxs70+M1r1ndzhvfk5dfmFmqAJ40XOmiZ5Ff3jK3FSVc99TP1VwttCA9PfpglIVrWvx0sC2AF29WpixiDFaiLeF4w8rBB5ccV7X3E/8nE5Crce5m268XPfjXZSbY105R6XJz8QWqp1/2BkRM9gQAccJaeIwu6dYETnCRQQ+kDK6pJddNw8meiryNEq8AMx5bcRF/S0Jk71PMfp8aH26KDeOLw4AS+i5QIDAQABo4ICHDCCAhgwHQYDVR0OBBYEFDbFMnmrqwtLQDVrwlPfZd6gKBMSMB8GA1UdIwQYMBaAFEl0uwxeunr+AlTve6DGlcYJgHCWMBIGA1UdEwEB/wQIMAYBAf8CAQAwDAYDVR0kBAUwA4ABADAOBgNVHQ8BAf8EBAMCAYYwZgYDVR0gBF8wXTALBglghkgBZQIBCwUwCwYJYIZIAWUCAQsJMAsGCWCGSAFlAgELETALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMAwGCmCGSAFlAwIBAxowDAYKYIZIAWUDAgEDGzA3BgNVHR8EMDAuMCygKqAohiZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RST09UQ0EyLmNybDCCAQEGCCsGAQUFBwEBBIH0MIHxMDoGCCsGAQUFBzAChi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRFJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBkAYIKwYBBQUHMAKGgYNsZGFwOi8vY3JsLmdkcy5kaXNhLm1pbC9jbiUzZERvRCUyMFJvb3QlMjBDQSUyMDIlMmNvdSUzZFBLSSUyY291JTNkRG9EJTJjbyUzZFUuUy4lMjBHb3Zlcm5tZW50JTJjYyUzZFVTP2Nyb3NzQ2VydGlmaWNhdGVQYWlyO2JpbmFyeTANBgkqhkiG9w0BAQUFAAOCAQEAkklZy1SbAcJR2lSL4XkK0O9rx9vYDKyKaBRnKgk8meqfI/liOewtJDqKYIBwsmT8pgHWgUOHHs3H8aPwSmI2Wd9GwwogML1l+4Ut6pIJb+4iBcAFdbQkn84hAKi9P0lvdyW/ak6yt+LY3+JbuobF/dMROEWzfFXR/lrpEiJ1JmNqrR28WpgU98OXjdcSDmsEXXDZHD11E712O61wwra10VURoxNtqdixyYakfWrK9G06KrKHHG+XPQOu+i1gXF9OiX1JR9aGv5G2pdJF1Qol7Oz/doZQb9gwUygxPODU8wT7ZPvpmZgOXQSSqco6k957hsg8GoaQzFq/FTk/GVzpQw==", True)
        targetCerts.Add(toBeAdded)


        toBeAdded = New basicCert()
        ' This is the last of the encoded entries. Like the others before it, it is added whatever
        ' options were given; no flag can drop any of them.
        toBeAdded.LoadFromPEM("MIIFUjCCBDqgAwIBAgICA6AwDQYJKoZIhvcNAQEFBQAwWzELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxFjAUBgNVBAMTDURvRCBSb290IENBIDIwHhcNMTMwMTE2MTQ1MzQ5WhcNMTkwMTE2MTQ1MzQ5WjBdMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEYMBYGA1UEAxMPRE9EIEVNQUlMIENBLTMyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAxRzqv/mFO+3+1gfzSTFJ8a9Ltd4Lb0KKGVHebca6rcNLEVema0lP3ysq6gjoyqb6CAsnogOB/o1bl0i4VPlgd/JEOaRVKaJp/GhKHDEYCmyzhwaIfV/ZAOwHxvlF2tQ/txy/I+YLw9VcNzErFWxcTXqQ6BrBzOJuTerYE+vYm+cKdNTQ3DcUcjKZ7r50LFZN3jdHWTCluYkBeicI5XnPIjOm3/L2Cv+dbD+3pXXCSGhR1g/R1pSMMPK4i3xQDyWJ2t9Gi5DcCNQHnsP+s96WuBO3/VksstMK3wL0o1yyjyFzBUCfyZtZD4NO+DdfBb3fmbpA43Xq+6JSI2tZx2VaAwIDAQABo4ICHDCCAhgwHQYDVR0OBBYEFHF1yYSJcjmJ5X1wcmLwn3v4b27UMB8GA1UdIwQYMBaAFEl0uwxeunr+AlTve6DGlcYJgHCWMBIGA1UdEwEB/wQIMAYBAf8CAQAwDAYDVR0kBAUwA4ABADAOBgNVHQ8BAf8EBAMCAYYwZgYDVR0gBF8wXTALBglghkgBZQIBCwUwCwYJYIZIAWUCAQsJMAsGCWCGSAFlAgELETALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMAwGCmCGSAFlAwIBAxowDAYKYIZIAWUDAgEDGzA3BgNVHR8EMDAuMCygKqAohiZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RST09UQ0EyLmNybDCCAQEGCCsGAQUFBwEBBIH0MIHxMDoGCCsGAQUFBzAChi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRFJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDCBkAYIKwYBBQUHMAKGgYNsZGFwOi8vY3JsLmdkcy5kaXNhLm1pbC9jbiUzZERvRCUyMFJvb3QlMjBDQSUyMDIlMmNvdSUzZFBLSSUyY291JTNkRG9EJTJjbyUzZFUuUy4lMjBHb3Zlcm5tZW50JTJjYyUzZFVTP2Nyb3NzQ2VydGlmaWNhdGVQYWlyO2JpbmFyeTANBgkqhkiG9w0BAQUFAAOCAQEAmLnPDUZSJQoLRYdSVDMdkcBzT8JQ8Ys6FbHUjwWj+69NnURyFSqM7nLu32K1C/I7K+lFLlNVW6vIsX2ldCWCKM8fdnxf8sDgUKj0VHqkhqdgr5yqW7uCYCVtO1vhtx+HDr5SELSS1k25IR897cMzwdkOCGyxeULxkpsaJPwz1/bNVbYwtQA8S6Vr/dt5t8KxtpDt4ocPZeYIpEcWJToOjwJfZZJOfane4+f+dY7X66HahAd4LtZibwHvPVZyUDCQCwx8Lql/aa6B3AjWDmDl0F5c1stWixy88ET4rYrLtVPEghbHl8Kk6YQRpsrTG2p9UprocP+9JvLFHDjzdgmzDQ==", True)
        ' After this Add, targetCerts holds the ten encoded entries that every run uses.
        targetCerts.Add(toBeAdded)


        toBeAdded = New basicCert()
        ' Matching upper-cases both sides, so the lower-case "C=us" here still equals the "C=US" a
        ' certificate may report. The rest of the text must match exactly, including the attribute
        ' order and the ", " separators that X509Certificate2.Issuer produces.
        toBeAdded.Issuer = "CN=Common Policy, OU=FBCA, O=U.S. Government, C=us"
        ' Subject is compared as one whole string, the same way as Issuer. A certificate whose
        ' subject lists the same parts in another order does not match by name.
        toBeAdded.Subject = "OU=Entrust, OU=FBCA, O=U.S. Government, C=US"
        ' Thumbprints are matched case-insensitively by the search loop, but otherwise they must
        ' be exact.
        toBeAdded.Thumbprint = "0A0E46657F4148DF2D1C6778EA9308A8CA41989F"
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.Issuer = "CN=DoD Interoperability Root CA 1, OU=PKI, OU=DoD, O=U.S. Government, C=US"
        toBeAdded.Subject = "CN=DoD CLASS 3 Root CA, OU=PKI, OU=DoD, O=U.S. Government, C=US"
        ' A thumbprint entry matches a certificate whatever its names say. The Issuer and Subject
        ' set here are compared only when the thumbprint differs.
        toBeAdded.Thumbprint = "1D6BFB23D607AD08684384436CB175B50A88B69E"
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.Issuer = "OU=Entrust, OU=FBCA, O=U.S. Government, C=US"
        toBeAdded.Subject = "OU=Entrust, OU=FBCA, O=U.S. Government, C=US"
        ' Issuer and Subject are equal here. So, when hasSerial is False for this entry, the name
        ' branch flags any self-signed certificate with this name, whatever its thumbprint.
        toBeAdded.Thumbprint = "9879AFEFC400D5BA0A00E51B04E5844B67AECC35"
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.Issuer = "OU=Entrust, OU=FBCA, O=U.S. Government, C=US"
        toBeAdded.Subject = "CN=DoD Interoperability Root CA 1, OU=PKI, OU=DoD, O=U.S. Government, C=US"
        ' The name branch for this entry ignores the issuer's key. Any certificate with this exact
        ' issuer and subject text is a candidate, not only the one with the thumbprint given here.
        toBeAdded.Thumbprint = "DC92F91BAB283472023B32178504E19BF7D9A94C"
        targetCerts.Add(toBeAdded)

        toBeAdded = New basicCert()
        toBeAdded.Issuer = "CN=DoD Interoperability Root CA 1, OU=PKI, OU=DoD, O=U.S. Government, C=US"
        toBeAdded.Subject = "OU=Entrust, OU=FBCA, O=U.S. Government, C=US"
        ' This entry sets Issuer and Subject and no Thumbprint.
        targetCerts.Add(toBeAdded)

        ' The self-signed Common Policy certificate becomes a target only when /KEEPCP is absent.
        ' With /KEEPCP it is neither reported nor removed by this list.
        If (keepcp = False) Then
            toBeAdded = New basicCert()
            toBeAdded.Issuer = "CN=Common Policy, OU=FBCA, O=U.S. Government, C=us"
            toBeAdded.Subject = "CN=Common Policy, OU=FBCA, O=U.S. Government, C=us"
            ' The removal block recognises Common Policy by comparing names, not this thumbprint.
            ' Its untrust and /NOCPDISALLOW tests apply to any reported certificate whose issuer
            ' and subject both read Common Policy.
            toBeAdded.Thumbprint = "CB44A097857C45FA187ED952086CB9841F2D51B5"
            ' This Add is the only place the self-signed Common Policy certificate enters the
            ' target list.
            targetCerts.Add(toBeAdded)
        End If

        ' The four ECA cross-certificate entries become targets only with /ECA. The same option
        ' controls the ECA root imports and the ECA Disallowed imports further down.
        If (ecadisallow = True) Then
            ' With /ECA the target count rises by four. For example, 16 becomes 20, or 19 with
            ' /KEEPCP as well.
            toBeAdded = New basicCert()
            toBeAdded.Issuer = "CN=SHA-1 Federal Root CA, OU=FPKI, O=U.S. Government, C=US"
            toBeAdded.Subject = "CN=ECA Root CA 2, OU=ECA, O=U.S. Government, C=US"
            toBeAdded.Thumbprint = "B5306F816A7A32A10C4BB0F021ED471CEFC479E6"
            targetCerts.Add(toBeAdded)

            toBeAdded = New basicCert()
            toBeAdded.Issuer = "CN=DoD Interoperability Root CA 1, OU=PKI, OU=DoD, O=U.S. Government, C=US"
            toBeAdded.Subject = "CN=ECA Root CA 2, OU=ECA, O=U.S. Government, C=US"
            toBeAdded.Thumbprint = "3E432564A178DC10A9033C1B5449CC1940F254A6"
            targetCerts.Add(toBeAdded)

            toBeAdded = New basicCert()
            toBeAdded.Issuer = "CN=DoD Interoperability Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US"
            toBeAdded.Subject = "CN=ECA Root CA 4, OU=ECA, O=U.S. Government, C=US"
            toBeAdded.Thumbprint = ChrW(8206) & "B46F34E364DF50D4D7165FC7A3AE9245113EBF37"
            targetCerts.Add(toBeAdded)

            toBeAdded = New basicCert()
            toBeAdded.Issuer = "CN=DoD Interoperability Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US"
            toBeAdded.Subject = "CN=ECA Root CA 4, OU=ECA, O=U.S. Government, C=US"
            toBeAdded.Thumbprint = ChrW(8206) & "18A60D30A632F1CC44E014CCE2C9A61B01D03321"
            targetCerts.Add(toBeAdded)
        End If


        ' targetCert is reused as the loop variable when matching certificates, so it holds the
        ' last entry checked after each certificate.
        Dim targetCert As basicCert


        ' The listing runs before any store is opened. It shows exactly the entries the matching
        ' loop will use, after /KEEPCP and /ECA have been applied.
        If debug = True Then
            If nodelete = True Then
                ' The count reflects the options already applied. There are 15 fixed entries, one
                ' more for Common Policy unless /KEEPCP is given, and four more with /ECA. For
                ' example: 16 with no options, 15 with /KEEPCP, 20 with /ECA alone.
                Console.WriteLine("DEBUG: The following " & targetCerts.Count.ToString & " certificates will be identified:")

            Else
                ' The wording depends only on /NODELETE. List mode does not change it, even though
                ' list mode removes nothing.
                Console.WriteLine("DEBUG: The following " & targetCerts.Count.ToString & " certificates will be removed:")

            End If
            ' An index loop is used because targetCerts is an untyped ArrayList. Each element is
            ' cast back before Display is called.
            For m As Integer = 0 To targetCerts.Count - 1
                ' Every element of targetCerts is added as a basicCert, so TryCast always yields
                ' an instance here.
                TryCast(targetCerts(m), basicCert).Display()
            Next

            ' The debug pause, like the others, is skipped with /S.
            If silent = False Then
                Console.WriteLine()
                Console.WriteLine("Press <ENTER> to continue...")

                ' With /L /DEBUG and no /S, this is the only pause before the search, because the
                ' opening prompt belongs to the non-list block.
                Console.In.ReadLine()
            End If
        End If

        ' =============================================
        ' Main processing section of the tool
        ' =============================================


        ' Try to access Cert Stores
        Try
            ' List the stores to be worked with
            storeNames.Add(StoreName.Root)
            ' Disallowed is not in this list. Certificates written there by the untrust steps are
            ' therefore never reported or removed, on this run or on a later one.
            storeNames.Add(StoreName.CertificateAuthority)
            storeNames.Add(StoreName.My)
            ' The order of this list sets the order in which stores are searched within each
            ' location, and so the order of the "Searching" lines in the output.
            storeNames.Add(StoreName.AddressBook)
            storeNames.Add(StoreName.AuthRoot)
            storeNames.Add(StoreName.TrustedPeople)
            ' These seven names are the only stores searched. A cross-certificate kept in any
            ' other store is not reported.
            storeNames.Add(StoreName.TrustedPublisher)


            ' Locations for each store
            storeLocations.Add(StoreLocation.LocalMachine)
            ' LocalMachine comes first, so its findings are listed before those of CurrentUser.
            storeLocations.Add(StoreLocation.CurrentUser)
        Catch ex As Exception
            ' This catch only covers building the two lists. It is the one early exit that sets
            ' exit code 1.
            Console.WriteLine("FATAL ERROR: Accessing certificate stores: " & ex.Message())
            ' The stack trace is shown only with /DEBUG, so that normal output keeps just the
            ' one-line message.
            If debug = True Then
                Console.WriteLine("DEBUG: " & ex.StackTrace())
            End If
            If silent = False Then
                Console.WriteLine()
                Console.WriteLine("Press <ENTER> to continue...")

                ' The pause lets someone who started the tool from a desktop read the fatal error
                ' before the window closes.
                Console.In.ReadLine()
            End If
            System.Environment.ExitCode = 1
            End
        End Try

        Console.WriteLine()
        Console.WriteLine()
        ' This line is printed in every mode, list mode included, so it marks where the findings
        ' begin.
        Console.WriteLine("Starting to search for certificates...")
        Console.WriteLine()

        ' This flag alone decides the exit code.
        Dim removeErrorOccurred As Boolean = False
        ' This flag alone decides whether the closing administrator warning is shown. It is also
        ' set by every failure that sets the flag above.
        Dim accessErrorOccurred As Boolean = False
        ' True means the certificate is reported and, outside list mode and without /NODELETE,
        ' removed.
        Dim foundCert As Boolean = False
        ' True means the certificate is also copied into both Disallowed stores before removal.
        Dim disallowCert As Boolean = False
        ' This counts every certificate in every opened store, so a certificate present in several
        ' stores is counted once per store.
        Dim certCount As Integer = 0
        ' displayedCert records whether the current store's open "Searching" line has already been
        ' ended by a finding. Both the blank line before the first finding and the closing "not
        ' found" text read it.
        Dim displayedCert As Boolean = False

        ' This outer Try only catches what escapes the per-location handler. Whatever is caught
        ' here ends the search without a message, and the run moves on to the import sections.
        Try
            ' For each StoreLocation (LocalMachine, CurrentUser)
            For Each location As StoreLocation In storeLocations
                ' An exception that escapes the inner handlers abandons the remaining stores of
                ' this location only. The next location is still searched, because this Try sits
                ' inside the location loop.
                Try
                    ' For each StoreName in each StoreLocation
                    For Each name As StoreName In storeNames
                        ' This is reset for every store, so the leading blank line before the
                        ' first finding and the "not found" ending both apply per store, not per
                        ' run.
                        displayedCert = False

                        ' Open each store in turn.
                        Dim storeCollection As X509Certificate2Collection = New X509Certificate2Collection()

                        ' This placeholder makes sure store is never Nothing when the catch below
                        ' reads its name or when Close runs after a failed open.
                        Dim store As X509Store = New X509Store()

                        ' The Try covers creating the store, opening it and reading its
                        ' certificates. A failure at any of the three steps is handled the same
                        ' way.
                        Try
                            ' Open store with access to everything we can legally access
                            store = New X509Store(name, location)
                            ' MaxAllowed opens the store with the highest access the account has
                            ' instead of failing. Without administrator rights the LocalMachine
                            ' stores still open for reading, so they are searched, and removals
                            ' fail later at store.Remove.
                            store.Open(OpenFlags.MaxAllowed)

                            ' If opening fails, storeCollection stays the empty collection created
                            ' above, and the search loop for this store does nothing.
                            storeCollection = store.Certificates

                            ' Write leaves the line open. The first finding in this store starts a
                            ' new line, and with no finding the text at the end completes it. For
                            ' example: "Searching LocalMachine: Root certificate store.
                            ' Certificates not found."
                            Console.Write("Searching " & store.Location.ToString() & ": " & store.Name() & " certificate store.")
                        Catch ex As Exception
                            ' Write, rather than WriteLine, keeps the store name and the error
                            ' text that follows on one line.
                            Console.Write("Opening the " & store.Location.ToString() & " " & store.Name() & " certificate store...")

                            ' The message alone is printed here. The stack trace is added only
                            ' with /DEBUG.
                            Console.WriteLine("ERROR: " & ex.Message())

                            If debug = True Then
                                Console.WriteLine("DEBUG: " & ex.StackTrace())
                            End If

                            ' An open failure is recorded only as an access problem. The run goes
                            ' on with the next store and the exit code is unaffected.
                            accessErrorOccurred = True
                        End Try

                        ' Loop through all certificates looking for bad certificates
                        For Each certificate As X509Certificate2 In storeCollection
                            ' The count covers all certificates examined, not just matches.
                            certCount = certCount + 1
                            ' Both flags are cleared for each certificate, so one match never
                            ' carries over to the next.
                            foundCert = False
                            ' disallowCert is cleared together with foundCert, so the untrust
                            ' decision for each certificate starts from only its own matches.
                            disallowCert = False

                            ' Check cert against targeted crosscerts
                            Try
                                ' The loop does not stop at the first match. Every entry that
                                ' matches prints its own debug lines, and foundCert is only ever set
                                ' to True. Any exception during the comparisons ends matching for
                                ' this certificate, keeps whatever foundCert already holds, and
                                ' moves on to the next certificate.
                                For Each targetCert In targetCerts
                                    ' Remove cert if thumbprint matches (case insensitive)
                                    If targetCert.Thumbprint.ToUpper = certificate.Thumbprint.ToUpper Then
                                        ' The extra blank line is written only before the first
                                        ' finding in a store, to end the open "Searching" line.
                                        If displayedCert = False Then
                                            Console.WriteLine()
                                        End If

                                        If (debug = True) Then
                                            ' The thumbprint printed is the entry's, upper-cased.
                                            ' When several entries match one certificate, each
                                            ' prints its own block.
                                            Console.WriteLine("----------------------------" & vbCrLf & "DEBUG: " & "Found matching thumbprint: " & targetCert.Thumbprint.ToUpper)
                                        End If

                                        ' The name test below is reached through ElseIf, so an
                                        ' entry whose thumbprint matched is not tested again by
                                        ' issuer and subject.
                                        foundCert = True

                                    ElseIf (targetCert.Issuer.ToUpper = certificate.Issuer.ToUpper And targetCert.Subject.ToUpper = certificate.Subject.ToUpper) Then

                                        'Check extended Cert matching (serial)
                                        ' Check Cert Issuer, then Cert Serial
                                        If targetCert.hasSerial = True Then
                                            ' Serials are compared as strings, case-insensitive.
                                            ' Leading zeros count, so "02FA" does not match "2FA".
                                            If (targetCert.Serial.ToUpper = certificate.SerialNumber.ToUpper) Then
                                                ' When an entry carries a serial, equal names are
                                                ' not enough. A certificate with the same issuer and
                                                ' subject but another serial is not flagged by this
                                                ' entry, though another entry or rule may still flag
                                                ' it.
                                                If displayedCert = False Then
                                                    Console.WriteLine()
                                                End If

                                                If (debug = True) Then
                                                    Console.WriteLine("----------------------------")
                                                    Console.WriteLine("DEBUG: Found matching Issuer/Subject/Serial: ")
                                                    ' The whole entry is printed through its Display
                                                    ' method, the same method the debug target listing
                                                    ' uses.
                                                    targetCert.Display()

                                                End If
                                                foundCert = True

                                            End If

                                            'Check basic Cert match (no serial)
                                        Else
                                            ' An entry without a serial matches on names alone.
                                            ' Every certificate with that exact issuer and subject
                                            ' is flagged, whatever its thumbprint or serial.
                                            If displayedCert = False Then
                                                Console.WriteLine()
                                            End If

                                            If debug = True Then
                                                Console.WriteLine("----------------------------")
                                                Console.WriteLine("DEBUG: Found matching Issuer/Subject: ")
                                                Console.WriteLine("       Issuer: " & targetCert.Issuer)
                                                ' These lines print the entry's stored text, not the
                                                ' certificate's. The certificate's own names appear
                                                ' later in the FOUND lines.
                                                Console.WriteLine("      Subject: " & targetCert.Subject)

                                            End If
                                            foundCert = True

                                        End If
                                    End If
                                Next
                            Catch
                            End Try


                            ' This check is separate from targetCerts and catches any certificate
                            ' named DoD Root CA 2 that was issued by someone else, which makes it
                            ' a cross-certificate whatever its serial or thumbprint. The
                            ' self-signed root has an equal issuer and subject, so it is never
                            ' flagged here. A match sets both flags, so the certificate is
                            ' untrusted as well as removed even without /DISALLOW. The compared
                            ' text uses the ", " separated form that X509Certificate2.Subject
                            ' returns, upper-cased.
                            If (certificate.Subject.ToUpper = "CN=DOD ROOT CA 2, OU=PKI, OU=DOD, O=U.S. GOVERNMENT, C=US" And certificate.Subject.ToUpper <> certificate.Issuer.ToUpper) Then
                                ' Like the target matches, this rule ends the open "Searching"
                                ' line before the first finding in a store.
                                If displayedCert = False Then
                                    Console.WriteLine()
                                End If
                                If debug = True Then
                                    Console.WriteLine("----------------------------")
                                    Console.WriteLine("DEBUG: Found matching DoD Root CA 2 cross-certificate: ")
                                End If
                                ' Setting foundCert here means the certificate is reported and
                                ' removed even when no target entry matched it.
                                foundCert = True
                                disallowCert = True
                            End If

                            ' This is the same rule as above for DoD Root CA 3: a foreign-issued
                            ' copy is removed and untrusted, and the self-signed root is kept.
                            If (certificate.Subject.ToUpper = "CN=DOD ROOT CA 3, OU=PKI, OU=DOD, O=U.S. GOVERNMENT, C=US" And certificate.Subject.ToUpper <> certificate.Issuer.ToUpper) Then
                                ' The Root CA 3 rule is tested independently of the Root CA 2
                                ' rule, so their order does not matter. A certificate can only
                                ' ever satisfy one of the two subjects.
                                If displayedCert = False Then
                                    Console.WriteLine()
                                End If
                                If debug = True Then
                                    Console.WriteLine("----------------------------")
                                    Console.WriteLine("DEBUG: Found matching DoD Root CA 3 cross-certificate: ")
                                End If
                                ' As with Root CA 2, both flags are set, so this certificate is
                                ' untrusted even without /DISALLOW.
                                foundCert = True
                                disallowCert = True
                            End If


                            ' Every path that set foundCert ends up here: target entries and the
                            ' two subject rules. A certificate matched by several of them is
                            ' printed and handled once.
                            If (foundCert = True) Then
                                ' The FOUND lines are printed in list mode too. Only the untrust
                                ' and removal steps below are skipped there.
                                Console.WriteLine("* FOUND Certificate: " & certificate.Subject)
                                ' The certificate's own issuer is printed, not the entry's. This
                                ' shows what is really in the store when a name-only entry
                                ' matched.
                                Console.WriteLine("             Issuer: " & certificate.Issuer)
                                ' The thumbprint is upper-cased for display. The serial is printed
                                ' as SerialNumber returns it, so it can be compared directly with
                                ' a serial given in a target entry.
                                Console.WriteLine("         Thumbprint: " & certificate.Thumbprint.ToUpper & " Serial: " & certificate.SerialNumber)
                                ' From here on, later findings in this store skip the extra blank
                                ' line, and the "not found" ending is suppressed.
                                displayedCert = True

                                ' Remove cert if match was found, unless /LIST has been set
                                If (listOnly = False) Then
                                    ' Determine whether to untrust the cert as well as removing it
                                    If (disallow = True) Or ((("CN=COMMON POLICY, OU=FBCA, O=U.S. GOVERNMENT, C=US" = certificate.Issuer.ToUpperInvariant) And ("CN=COMMON POLICY, OU=FBCA, O=U.S. GOVERNMENT, C=US" = certificate.Subject.ToUpperInvariant))) Then
                                        ' For example, without /DISALLOW a certificate found
                                        ' through a thumbprint entry is removed but not untrusted,
                                        ' unless its issuer and subject both read Common Policy.
                                        ' ToUpperInvariant makes "C=us" and "C=US" compare equal
                                        ' here.
                                        disallowCert = True
                                    End If


                                    ' This check must stay after the /DISALLOW and Common Policy
                                    ' test above, because it undoes the untrust flag set there.
                                    ' For the self-signed Common Policy certificate, /NOCPDISALLOW
                                    ' therefore wins over both /DISALLOW and the built-in rule. It
                                    ' only stops the Disallowed step: the certificate is still
                                    ' removed unless /NODELETE is given.
                                    If (nocpdisallow = True And (("CN=COMMON POLICY, OU=FBCA, O=U.S. GOVERNMENT, C=US" = certificate.Issuer.ToUpperInvariant) And ("CN=COMMON POLICY, OU=FBCA, O=U.S. GOVERNMENT, C=US" = certificate.Subject.ToUpperInvariant))) Then
                                        ' The message is printed even when /DISALLOW is absent,
                                        ' because the built-in rule had already marked this
                                        ' certificate for untrusting.
                                        Console.WriteLine("SKIPPED: Not untrusting certificate becuase /NOCPDISALLOW is specified.")
                                        ' Only disallowCert is cleared. foundCert stays True, so
                                        ' the removal below still runs.
                                        disallowCert = False
                                    End If

                                    ' If disallowCert is set, we disallow certificate
                                    If (disallowCert = True) Then
                                        ' The header is printed before either write, so any
                                        ' failure that follows is tied to the untrust step and not
                                        ' to the removal.
                                        Console.WriteLine("Disallowing Certificate:")
                                        ' LocalMachine is written first. Its failure needs
                                        ' administrator rights to avoid, and it does not block the
                                        ' CurrentUser write below.
                                        Try
                                            ' The certificate is untrusted in both locations,
                                            ' whichever store it was found in. Each write has its
                                            ' own Try, so a LocalMachine denial for a
                                            ' non-administrator still lets the CurrentUser write
                                            ' go ahead. This happens before the removal below, so
                                            ' the untrust is attempted even when that removal is
                                            ' refused.
                                            addCertToStore(certificate, StoreName.Disallowed, StoreLocation.LocalMachine, False)
                                        Catch
                                            ' A failed untrust counts as a removal error, so it
                                            ' sets the exit code to 1.
                                            removeErrorOccurred = True
                                            accessErrorOccurred = True
                                        End Try

                                        Try
                                            ' The CurrentUser Disallowed store belongs to the
                                            ' running account, so this write can succeed without
                                            ' elevation.
                                            addCertToStore(certificate, StoreName.Disallowed, StoreLocation.CurrentUser, False)
                                        Catch
                                            removeErrorOccurred = True
                                            accessErrorOccurred = True
                                        End Try
                                    End If

                                    ' /NODELETE skips only the removal. The certificate is still
                                    ' reported and, when flagged, still untrusted.
                                    If nodelete = False Then

                                        ' Write leaves the line open so the result word that
                                        ' follows lands on the same line.
                                        Console.Write("Removing Certificate...")

                                        ' Actually remove the cert from the store
                                        Try
                                            ' The certificate is removed from the store it was
                                            ' found in. A copy of the same certificate in another
                                            ' store is handled when that store's own pass reaches
                                            ' it.
                                            store.Remove(certificate)
                                            ' SUCCESSFUL is printed only when Remove returns
                                            ' without throwing.
                                            Console.WriteLine("SUCCESSFUL")
                                        Catch ex As CryptographicException
                                            ' Catch clauses are tried in order. This one must stay
                                            ' before the general Exception clause, or a permission
                                            ' failure would be counted as a removal error and turn
                                            ' the exit code to 1.
                                            Console.WriteLine("ACCESS DENIED")
                                            Console.WriteLine("NOTE: This utility needs to be run with administrative privileges to perform this action.")
                                            ' This failure is treated as a rights problem. It sets
                                            ' the access flag only, so a non-administrator run
                                            ' with denied LocalMachine removals still exits with
                                            ' 0.
                                            accessErrorOccurred = True
                                        Catch ex As Exception
                                            ' Any other exception during removal prints its
                                            ' message after "FAILED!", on the same line opened by
                                            ' "Removing Certificate...".
                                            Console.WriteLine("FAILED!  ERROR: " & ex.Message())
                                            removeErrorOccurred = True
                                            ' This failure sets both flags, so the run exits with
                                            ' 1 and also shows the closing administrator warning.
                                            accessErrorOccurred = True
                                        End Try
                                    End If

                                End If
                            End If
                        Next

                        ' Close runs even when opening failed. In that case it acts on whichever
                        ' store object the variable holds, which at worst is the placeholder
                        ' created above.
                        Try
                            ' The store is closed once per store, after all its certificates are
                            ' handled. A close failure is reported and counted as an access
                            ' problem only.
                            store.Close()
                        Catch ex As Exception
                            ' Write then WriteLine put both error texts on one line, which also
                            ' ends the open "Searching" line.
                            Console.Write("ERROR: Closing the certificate store.")

                            ' A failure here does not stop the loop. The next store name is still
                            ' opened.
                            Console.WriteLine("ERROR: " & ex.Message())

                            accessErrorOccurred = True

                        End Try
                        ' This completes the open "Searching" line when nothing in this store
                        ' matched.
                        If displayedCert = False Then
                            ' A store that failed to open also reaches this line with
                            ' displayedCert False, so its error output is followed by the same
                            ' ending.
                            Console.WriteLine(" Certificates not found.")
                        End If

                    Next
                Catch
                End Try
            Next
        Catch
        End Try

        If debug = True Then
            Console.WriteLine()
            ' For example, a certificate present in both the LocalMachine and the CurrentUser Root
            ' stores adds 2 to this total.
            Console.WriteLine("DEBUG: Done looking through " & certCount.ToString() & " certificates.")
            Console.WriteLine()
        End If


        ' =============================================
        ' Add/remove final installroot certs & remove
        ' all cross-certs
        ' =============================================

        If listOnly = False Then
            ' /NODODROOT skips only the root imports. The Disallowed imports after this block
            ' still run.
            If nododroot = False Then


                ' This section runs only when list mode is off and /NODODROOT is absent. No search
                ' result decides whether it runs.
                Console.WriteLine()
                Console.WriteLine("Adding DoD Root 2 to certitificate stores...")
                Console.WriteLine()

                ' The root is imported whether or not anything was found or removed. A run on a
                ' clean machine still writes it to both Root stores.
                Try
                    ' The DoD Root 2 import is done for CurrentUser first, then LocalMachine, with
                    ' the same encoded certificate. Separate Try blocks let a non-administrator
                    ' still get the CurrentUser import when the LocalMachine one fails.
                    addB64toStore("MIIDcDCCAligAwIBAgIBBTANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wNDEyMTMxNTAwMTBaFw0yOTEyMDUxNTAwMTBaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAwCzB9o07rP8/PNZxvrh0IgfscEEV/KtA4weqwcPYn/7aTDq/P8jYKHtLNgHArEUlw9IOCo+FGGQQPRoTcCpvjtfcjZOzQQ84Ic2tq8I9KgXTVxE3Dc2MUfmT48xGSSGOFLTNyxQ+OM1yMe6rEvJl6jQuVl3/7mN1y226kTT8nvP0LRy+UMRC31mI/2qz+qhsPctWcXEFlrufgOWARVlnQbDrw61gpIB1BhecDvRD4JkOG/t/9bPMsoGCsf0ywbi+QaRktWA6WlEwjM7eQSwZR1xJEGS5dKmHQa99brrBuKG/ZTE6BGf5tbuOkooAY7ix5ow4X4P/UNU7ol1rshDMYwIDAQABoz8wPTAdBgNVHQ4EFgQUSXS7DF66ev4CVO97oMaVxgmAcJYwCwYDVR0PBAQDAgGGMA8GA1UdEwEB/wQFMAMBAf8wDQYJKoZIhvcNAQEFBQADggEBAJiRjT+JyLv1wGlzKTs1rLqzCHY9cAmS6YREIQF9FHYb7lFsHY0VNy17MWn0mkS4r0bMNPojywMnGdKDIXUr5+AbmSbchECV6KjSzPZYXGbvP0qXEIIdugqi3VsGK52nZE7rLgE1pLQ/E61V5NVzqGmbEfGY8jEeb0DU+HifjpGgb3AEkGaqBivO4XqStX3h4NGW56E6LcyxnR8FRO2HmdNNGnA5wQQM5X7Z8a/XIA7xInolpHOZzD+kByeWqKKV7YK5FtOeC4fCwfKI9WLfaN/HvGlR7bFc3FRUKQ8JOZqsA8HbDE2ubwp6Fknxv5HSOJTT9pUst2zJQraNypCNhdk=", StoreName.Root, StoreLocation.CurrentUser, "", force)

                Catch
                    ' A failed root import counts the same as a failed untrust: both flags are
                    ' set, and the exit code becomes 1.
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                ' LocalMachine is attempted second. When it fails, the CurrentUser copy above has
                ' already been tried.
                Try
                    addB64toStore("MIIDcDCCAligAwIBAgIBBTANBgkqhkiG9w0BAQUFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjAeFw0wNDEyMTMxNTAwMTBaFw0yOTEyMDUxNTAwMTBaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAwCzB9o07rP8/PNZxvrh0IgfscEEV/KtA4weqwcPYn/7aTDq/P8jYKHtLNgHArEUlw9IOCo+FGGQQPRoTcCpvjtfcjZOzQQ84Ic2tq8I9KgXTVxE3Dc2MUfmT48xGSSGOFLTNyxQ+OM1yMe6rEvJl6jQuVl3/7mN1y226kTT8nvP0LRy+UMRC31mI/2qz+qhsPctWcXEFlrufgOWARVlnQbDrw61gpIB1BhecDvRD4JkOG/t/9bPMsoGCsf0ywbi+QaRktWA6WlEwjM7eQSwZR1xJEGS5dKmHQa99brrBuKG/ZTE6BGf5tbuOkooAY7ix5ow4X4P/UNU7ol1rshDMYwIDAQABoz8wPTAdBgNVHQ4EFgQUSXS7DF66ev4CVO97oMaVxgmAcJYwCwYDVR0PBAQDAgGGMA8GA1UdEwEB/wQFMAMBAf8wDQYJKoZIhvcNAQEFBQADggEBAJiRjT+JyLv1wGlzKTs1rLqzCHY9cAmS6YREIQF9FHYb7lFsHY0VNy17MWn0mkS4r0bMNPojywMnGdKDIXUr5+AbmSbchECV6KjSzPZYXGbvP0qXEIIdugqi3VsGK52nZE7rLgE1pLQ/E61V5NVzqGmbEfGY8jEeb0DU+HifjpGgb3AEkGaqBivO4XqStX3h4NGW56E6LcyxnR8FRO2HmdNNGnA5wQQM5X7Z8a/XIA7xInolpHOZzD+kByeWqKKV7YK5FtOeC4fCwfKI9WLfaN/HvGlR7bFc3FRUKQ8JOZqsA8HbDE2ubwp6Fknxv5HSOJTT9pUst2zJQraNypCNhdk=", StoreName.Root, StoreLocation.LocalMachine, "", force)

                Catch
                    ' Same handling as for the CurrentUser import: the failure is recorded and the
                    ' run continues with DoD Root 3.
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                ' DoD Root 3

                Console.WriteLine()
                Console.WriteLine()
                ' The Root 3 header is printed even if both Root 2 imports failed, because each
                ' import has its own Try.
                Console.WriteLine("Adding DoD Root 3 to certitificate stores...")
                Console.WriteLine()

                ' The encoded text differs from the Root 2 imports, but the call pattern, the
                ' flags and the failure handling are the same.
                Try
                    ' DoD Root 3 follows the same pattern as Root 2: CurrentUser first, then
                    ' LocalMachine, each in its own Try.
                    addB64toStore("MIIDczCCAlugAwIBAgIBATANBgkqhkiG9w0BAQsFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMzAeFw0xMjAzMjAxODQ2NDFaFw0yOTEyMzAxODQ2NDFaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo0IwQDAdBgNVHQ4EFgQUbIqUonexgHIdgXoWqvLczmbuRcAwDgYDVR0PAQH/BAQDAgGGMA8GA1UdEwEB/wQFMAMBAf8wDQYJKoZIhvcNAQELBQADggEBAJ9xpMC2ltKAQ6BI6R92BPnFPK1mGFhjm8O26GiKhVpCZhK00uaLiH+H9Jj1qMYJyR/wLB/sgrj0pUc4wTMr30x+mr4LC7HLD3xQKBDPio2i6bqshtfUsZNfIo+WBbRODHWRfdPy55TClBR2T48MqxCHWDKFB3WGEgte6lO0CshMhJIf6+hBhjy69E5BStFsWEdBw4Za8u7p8pgnguouNtb4Bl6C8aBSk0QJutKpGVpYo6hdIG1PZPgwhxuQE0iBzcqQxw3B1Jg/jvIOV2gzEo6ZCbHw5PYQ9DbySb3qozjIVkEjg5rfoRs1fOs/QbP1b0s6Xq5vk3aY0vGZnUXEjnI=", StoreName.Root, StoreLocation.CurrentUser, "", force)
                Catch
                    ' A CurrentUser failure here does not stop the LocalMachine attempt that
                    ' follows.
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                Try
                    addB64toStore("MIIDczCCAlugAwIBAgIBATANBgkqhkiG9w0BAQsFADBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMzAeFw0xMjAzMjAxODQ2NDFaFw0yOTEyMzAxODQ2NDFaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo0IwQDAdBgNVHQ4EFgQUbIqUonexgHIdgXoWqvLczmbuRcAwDgYDVR0PAQH/BAQDAgGGMA8GA1UdEwEB/wQFMAMBAf8wDQYJKoZIhvcNAQELBQADggEBAJ9xpMC2ltKAQ6BI6R92BPnFPK1mGFhjm8O26GiKhVpCZhK00uaLiH+H9Jj1qMYJyR/wLB/sgrj0pUc4wTMr30x+mr4LC7HLD3xQKBDPio2i6bqshtfUsZNfIo+WBbRODHWRfdPy55TClBR2T48MqxCHWDKFB3WGEgte6lO0CshMhJIf6+hBhjy69E5BStFsWEdBw4Za8u7p8pgnguouNtb4Bl6C8aBSk0QJutKpGVpYo6hdIG1PZPgwhxuQE0iBzcqQxw3B1Jg/jvIOV2gzEo6ZCbHw5PYQ9DbySb3qozjIVkEjg5rfoRs1fOs/QbP1b0s6Xq5vk3aY0vGZnUXEjnI=", StoreName.Root, StoreLocation.LocalMachine, "", force)
                Catch
                    ' This is the last import that /NODODROOT alone can skip. The Disallowed
                    ' section below follows in every non-list run.
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                Console.WriteLine()

            End If

            ' =============================================
            ' Untrust remaining non-dod used cross-certs
            ' =============================================

            Console.WriteLine()
            ' The untrust section runs whenever list mode is off, with or without /NODODROOT.
            Console.WriteLine("Untrusting the Non-DoD used cross-certificates...")
            ' In this section each pair makes the LocalMachine call first, the reverse of the DoD
            ' root imports above.
            Console.WriteLine()

            ' This section makes eight pairs of calls, sixteen in all. The third argument is a
            ' different label for each pair, and each call is wrapped on its own.
            Try
                ' Each cross-certificate in this section goes into the Disallowed store of both
                ' locations, in its own Try, so a denied LocalMachine write does not stop the
                ' CurrentUser one. These imports run whenever list mode is off, whether or not the
                ' certificate was found above. /FORCE is passed to them too, not only to the root
                ' imports.
                addB64toStore("MIIFFzCCA/+gAwIBAgICA3gwDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xMzEwMTAxMzE1NDBaFw0xNjEwMDkxMzE1NDBaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAwCzB9o07rP8/PNZxvrh0IgfscEEV/KtA4weqwcPYn/7aTDq/P8jYKHtLNgHArEUlw9IOCo+FGGQQPRoTcCpvjtfcjZOzQQ84Ic2tq8I9KgXTVxE3Dc2MUfmT48xGSSGOFLTNyxQ+OM1yMe6rEvJl6jQuVl3/7mN1y226kTT8nvP0LRy+UMRC31mI/2qz+qhsPctWcXEFlrufgOWARVlnQbDrw61gpIB1BhecDvRD4JkOG/t/9bPMsoGCsf0ywbi+QaRktWA6WlEwjM7eQSwZR1xJEGS5dKmHQa99brrBuKG/ZTE6BGf5tbuOkooAY7ix5ow4X4P/UNU7ol1rshDMYwIDAQABo4IB0jCCAc4wHQYDVR0OBBYEFEl0uwxeunr+AlTve6DGlcYJgHCWMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMA4GA1UdDwEB/wQEAwIBBjBKBgNVHSAEQzBBMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsRMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwfAYIKwYBBQUHAQEEcDBuMEoGCCsGAQUFBzAChj5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0ExX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTJfSUIucDdjMA8GA1UdEwEB/wQFMAMBAf8wDAYDVR0kBAUwA4ABADBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwDQYJKoZIhvcNAQEFBQADggEBAG1BFozJSeFmrgahR1v0wBTKnmTX6kmniK5O66xG6BXl3tS/ruOLl7aaN3xUAKYT8smCWuz8xWHALWPTPOvPLpBXl7sqk/QhunwlW76EkYvo+s0Yxytgmf5ztWkZGzfvVRzWiKaQr3NYVZ5B3+tWBPhCVXGwu9diIj/BElv9zJChmy7Ll7BCGO8okuPczT4C9MWuw72jd/aVnRiMrrv9IlVN2jl5fOAYqgwTQzDlYmMQcWssknnTZUzMVhAypiqa17Mn0P+gVu0O/w4EimF7J/aJ+eU13lZJG7RZ7RG1Cm4gnoBlKjtNNzotSgjx4/vczEQHpYnnWZks+po7pSqpJxo=", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA-DoDRootCA2", force)
            Catch
                ' A failure in any Disallowed write counts as a removal error. On a non-elevated
                ' run, a refused LocalMachine write therefore leads to exit code 1.
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' The CurrentUser twin passes the same encoded text and label, with only the
                ' location changed.
                addB64toStore("MIIFFzCCA/+gAwIBAgICA3gwDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xMzEwMTAxMzE1NDBaFw0xNjEwMDkxMzE1NDBaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAwCzB9o07rP8/PNZxvrh0IgfscEEV/KtA4weqwcPYn/7aTDq/P8jYKHtLNgHArEUlw9IOCo+FGGQQPRoTcCpvjtfcjZOzQQ84Ic2tq8I9KgXTVxE3Dc2MUfmT48xGSSGOFLTNyxQ+OM1yMe6rEvJl6jQuVl3/7mN1y226kTT8nvP0LRy+UMRC31mI/2qz+qhsPctWcXEFlrufgOWARVlnQbDrw61gpIB1BhecDvRD4JkOG/t/9bPMsoGCsf0ywbi+QaRktWA6WlEwjM7eQSwZR1xJEGS5dKmHQa99brrBuKG/ZTE6BGf5tbuOkooAY7ix5ow4X4P/UNU7ol1rshDMYwIDAQABo4IB0jCCAc4wHQYDVR0OBBYEFEl0uwxeunr+AlTve6DGlcYJgHCWMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMA4GA1UdDwEB/wQEAwIBBjBKBgNVHSAEQzBBMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsRMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwfAYIKwYBBQUHAQEEcDBuMEoGCCsGAQUFBzAChj5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0ExX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTJfSUIucDdjMA8GA1UdEwEB/wQFMAMBAf8wDAYDVR0kBAUwA4ABADBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwDQYJKoZIhvcNAQEFBQADggEBAG1BFozJSeFmrgahR1v0wBTKnmTX6kmniK5O66xG6BXl3tS/ruOLl7aaN3xUAKYT8smCWuz8xWHALWPTPOvPLpBXl7sqk/QhunwlW76EkYvo+s0Yxytgmf5ztWkZGzfvVRzWiKaQr3NYVZ5B3+tWBPhCVXGwu9diIj/BElv9zJChmy7Ll7BCGO8okuPczT4C9MWuw72jd/aVnRiMrrv9IlVN2jl5fOAYqgwTQzDlYmMQcWssknnTZUzMVhAypiqa17Mn0P+gVu0O/w4EimF7J/aJ+eU13lZJG7RZ7RG1Cm4gnoBlKjtNNzotSgjx4/vczEQHpYnnWZks+po7pSqpJxo=", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA-DoDRootCA2", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            ' The next pair has its own label and encoded text. The pairs do not depend on each
            ' other, so a failure in one never skips the next.
            Try
                addB64toStore("MIIFFzCCA/+gAwIBAgICCKswDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xOTA4MjcxMzI1NTFaFw0yMjA4MjYxMzI1NTFaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAwCzB9o07rP8/PNZxvrh0IgfscEEV/KtA4weqwcPYn/7aTDq/P8jYKHtLNgHArEUlw9IOCo+FGGQQPRoTcCpvjtfcjZOzQQ84Ic2tq8I9KgXTVxE3Dc2MUfmT48xGSSGOFLTNyxQ+OM1yMe6rEvJl6jQuVl3/7mN1y226kTT8nvP0LRy+UMRC31mI/2qz+qhsPctWcXEFlrufgOWARVlnQbDrw61gpIB1BhecDvRD4JkOG/t/9bPMsoGCsf0ywbi+QaRktWA6WlEwjM7eQSwZR1xJEGS5dKmHQa99brrBuKG/ZTE6BGf5tbuOkooAY7ix5ow4X4P/UNU7ol1rshDMYwIDAQABo4IB0jCCAc4wHQYDVR0OBBYEFEl0uwxeunr+AlTve6DGlcYJgHCWMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMA4GA1UdDwEB/wQEAwIBBjBKBgNVHSAEQzBBMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsRMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwfAYIKwYBBQUHAQEEcDBuMEoGCCsGAQUFBzAChj5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0ExX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTJfSUIucDdjMA8GA1UdEwEB/wQFMAMBAf8wDAYDVR0kBAUwA4ABADBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwDQYJKoZIhvcNAQEFBQADggEBABj3xoY9VHfG6LbkCyGWJW4Ju17Wt6AleL1YwXIl0UoQpy6sTjBn4zDkf0VV0cULagFsiUQuWivnbL5PRDq34GuDFOPkwbDoihPV5zKEHmDBjwjUdFWEyp85jl0tdxJI5/2GcGbvqMKknyp+WjLzZKoyi8jOLRZMrglCcxeH3kOJ6AGLCm+FBSUeFEBhUPvl+HH2gYDBq7g0+t/mi1LpdK5RdEOo34x48o3IMfcmKaZ1lOwzERHuZ3EFYXALmiCECvPQ+fGFMSbcZE0sGSGfCYYSLLJWBuoK8wuPgU3I1mjA/sEVH+vcJs2CraoQfc2v6YRn/xMLzszKL8Tif0r5PlM=", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA-DoDRootCA2-Aug2019", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' As in every pair, the CurrentUser write is attempted even when the LocalMachine
                ' write above failed.
                addB64toStore("MIIFFzCCA/+gAwIBAgICCKswDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xOTA4MjcxMzI1NTFaFw0yMjA4MjYxMzI1NTFaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAyMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAwCzB9o07rP8/PNZxvrh0IgfscEEV/KtA4weqwcPYn/7aTDq/P8jYKHtLNgHArEUlw9IOCo+FGGQQPRoTcCpvjtfcjZOzQQ84Ic2tq8I9KgXTVxE3Dc2MUfmT48xGSSGOFLTNyxQ+OM1yMe6rEvJl6jQuVl3/7mN1y226kTT8nvP0LRy+UMRC31mI/2qz+qhsPctWcXEFlrufgOWARVlnQbDrw61gpIB1BhecDvRD4JkOG/t/9bPMsoGCsf0ywbi+QaRktWA6WlEwjM7eQSwZR1xJEGS5dKmHQa99brrBuKG/ZTE6BGf5tbuOkooAY7ix5ow4X4P/UNU7ol1rshDMYwIDAQABo4IB0jCCAc4wHQYDVR0OBBYEFEl0uwxeunr+AlTve6DGlcYJgHCWMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMA4GA1UdDwEB/wQEAwIBBjBKBgNVHSAEQzBBMAsGCWCGSAFlAgELBTALBglghkgBZQIBCwkwCwYJYIZIAWUCAQsRMAsGCWCGSAFlAgELEjALBglghkgBZQIBCxMwfAYIKwYBBQUHAQEEcDBuMEoGCCsGAQUFBzAChj5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0ExX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTJfSUIucDdjMA8GA1UdEwEB/wQFMAMBAf8wDAYDVR0kBAUwA4ABADBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwDQYJKoZIhvcNAQEFBQADggEBABj3xoY9VHfG6LbkCyGWJW4Ju17Wt6AleL1YwXIl0UoQpy6sTjBn4zDkf0VV0cULagFsiUQuWivnbL5PRDq34GuDFOPkwbDoihPV5zKEHmDBjwjUdFWEyp85jl0tdxJI5/2GcGbvqMKknyp+WjLzZKoyi8jOLRZMrglCcxeH3kOJ6AGLCm+FBSUeFEBhUPvl+HH2gYDBq7g0+t/mi1LpdK5RdEOo34x48o3IMfcmKaZ1lOwzERHuZ3EFYXALmiCECvPQ+fGFMSbcZE0sGSGfCYYSLLJWBuoK8wuPgU3I1mjA/sEVH+vcJs2CraoQfc2v6YRn/xMLzszKL8Tif0r5PlM=", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA-DoDRootCA2-Aug2019", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            'CCEB DoDRoot CA 2 CROSS CERT

            Try
                ' The CCEB pair follows the same pattern: LocalMachine, then CurrentUser, each in
                ' its own Try.
                addB64toStore("MIIFLjCCBBagAwIBAgIBTjANBgkqhkiG9w0BAQUFADB0MQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEvMC0GA1UEAxMmVVMgRG9EIENDRUIgSW50ZXJvcGVyYWJpbGl0eSBSb290IENBIDEwHhcNMTMwNTAxMTI1MzMxWhcNMTYwNTAxMTI1MzMxWjBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBAMAswfaNO6z/PzzWcb64dCIH7HBBFfyrQOMHqsHD2J/+2kw6vz/I2Ch7SzYBwKxFJcPSDgqPhRhkED0aE3Aqb47X3I2Ts0EPOCHNravCPSoF01cRNw3NjFH5k+PMRkkhjhS0zcsUPjjNcjHuqxLyZeo0LlZd/+5jdcttupE0/J7z9C0cvlDEQt9ZiP9qs/qobD3LVnFxBZa7n4DlgEVZZ0Gw68OtYKSAdQYXnA70Q+CZDhv7f/WzzLKBgrH9MsG4vkGkZLVgOlpRMIzO3kEsGUdcSRBkuXSph0GvfW66wbihv2UxOgRn+bW7jpKKAGO4seaMOF+D/1DVO6Jda7IQzGMCAwEAAaOCAeIwggHeMB8GA1UdIwQYMBaAFJcYX6t7sKzkg7lQY9Vhi0yAAU0hMB0GA1UdDgQWBBRJdLsMXrp6/gJU73ugxpXGCYBwljAOBgNVHQ8BAf8EBAMCAQYwSgYDVR0gBEMwQTALBglghkgBZQIBCwUwCwYJYIZIAWUCAQsJMAsGCWCGSAFlAgELETALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMA8GA1UdEwEB/wQFMAMBAf8wDwYDVR0kAQH/BAUwA4ABADBNBgNVHR8ERjBEMEKgQKA+hjxodHRwOi8vY3JsLmRpc2EubWlsL2NybC9VU0RPRENDRUJJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwgYIGCCsGAQUFBwEBBHYwdDBQBggrBgEFBQcwAoZEaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9VU0RPRENDRUJJTlRFUk9QRVJBQklMSVRZUk9PVENBMV9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMEoGCCsGAQUFBwELBD4wPDA6BggrBgEFBQcwBYYuaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWRieS9ET0RST09UQ0EyX0lCLnA3YzANBgkqhkiG9w0BAQUFAAOCAQEANJbOo9qCE1A8IM+AFtrD9s8/JcQYOI8c8YrsBkXrnzBbG75/Fn7Ga3M01JWxECuDLBjoUIdSAT3yGHMYIDzZZUFy7JrX6gWDD04ao4cDk9K9Ughw6UDymReyLxjJ9qOVwKPXEYiOeDMS+08NXAXUady3JXjn9w50oeI6MwqjQ6tDl7wCStTSuaA6jaG+Csu5BcQlNSO7pWIRU/rqkABnLwV83sEDqjhQFt518UjZdaN8ZTySrt7uVdIWunVcXyMEJ2yLkRb28lgg+VwAdyG6ipEGkgditnWHsNwwvgvCs/4YGpUo980Gbs6B9lpWatBy9XGhgnYsK08PhLOfmHeBig==", StoreName.Disallowed, StoreLocation.LocalMachine, "CCEB-DoDRootCA2", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' The label here matches the LocalMachine call just above.
                addB64toStore("MIIFLjCCBBagAwIBAgIBTjANBgkqhkiG9w0BAQUFADB0MQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEvMC0GA1UEAxMmVVMgRG9EIENDRUIgSW50ZXJvcGVyYWJpbGl0eSBSb290IENBIDEwHhcNMTMwNTAxMTI1MzMxWhcNMTYwNTAxMTI1MzMxWjBbMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNEb0QxDDAKBgNVBAsTA1BLSTEWMBQGA1UEAxMNRG9EIFJvb3QgQ0EgMjCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBAMAswfaNO6z/PzzWcb64dCIH7HBBFfyrQOMHqsHD2J/+2kw6vz/I2Ch7SzYBwKxFJcPSDgqPhRhkED0aE3Aqb47X3I2Ts0EPOCHNravCPSoF01cRNw3NjFH5k+PMRkkhjhS0zcsUPjjNcjHuqxLyZeo0LlZd/+5jdcttupE0/J7z9C0cvlDEQt9ZiP9qs/qobD3LVnFxBZa7n4DlgEVZZ0Gw68OtYKSAdQYXnA70Q+CZDhv7f/WzzLKBgrH9MsG4vkGkZLVgOlpRMIzO3kEsGUdcSRBkuXSph0GvfW66wbihv2UxOgRn+bW7jpKKAGO4seaMOF+D/1DVO6Jda7IQzGMCAwEAAaOCAeIwggHeMB8GA1UdIwQYMBaAFJcYX6t7sKzkg7lQY9Vhi0yAAU0hMB0GA1UdDgQWBBRJdLsMXrp6/gJU73ugxpXGCYBwljAOBgNVHQ8BAf8EBAMCAQYwSgYDVR0gBEMwQTALBglghkgBZQIBCwUwCwYJYIZIAWUCAQsJMAsGCWCGSAFlAgELETALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMA8GA1UdEwEB/wQFMAMBAf8wDwYDVR0kAQH/BAUwA4ABADBNBgNVHR8ERjBEMEKgQKA+hjxodHRwOi8vY3JsLmRpc2EubWlsL2NybC9VU0RPRENDRUJJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwgYIGCCsGAQUFBwEBBHYwdDBQBggrBgEFBQcwAoZEaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9VU0RPRENDRUJJTlRFUk9QRVJBQklMSVRZUk9PVENBMV9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMEoGCCsGAQUFBwELBD4wPDA6BggrBgEFBQcwBYYuaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWRieS9ET0RST09UQ0EyX0lCLnA3YzANBgkqhkiG9w0BAQUFAAOCAQEANJbOo9qCE1A8IM+AFtrD9s8/JcQYOI8c8YrsBkXrnzBbG75/Fn7Ga3M01JWxECuDLBjoUIdSAT3yGHMYIDzZZUFy7JrX6gWDD04ao4cDk9K9Ughw6UDymReyLxjJ9qOVwKPXEYiOeDMS+08NXAXUady3JXjn9w50oeI6MwqjQ6tDl7wCStTSuaA6jaG+Csu5BcQlNSO7pWIRU/rqkABnLwV83sEDqjhQFt518UjZdaN8ZTySrt7uVdIWunVcXyMEJ2yLkRb28lgg+VwAdyG6ipEGkgditnWHsNwwvgvCs/4YGpUo980Gbs6B9lpWatBy9XGhgnYsK08PhLOfmHeBig==", StoreName.Disallowed, StoreLocation.CurrentUser, "CCEB-DoDRootCA2", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try
            'New CCEB crosscert
            Try
                ' This is another CCEB pair with its own label. It is imported unconditionally,
                ' like the rest of this section.
                addB64toStore("MIIFLzCCBBegAwIBAgICAvowDQYJKoZIhvcNAQEFBQAwdDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxLzAtBgNVBAMTJlVTIERvRCBDQ0VCIEludGVyb3BlcmFiaWxpdHkgUm9vdCBDQSAxMB4XDTE2MDMwODE1MDgzOVoXDTE5MDMwOTE1MDgzOVowWzELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxFjAUBgNVBAMTDURvRCBSb290IENBIDIwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQDALMH2jTus/z881nG+uHQiB+xwQRX8q0DjB6rBw9if/tpMOr8/yNgoe0s2AcCsRSXD0g4Kj4UYZBA9GhNwKm+O19yNk7NBDzghza2rwj0qBdNXETcNzYxR+ZPjzEZJIY4UtM3LFD44zXIx7qsS8mXqNC5WXf/uY3XLbbqRNPye8/QtHL5QxELfWYj/arP6qGw9y1ZxcQWWu5+A5YBFWWdBsOvDrWCkgHUGF5wO9EPgmQ4b+3/1s8yygYKx/TLBuL5BpGS1YDpaUTCMzt5BLBlHXEkQZLl0qYdBr31uusG4ob9lMToEZ/m1u46SigBjuLHmjDhfg/9Q1TuiXWuyEMxjAgMBAAGjggHiMIIB3jAfBgNVHSMEGDAWgBSXGF+re7Cs5IO5UGPVYYtMgAFNITAdBgNVHQ4EFgQUSXS7DF66ev4CVO97oMaVxgmAcJYwDgYDVR0PAQH/BAQDAgEGMEoGA1UdIARDMEEwCwYJYIZIAWUCAQsFMAsGCWCGSAFlAgELCTALBglghkgBZQIBCxEwCwYJYIZIAWUCAQsSMAsGCWCGSAFlAgELEzAPBgNVHRMBAf8EBTADAQH/MA8GA1UdJAEB/wQFMAOAAQAwTQYDVR0fBEYwRDBCoECgPoY8aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvVVNET0RDQ0VCSU5URVJPUEVSQUJJTElUWVJPT1RDQTEuY3JsMIGCBggrBgEFBQcBAQR2MHQwUAYIKwYBBQUHMAKGRGh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vVVNET0RDQ0VCSU5URVJPUEVSQUJJTElUWVJPT1RDQTFfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBKBggrBgEFBQcBCwQ+MDwwOgYIKwYBBQUHMAWGLmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkYnkvRE9EUk9PVENBMl9JQi5wN2MwDQYJKoZIhvcNAQEFBQADggEBACAprWEQivHlTm+SPynqtfelx3IqGcpIFa12NVRk7wAFUs7QelhmsOG6PcwSoVxf/KOIRssimSyWRr2mP2U2gbUH+UJzkFqj2YPcdHwpA3Hp2oyM6OUfjdLL09CKZhoXqVzEsC9DKCNWx6loycFxUlwkclCvo1EwetdDRW8lMiSS5T6nXeKQRRZ/XB0TUGEDA8vHekOxXbvHSdVZaQE9HDG5h84ciHrN9N0XJlIsuYYJ9ma2OnXjWkAdJc2gklqenQNyEp2Duz8V2PLoHwKnQLzkM5nxTh1EGldPKBfXkWphp/k9S8AOK9IhtogA0KCaNb/FtZxbL9xIeldld7mGBs8=", StoreName.Disallowed, StoreLocation.LocalMachine, "CCEB-DoDRootCA2-Mar2016", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' Same location order and failure handling as every other pair in this section.
                addB64toStore("MIIFLzCCBBegAwIBAgICAvowDQYJKoZIhvcNAQEFBQAwdDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxLzAtBgNVBAMTJlVTIERvRCBDQ0VCIEludGVyb3BlcmFiaWxpdHkgUm9vdCBDQSAxMB4XDTE2MDMwODE1MDgzOVoXDTE5MDMwOTE1MDgzOVowWzELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxFjAUBgNVBAMTDURvRCBSb290IENBIDIwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQDALMH2jTus/z881nG+uHQiB+xwQRX8q0DjB6rBw9if/tpMOr8/yNgoe0s2AcCsRSXD0g4Kj4UYZBA9GhNwKm+O19yNk7NBDzghza2rwj0qBdNXETcNzYxR+ZPjzEZJIY4UtM3LFD44zXIx7qsS8mXqNC5WXf/uY3XLbbqRNPye8/QtHL5QxELfWYj/arP6qGw9y1ZxcQWWu5+A5YBFWWdBsOvDrWCkgHUGF5wO9EPgmQ4b+3/1s8yygYKx/TLBuL5BpGS1YDpaUTCMzt5BLBlHXEkQZLl0qYdBr31uusG4ob9lMToEZ/m1u46SigBjuLHmjDhfg/9Q1TuiXWuyEMxjAgMBAAGjggHiMIIB3jAfBgNVHSMEGDAWgBSXGF+re7Cs5IO5UGPVYYtMgAFNITAdBgNVHQ4EFgQUSXS7DF66ev4CVO97oMaVxgmAcJYwDgYDVR0PAQH/BAQDAgEGMEoGA1UdIARDMEEwCwYJYIZIAWUCAQsFMAsGCWCGSAFlAgELCTALBglghkgBZQIBCxEwCwYJYIZIAWUCAQsSMAsGCWCGSAFlAgELEzAPBgNVHRMBAf8EBTADAQH/MA8GA1UdJAEB/wQFMAOAAQAwTQYDVR0fBEYwRDBCoECgPoY8aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvVVNET0RDQ0VCSU5URVJPUEVSQUJJTElUWVJPT1RDQTEuY3JsMIGCBggrBgEFBQcBAQR2MHQwUAYIKwYBBQUHMAKGRGh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vVVNET0RDQ0VCSU5URVJPUEVSQUJJTElUWVJPT1RDQTFfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBKBggrBgEFBQcBCwQ+MDwwOgYIKwYBBQUHMAWGLmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkYnkvRE9EUk9PVENBMl9JQi5wN2MwDQYJKoZIhvcNAQEFBQADggEBACAprWEQivHlTm+SPynqtfelx3IqGcpIFa12NVRk7wAFUs7QelhmsOG6PcwSoVxf/KOIRssimSyWRr2mP2U2gbUH+UJzkFqj2YPcdHwpA3Hp2oyM6OUfjdLL09CKZhoXqVzEsC9DKCNWx6loycFxUlwkclCvo1EwetdDRW8lMiSS5T6nXeKQRRZ/XB0TUGEDA8vHekOxXbvHSdVZaQE9HDG5h84ciHrN9N0XJlIsuYYJ9ma2OnXjWkAdJc2gklqenQNyEp2Duz8V2PLoHwKnQLzkM5nxTh1EGldPKBfXkWphp/k9S8AOK9IhtogA0KCaNb/FtZxbL9xIeldld7mGBs8=", StoreName.Disallowed, StoreLocation.CurrentUser, "CCEB-DoDRootCA2-Mar2016", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            'DODRoot3 CCEB crosscert
            Try
                ' This pair and the three that follow all carry labels naming DoD Root CA 3. The
                ' search loop also removes and untrusts any foreign-issued copy of Root CA 3 that
                ' it finds.
                addB64toStore("MIIFFTCCA/2gAwIBAgICAn8wDQYJKoZIhvcNAQELBQAwdDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxLzAtBgNVBAMTJlVTIERvRCBDQ0VCIEludGVyb3BlcmFiaWxpdHkgUm9vdCBDQSAyMB4XDTE5MDgyNzEzMDc1MFoXDTIyMDgyNjEzMDc1MFowWzELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxFjAUBgNVBAMTDURvRCBSb290IENBIDMwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQCp7BRyiuhLcKPaEAOEpvunNg0qOlIWvzAVUoYFRyDPqqbNdcRkbu/xYCPLCmZArrTIaCoAUWhJN+lZMk2VvEMn6UCNOhDOFLxDGKH53sznhXZzXhgaI1u9Px/y7Y0ZzAPRQKSPpyACTCdaeTb2ozchjgBaBhbK01WWbzEpu3IOy+JIUfLUN6Q11m/uF7OxBqsLGYboI20xGyh4ZcXeYlK8wX3r7qBdVAT7sssrsiNUkYJM8L+6dEA7DARFgGdcxeuiV8MafwotvX+53MGZsMgH5AyGNpQ6JS/yfeaXPBuUtJdZBsk65AvZ6un8O3M0b/3nmOTzocKQXxz1Py7XGdN/AgMBAAGjggHIMIIBxDAfBgNVHSMEGDAWgBQWK5Ha4hcMlqtcfd59SPJdqACs5zAdBgNVHQ4EFgQUbIqUonexgHIdgXoWqvLczmbuRcAwDgYDVR0PAQH/BAQDAgEGMDAGA1UdIAQpMCcwCwYJYIZIAWUCAQskMAsGCWCGSAFlAgELJzALBglghkgBZQIBCyowDwYDVR0TAQH/BAUwAwEB/zAPBgNVHSQBAf8EBTADgAEAME0GA1UdHwRGMEQwQqBAoD6GPGh0dHA6Ly9jcmwuZGlzYS5taWwvY3JsL1VTRE9EQ0NFQklOVEVST1BFUkFCSUxJVFlST09UQ0EyLmNybDCBggYIKwYBBQUHAQEEdjB0MFAGCCsGAQUFBzAChkRodHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL1VTRE9EQ0NFQklOVEVST1BFUkFCSUxJVFlST09UQ0EyX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTNfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQA8tBoPK1PtlO9+EibTlUFh4QVxaaY7dY8qJWS1ty8SUAbjEOdjOE/CW7plw6UUBH2wljXWBvQtARijSztMjHdcMQy6LubYhCTuw2HT0Mp8hAOzK9WZnBrvP/d33TwS4l7wM9k/yksErFDmAk2IM1u1Fd3VFnrtUFD3txE7+A3Dcf6XUv6pZkFEjw2h6CCkQSf38khI33WkpO8ex6rvAvkfa/cQaJRqb3c/M7oplyU/3vdFy1Rb+XxsYymf37I9aMF4cMdANP7YpZwCdQ5jWUKQUFutpzPmPEWl2FHEamaWyskATTn3mzE9pd74UysWR72pLeKzVPUc4DrrXsfVCdD9", StoreName.Disallowed, StoreLocation.LocalMachine, "CCEB2-DoDRootCA3-Aug2019", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' The CurrentUser copy of the pair above.
                addB64toStore("MIIFFTCCA/2gAwIBAgICAn8wDQYJKoZIhvcNAQELBQAwdDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxLzAtBgNVBAMTJlVTIERvRCBDQ0VCIEludGVyb3BlcmFiaWxpdHkgUm9vdCBDQSAyMB4XDTE5MDgyNzEzMDc1MFoXDTIyMDgyNjEzMDc1MFowWzELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxFjAUBgNVBAMTDURvRCBSb290IENBIDMwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQCp7BRyiuhLcKPaEAOEpvunNg0qOlIWvzAVUoYFRyDPqqbNdcRkbu/xYCPLCmZArrTIaCoAUWhJN+lZMk2VvEMn6UCNOhDOFLxDGKH53sznhXZzXhgaI1u9Px/y7Y0ZzAPRQKSPpyACTCdaeTb2ozchjgBaBhbK01WWbzEpu3IOy+JIUfLUN6Q11m/uF7OxBqsLGYboI20xGyh4ZcXeYlK8wX3r7qBdVAT7sssrsiNUkYJM8L+6dEA7DARFgGdcxeuiV8MafwotvX+53MGZsMgH5AyGNpQ6JS/yfeaXPBuUtJdZBsk65AvZ6un8O3M0b/3nmOTzocKQXxz1Py7XGdN/AgMBAAGjggHIMIIBxDAfBgNVHSMEGDAWgBQWK5Ha4hcMlqtcfd59SPJdqACs5zAdBgNVHQ4EFgQUbIqUonexgHIdgXoWqvLczmbuRcAwDgYDVR0PAQH/BAQDAgEGMDAGA1UdIAQpMCcwCwYJYIZIAWUCAQskMAsGCWCGSAFlAgELJzALBglghkgBZQIBCyowDwYDVR0TAQH/BAUwAwEB/zAPBgNVHSQBAf8EBTADgAEAME0GA1UdHwRGMEQwQqBAoD6GPGh0dHA6Ly9jcmwuZGlzYS5taWwvY3JsL1VTRE9EQ0NFQklOVEVST1BFUkFCSUxJVFlST09UQ0EyLmNybDCBggYIKwYBBQUHAQEEdjB0MFAGCCsGAQUFBzAChkRodHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL1VTRE9EQ0NFQklOVEVST1BFUkFCSUxJVFlST09UQ0EyX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTNfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQA8tBoPK1PtlO9+EibTlUFh4QVxaaY7dY8qJWS1ty8SUAbjEOdjOE/CW7plw6UUBH2wljXWBvQtARijSztMjHdcMQy6LubYhCTuw2HT0Mp8hAOzK9WZnBrvP/d33TwS4l7wM9k/yksErFDmAk2IM1u1Fd3VFnrtUFD3txE7+A3Dcf6XUv6pZkFEjw2h6CCkQSf38khI33WkpO8ex6rvAvkfa/cQaJRqb3c/M7oplyU/3vdFy1Rb+XxsYymf37I9aMF4cMdANP7YpZwCdQ5jWUKQUFutpzPmPEWl2FHEamaWyskATTn3mzE9pd74UysWR72pLeKzVPUc4DrrXsfVCdD9", StoreName.Disallowed, StoreLocation.CurrentUser, "CCEB2-DoDRootCA3-Aug2019", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            ' IRCA2-DoDRootCA3
            ' crosscert between DoDRootCA3 and "DoD Interoperability Root CA 2"
            Try
                ' The IRCA2 pairs follow. Each is written to both Disallowed stores whether or not
                ' a matching certificate was seen during the search.
                addB64toStore("MIIFHDCCBASgAwIBAgICAo8wDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xNTA5MjMxNjM3MjVaFw0xODA5MjMxNjM3MjVaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo4IB1zCCAdMwHwYDVR0jBBgwFoAU//iuE4uSK3mSQaN2XCyBnprFnHgwHQYDVR0OBBYEFGyKlKJ3sYByHYF6Fqry3M5m7kXAMA8GA1UdEwEB/wQFMAMBAf8wDgYDVR0PAQH/BAQDAgEGMEcGA1UdHwRAMD4wPKA6oDiGNmh0dHA6Ly9jcmwuZGlzYS5taWwvY3JsL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0EyLmNybDB8BggrBgEFBQcBAQRwMG4wSgYIKwYBBQUHMAKGPmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBMBgNVHSAERTBDMAsGCWCGSAFlAgELJDALBglghkgBZQIBCycwCwYJYIZIAWUCAQsqMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETAPBgNVHSQBAf8EBTADgAEAMEoGCCsGAQUFBwELBD4wPDA6BggrBgEFBQcwBYYuaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWRieS9ET0RST09UQ0EzX0lCLnA3YzANBgkqhkiG9w0BAQsFAAOCAQEAjDCHE6l9+5j8UMqhIIqcEHsMxNcM2U1eNiYk7Stfde2aCrjpbl8goxnvOSQ+nqLhGcWzU/xY5o7KhPrNNZQ4bfLjPgQx3Hvs1fw6LjRGHORQwXTO6fyHiSGmpSein/vwiDrYlaTRuXjQ/cNUGrmNn9+vtmCWjGa7VZLZCFOUyjX044eTKmTjumnRXPMdLnscTzqVwvazvOBAyIPCnj1QAs976/QtsgaYLQdd0wYq3m7hTVcMgbYI5BiYIs5ElAC2f66NhFdmQLW2Z5VnQVNLi+k/5yjpsoDdfdl8iUAuVeFFX9VHapu2NAOXXjKl7D4C1kmlyU+FIdj4Dp+oLWwC8A==", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA2-DoDRootCA3", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' The CurrentUser copy, with the same label as the LocalMachine call above.
                addB64toStore("MIIFHDCCBASgAwIBAgICAo8wDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xNTA5MjMxNjM3MjVaFw0xODA5MjMxNjM3MjVaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo4IB1zCCAdMwHwYDVR0jBBgwFoAU//iuE4uSK3mSQaN2XCyBnprFnHgwHQYDVR0OBBYEFGyKlKJ3sYByHYF6Fqry3M5m7kXAMA8GA1UdEwEB/wQFMAMBAf8wDgYDVR0PAQH/BAQDAgEGMEcGA1UdHwRAMD4wPKA6oDiGNmh0dHA6Ly9jcmwuZGlzYS5taWwvY3JsL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0EyLmNybDB8BggrBgEFBQcBAQRwMG4wSgYIKwYBBQUHMAKGPmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBMBgNVHSAERTBDMAsGCWCGSAFlAgELJDALBglghkgBZQIBCycwCwYJYIZIAWUCAQsqMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETAPBgNVHSQBAf8EBTADgAEAMEoGCCsGAQUFBwELBD4wPDA6BggrBgEFBQcwBYYuaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWRieS9ET0RST09UQ0EzX0lCLnA3YzANBgkqhkiG9w0BAQsFAAOCAQEAjDCHE6l9+5j8UMqhIIqcEHsMxNcM2U1eNiYk7Stfde2aCrjpbl8goxnvOSQ+nqLhGcWzU/xY5o7KhPrNNZQ4bfLjPgQx3Hvs1fw6LjRGHORQwXTO6fyHiSGmpSein/vwiDrYlaTRuXjQ/cNUGrmNn9+vtmCWjGa7VZLZCFOUyjX044eTKmTjumnRXPMdLnscTzqVwvazvOBAyIPCnj1QAs976/QtsgaYLQdd0wYq3m7hTVcMgbYI5BiYIs5ElAC2f66NhFdmQLW2Z5VnQVNLi+k/5yjpsoDdfdl8iUAuVeFFX9VHapu2NAOXXjKl7D4C1kmlyU+FIdj4Dp+oLWwC8A==", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA2-DoDRootCA3", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            ' IRCA-DoDRootCA3-Feb2016
            ' Expired 2/17/2019
            'crosscert replacement between DoDRootCA3 and "DoD Interoperability Root CA 2"
            Try
                ' This pair uses its own label. The failure flags are set in the same way as for
                ' every pair.
                addB64toStore("MIIFKjCCBBKgAwIBAgICAuwwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xNjAyMTcxNDMyMTFaFw0xOTAyMTcxNDMyMTFaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo4IB5TCCAeEwHwYDVR0jBBgwFoAU//iuE4uSK3mSQaN2XCyBnprFnHgwHQYDVR0OBBYEFGyKlKJ3sYByHYF6Fqry3M5m7kXAMA8GA1UdEwEB/wQFMAMBAf8wDgYDVR0PAQH/BAQDAgEGMEcGA1UdHwRAMD4wPKA6oDiGNmh0dHA6Ly9jcmwuZGlzYS5taWwvY3JsL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0EyLmNybDB8BggrBgEFBQcBAQRwMG4wSgYIKwYBBQUHMAKGPmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBaBgNVHSAEUzBRMAsGCWCGSAFlAgELJDALBglghkgBZQIBCycwCwYJYIZIAWUCAQsqMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETAMBgpghkgBZQMCAQMnMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTNfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQB39u8HJY3lhWAFajmD+xzE2m/XkXgNFsvZpm03lB3HRHHR6UGP0rsFAlJ1RwoQhM5N5+QEXUIeITnFiOMKtlAFMT+P0IxWddRDPv7fHE2Gl3DnImI/QHaWZoZBjxcBKTC3CqefaqJBvoin+ll1L/Pe5qTw9CxgZQ90xWVctL3Sx+cz2HQW0v+pKceN0McjBDrp6xtvmlkkPoZf5Z4NrMMsa8BkMAHrE12qp/Yxnoj9Kdu65VSmhsIejjR3AuofbMz2C4PmJ4uwSoiSXDo5EIvJSMnjGzQeQUNuld6wx5fwpeKTDN5q33Kdvj7uTGKcELDtK/vGlfhKJB6OKRvck/Xk", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA2-DoDRootCA3-Feb2016", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' The CurrentUser write is independent of the LocalMachine result above.
                addB64toStore("MIIFKjCCBBKgAwIBAgICAuwwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xNjAyMTcxNDMyMTFaFw0xOTAyMTcxNDMyMTFaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo4IB5TCCAeEwHwYDVR0jBBgwFoAU//iuE4uSK3mSQaN2XCyBnprFnHgwHQYDVR0OBBYEFGyKlKJ3sYByHYF6Fqry3M5m7kXAMA8GA1UdEwEB/wQFMAMBAf8wDgYDVR0PAQH/BAQDAgEGMEcGA1UdHwRAMD4wPKA6oDiGNmh0dHA6Ly9jcmwuZGlzYS5taWwvY3JsL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0EyLmNybDB8BggrBgEFBQcBAQRwMG4wSgYIKwYBBQUHMAKGPmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBaBgNVHSAEUzBRMAsGCWCGSAFlAgELJDALBglghkgBZQIBCycwCwYJYIZIAWUCAQsqMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETAMBgpghkgBZQMCAQMnMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTNfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQB39u8HJY3lhWAFajmD+xzE2m/XkXgNFsvZpm03lB3HRHHR6UGP0rsFAlJ1RwoQhM5N5+QEXUIeITnFiOMKtlAFMT+P0IxWddRDPv7fHE2Gl3DnImI/QHaWZoZBjxcBKTC3CqefaqJBvoin+ll1L/Pe5qTw9CxgZQ90xWVctL3Sx+cz2HQW0v+pKceN0McjBDrp6xtvmlkkPoZf5Z4NrMMsa8BkMAHrE12qp/Yxnoj9Kdu65VSmhsIejjR3AuofbMz2C4PmJ4uwSoiSXDo5EIvJSMnjGzQeQUNuld6wx5fwpeKTDN5q33Kdvj7uTGKcELDtK/vGlfhKJB6OKRvck/Xk", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA2-DoDRootCA3-Feb2016", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            ' IRCA-DoDRootCA3-Jan2019
            ' Expires 1/22/2022
            Try
                ' This is the last unconditional pair. After it, only /ECA can bring more imports.
                addB64toStore("MIIFKjCCBBKgAwIBAgICBWYwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xOTAxMjIxNTIyNTZaFw0yMjAxMjIxNTIyNTZaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo4IB5TCCAeEwHwYDVR0jBBgwFoAU//iuE4uSK3mSQaN2XCyBnprFnHgwDwYDVR0TAQH/BAUwAwEB/zAOBgNVHQ8BAf8EBAMCAQYwRwYDVR0fBEAwPjA8oDqgOIY2aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTIuY3JsMB0GA1UdDgQWBBRsipSid7GAch2Behaq8tzOZu5FwDB8BggrBgEFBQcBAQRwMG4wSgYIKwYBBQUHMAKGPmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBaBgNVHSAEUzBRMAsGCWCGSAFlAgELJDALBglghkgBZQIBCycwCwYJYIZIAWUCAQsqMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETAMBgpghkgBZQMCAQMnMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTNfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQAUo+3yHXSh8j5yBbpTAr7dqhSQDFjxRk0Sq+nL62ceChhTmEvzAKWK441/JPNF8VCO9xG80TBm2ngxL4R0wXahxG177YQ9h+ZYd1meye6+Ly1VP8B9XSk++f4zDMlxB1pWMgDnUE/h/MHO5w7zxuqGxOZpqTBtSh0P+7qQfLVy68MoM3qHxAQ7JC9pEyRZ4MHlKNRHO8XgiEKK5MZJAjhynCzbQMGUlayQkSMUuhIRwV6cEk1Z2dikykwfepCAtkQcqlnwPxqk+l3t4Ejr4FNObkToY84Xh/3YaNw5Efw6CpRH9nIb7WxSfMxlx7U0+HfI2oVixbQ55MKJGpZy6VSe", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA2-DoDRootCA3-Jan2019", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            Try
                ' A failure here, like every Disallowed failure, sets both flags.
                addB64toStore("MIIFKjCCBBKgAwIBAgICBWYwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xOTAxMjIxNTIyNTZaFw0yMjAxMjIxNTIyNTZaMFsxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0RvRDEMMAoGA1UECxMDUEtJMRYwFAYDVQQDEw1Eb0QgUm9vdCBDQSAzMIIBIjANBgkqhkiG9w0BAQEFAAOCAQ8AMIIBCgKCAQEAqewUcoroS3Cj2hADhKb7pzYNKjpSFr8wFVKGBUcgz6qmzXXEZG7v8WAjywpmQK60yGgqAFFoSTfpWTJNlbxDJ+lAjToQzhS8Qxih+d7M54V2c14YGiNbvT8f8u2NGcwD0UCkj6cgAkwnWnk29qM3IY4AWgYWytNVlm8xKbtyDsviSFHy1DekNdZv7hezsQarCxmG6CNtMRsoeGXF3mJSvMF96+6gXVQE+7LLK7IjVJGCTPC/unRAOwwERYBnXMXrolfDGn8KLb1/udzBmbDIB+QMhjaUOiUv8n3mlzwblLSXWQbJOuQL2erp/DtzNG/955jk86HCkF8c9T8u1xnTfwIDAQABo4IB5TCCAeEwHwYDVR0jBBgwFoAU//iuE4uSK3mSQaN2XCyBnprFnHgwDwYDVR0TAQH/BAUwAwEB/zAOBgNVHQ8BAf8EBAMCAQYwRwYDVR0fBEAwPjA8oDqgOIY2aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTIuY3JsMB0GA1UdDgQWBBRsipSid7GAch2Behaq8tzOZu5FwDB8BggrBgEFBQcBAQRwMG4wSgYIKwYBBQUHMAKGPmh0dHA6Ly9jcmwuZGlzYS5taWwvaXNzdWVkdG8vRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTJfSVQucDdjMCAGCCsGAQUFBzABhhRodHRwOi8vb2NzcC5kaXNhLm1pbDBaBgNVHSAEUzBRMAsGCWCGSAFlAgELJDALBglghkgBZQIBCycwCwYJYIZIAWUCAQsqMAwGCmCGSAFlAwIBAw0wDAYKYIZIAWUDAgEDETAMBgpghkgBZQMCAQMnMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0RPRFJPT1RDQTNfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQAUo+3yHXSh8j5yBbpTAr7dqhSQDFjxRk0Sq+nL62ceChhTmEvzAKWK441/JPNF8VCO9xG80TBm2ngxL4R0wXahxG177YQ9h+ZYd1meye6+Ly1VP8B9XSk++f4zDMlxB1pWMgDnUE/h/MHO5w7zxuqGxOZpqTBtSh0P+7qQfLVy68MoM3qHxAQ7JC9pEyRZ4MHlKNRHO8XgiEKK5MZJAjhynCzbQMGUlayQkSMUuhIRwV6cEk1Z2dikykwfepCAtkQcqlnwPxqk+l3t4Ejr4FNObkToY84Xh/3YaNw5Efw6CpRH9nIb7WxSfMxlx7U0+HfI2oVixbQ55MKJGpZy6VSe", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA2-DoDRootCA3-Jan2019", force)
            Catch
                removeErrorOccurred = True
                accessErrorOccurred = True
            End Try

            ''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''
            'ECA POLICY CA and DOD Interoperability POLICY CA 
            ''''''''''''''''''''''''''''''''''''''''
            ''''''''''''''''''''''''''''''''''''''''

            If (ecadisallow = True) Then

                ' The ECA Root 2 import needs both /ECA and the absence of /NODODROOT. Unlike the
                ' DoD roots, LocalMachine is written before CurrentUser.
                If nododroot = False Then


                    Console.WriteLine()
                    ' With /ECA and without /NODODROOT, both ECA roots are imported, four calls in
                    ' all.
                    Console.WriteLine("Adding ECA Root 2 to certitificate stores...")
                    Console.WriteLine()

                    Try
                        ' The ECA Root 2 import reaches LocalMachine first, so on a non-elevated
                        ' run this call is the one expected to throw.
                        addB64toStore("MIIEOjCCAyKgAwIBAgIBBTANBgkqhkiG9w0BAQUFADBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDIwHhcNMDgwNDA0MTQyNDQ5WhcNMjgwMzMwMTQyNDQ5WjBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDIwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQCzkNge75rtbkexRmFGjaNWCJxKMsdF8tKkpGa+fj2XgO/p12vp4MA7jeL4EvoTNaTNWoaLsNAvNIz3Be2Hb6cwF9AWxlhGvZX5VhqI1E4eflgfG6JzFZ1eiwYkE3Y8n2BirbC19OAkwVP32Rw3HeY88PrT8fmhmPE3hdjPAmDwoDiUS1EoCcIX/ECkYXkOtIwbIIJi9eSa1imKNvofgcChETFL/lb92L9RkydZ2vWDPkSk39UgZ+ufAKf73jG2YzEcPfccbAmNf/S6nKh8HwHGgG0BAdg3qP4tfSvCy9bpnLqUjXYW3syBdQR7QXcVZRXJrAC2v+sc3LmNZC3/NdvFAgMBAAGjggEjMIIBHzAdBgNVHQ4EFgQU7eSH0CfEUOaEOvfM9+s6SfxSTiEwDgYDVR0PAQH/BAQDAgGGMA8GA1UdEwEB/wQFMAMBAf8wgdwGCCsGAQUFBwELBIHPMIHMMEMGCCsGAQUFBzAFhjdodHRwOi8vY3JsLmdkcy5kaXNhLm1pbC9nZXRJc3N1ZWRCeT9FQ0ElMjBSb290JTIwQ0ElMjAyMIGEBggrBgEFBQcwBYZ4bGRhcDovL2NybC5nZHMuZGlzYS5taWwvY24lM2RFQ0ElMjBSb290JTIwQ0ElMjAyJTJjb3UlM2RFQ0ElMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y3Jvc3NDZXJ0aWZpY2F0ZVBhaXI7YmluYXJ5MA0GCSqGSIb3DQEBBQUAA4IBAQBKzBvnhYiTI9m5vs+68TWUwUs8E3Bdgy5OfsFWDy3Bfh8N6d3+Apl8YOOGqrmGI8MXfscRD+PQQlajHPNwj7GIkbW8DoklZsg/XzYqDj62Z0CMPUDfp2LgOBj6JG0tI9PAuHRelURUeiGXD1rNw/yVPSIiFd0YYF2FN6lN94H8vUqmWIxPv8dlof/i0zRIGhcBMvKE894FsmRJmDfNIfWogVtkxdp8WLBhYR+twK3tNLaUq8ec7GWXKYWUlDPENSSLPc38Nyq7+qS2G5DylVcXSODvqZ2tAOKxZNlneRGDuZroCzI2ziBn43ptS+peU+UvMEHd+OVUnanXacZ12UVH", StoreName.Root, StoreLocation.LocalMachine, "", force)
                    Catch
                        removeErrorOccurred = True
                        accessErrorOccurred = True
                    End Try

                    Try
                        ' The CurrentUser import runs whatever happened to the LocalMachine one.
                        addB64toStore("MIIEOjCCAyKgAwIBAgIBBTANBgkqhkiG9w0BAQUFADBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDIwHhcNMDgwNDA0MTQyNDQ5WhcNMjgwMzMwMTQyNDQ5WjBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDIwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQCzkNge75rtbkexRmFGjaNWCJxKMsdF8tKkpGa+fj2XgO/p12vp4MA7jeL4EvoTNaTNWoaLsNAvNIz3Be2Hb6cwF9AWxlhGvZX5VhqI1E4eflgfG6JzFZ1eiwYkE3Y8n2BirbC19OAkwVP32Rw3HeY88PrT8fmhmPE3hdjPAmDwoDiUS1EoCcIX/ECkYXkOtIwbIIJi9eSa1imKNvofgcChETFL/lb92L9RkydZ2vWDPkSk39UgZ+ufAKf73jG2YzEcPfccbAmNf/S6nKh8HwHGgG0BAdg3qP4tfSvCy9bpnLqUjXYW3syBdQR7QXcVZRXJrAC2v+sc3LmNZC3/NdvFAgMBAAGjggEjMIIBHzAdBgNVHQ4EFgQU7eSH0CfEUOaEOvfM9+s6SfxSTiEwDgYDVR0PAQH/BAQDAgGGMA8GA1UdEwEB/wQFMAMBAf8wgdwGCCsGAQUFBwELBIHPMIHMMEMGCCsGAQUFBzAFhjdodHRwOi8vY3JsLmdkcy5kaXNhLm1pbC9nZXRJc3N1ZWRCeT9FQ0ElMjBSb290JTIwQ0ElMjAyMIGEBggrBgEFBQcwBYZ4bGRhcDovL2NybC5nZHMuZGlzYS5taWwvY24lM2RFQ0ElMjBSb290JTIwQ0ElMjAyJTJjb3UlM2RFQ0ElMmNvJTNkVS5TLiUyMEdvdmVybm1lbnQlMmNjJTNkVVM/Y3Jvc3NDZXJ0aWZpY2F0ZVBhaXI7YmluYXJ5MA0GCSqGSIb3DQEBBQUAA4IBAQBKzBvnhYiTI9m5vs+68TWUwUs8E3Bdgy5OfsFWDy3Bfh8N6d3+Apl8YOOGqrmGI8MXfscRD+PQQlajHPNwj7GIkbW8DoklZsg/XzYqDj62Z0CMPUDfp2LgOBj6JG0tI9PAuHRelURUeiGXD1rNw/yVPSIiFd0YYF2FN6lN94H8vUqmWIxPv8dlof/i0zRIGhcBMvKE894FsmRJmDfNIfWogVtkxdp8WLBhYR+twK3tNLaUq8ec7GWXKYWUlDPENSSLPc38Nyq7+qS2G5DylVcXSODvqZ2tAOKxZNlneRGDuZroCzI2ziBn43ptS+peU+UvMEHd+OVUnanXacZ12UVH", StoreName.Root, StoreLocation.CurrentUser, "", force)
                    Catch
                        removeErrorOccurred = True
                        accessErrorOccurred = True
                    End Try
                    ' The blank line closes the ECA Root 2 block, whether or not its imports
                    ' succeeded.
                    Console.WriteLine()

                End If


                ' ECA Root 4 is imported under the same two conditions as ECA Root 2, with
                ' LocalMachine first.
                If nododroot = False Then

                    Console.WriteLine()
                    ' ECA Root 4 has its own check of nododroot, equal to the one before ECA Root
                    ' 2, so the two blocks are skipped or run together.
                    Console.WriteLine("Adding ECA Root 4 to certitificate stores...")
                    Console.WriteLine()

                    Try
                        ' Same order as ECA Root 2: LocalMachine, then CurrentUser.
                        addB64toStore("MIIDVzCCAj+gAwIBAgIBATANBgkqhkiG9w0BAQsFADBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDQwHhcNMTIwMzIwMTYxMzA0WhcNMjkxMjMwMTYxMzA0WjBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDQwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQC4cGlXvYBaQcAZ5pXn1IIT3Cw4S4qCyhyIXY5+PAxvZeHauBxxGLbeFAh528aKme36Id1iGAAt8BTMWk53nvLodxQDFMap/bISoGf/Hzd60HCPltdwJA4tnUVePAAT7qA6MRqQIFdl5DAXxskEed0e/6DI71+sACU6Ab+WnASVjq1Ss5Fw9PTsM+EPCBeCuIYKPznR3JA5xz65MymD2QroE+BePQ0lgMRszywugCrQLUBJG8SctvM2KSbsMQBzGs13la3lLEvxFCk26DFc3vVcj3ZbqwHWz+fNJ6v0tHNQQjQlh1daHlSZO5sB6sXdlaOwcrbscKEqqoX68ak4lBUHAgMBAAGjQjBAMB0GA1UdDgQWBBQzW6VvelVgK4FLJhTMeb9KuosyvTAOBgNVHQ8BAf8EBAMCAYYwDwYDVR0TAQH/BAUwAwEB/zANBgkqhkiG9w0BAQsFAAOCAQEAth9heIa+tXpxF4rx10UCFfe6IMXlk2klXhVxOU7B0djoe0O7jRnRwCDf502ril1/gCCNje8CaIrVAJwhtwWs57ePsZRTPblu+PfoglXRKCRlgOUWx7BEC9OEUkMjyNr7XvYBhtk3v/1uuFDIDeY8dPoLbo/yjMPfULefKPiuUByazL52bkra9LUoNaEdcpF2GiDvOshEkMAdBnuwzbjB5rJbT0gVWiOjaskGWnyMiERxiZrnat49Ca/Ry7yVpwhXjlGhMRHTcfCD71DH7nlsOyNj+Jpmbg4pIButJc25uL8b0nNAAMNNrIlk8XOgg4kOGnSYqJQ8tnTslE4CFesxbg==", StoreName.Root, StoreLocation.LocalMachine, "", force)
                    Catch
                        removeErrorOccurred = True
                        accessErrorOccurred = True
                    End Try

                    Try
                        ' The Root-store CurrentUser import, again wrapped on its own.
                        addB64toStore("MIIDVzCCAj+gAwIBAgIBATANBgkqhkiG9w0BAQsFADBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDQwHhcNMTIwMzIwMTYxMzA0WhcNMjkxMjMwMTYxMzA0WjBNMQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0ExFjAUBgNVBAMTDUVDQSBSb290IENBIDQwggEiMA0GCSqGSIb3DQEBAQUAA4IBDwAwggEKAoIBAQC4cGlXvYBaQcAZ5pXn1IIT3Cw4S4qCyhyIXY5+PAxvZeHauBxxGLbeFAh528aKme36Id1iGAAt8BTMWk53nvLodxQDFMap/bISoGf/Hzd60HCPltdwJA4tnUVePAAT7qA6MRqQIFdl5DAXxskEed0e/6DI71+sACU6Ab+WnASVjq1Ss5Fw9PTsM+EPCBeCuIYKPznR3JA5xz65MymD2QroE+BePQ0lgMRszywugCrQLUBJG8SctvM2KSbsMQBzGs13la3lLEvxFCk26DFc3vVcj3ZbqwHWz+fNJ6v0tHNQQjQlh1daHlSZO5sB6sXdlaOwcrbscKEqqoX68ak4lBUHAgMBAAGjQjBAMB0GA1UdDgQWBBQzW6VvelVgK4FLJhTMeb9KuosyvTAOBgNVHQ8BAf8EBAMCAYYwDwYDVR0TAQH/BAUwAwEB/zANBgkqhkiG9w0BAQsFAAOCAQEAth9heIa+tXpxF4rx10UCFfe6IMXlk2klXhVxOU7B0djoe0O7jRnRwCDf502ril1/gCCNje8CaIrVAJwhtwWs57ePsZRTPblu+PfoglXRKCRlgOUWx7BEC9OEUkMjyNr7XvYBhtk3v/1uuFDIDeY8dPoLbo/yjMPfULefKPiuUByazL52bkra9LUoNaEdcpF2GiDvOshEkMAdBnuwzbjB5rJbT0gVWiOjaskGWnyMiERxiZrnat49Ca/Ry7yVpwhXjlGhMRHTcfCD71DH7nlsOyNj+Jpmbg4pIButJc25uL8b0nNAAMNNrIlk8XOgg4kOGnSYqJQ8tnTslE4CFesxbg==", StoreName.Root, StoreLocation.CurrentUser, "", force)
                    Catch
                        removeErrorOccurred = True
                        accessErrorOccurred = True
                    End Try

                    ' The last line of the ECA root block.
                    Console.WriteLine()

                End If


                ' =============================================
                ' untrust some base level certificates
                ' =============================================

                Console.WriteLine()
                ' The ECA untrust imports below depend only on /ECA, so they still run when
                ' /NODODROOT skipped the ECA roots.
                Console.WriteLine("Untrusting the unused ECA cross-certificates...")
                ' This section makes four pairs of Disallowed writes, eight calls, all depending
                ' only on /ECA.
                Console.WriteLine()


                Try

                    ' Each ECA untrust pair writes LocalMachine first, like the non-ECA Disallowed
                    ' pairs.
                    addB64toStore("MIIFizCCBHOgAwIBAgICA4MwDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xMzEwMTgxMzAwMzhaFw0xNjEwMTgxMzAwMzhaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgMjCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALOQ2B7vmu1uR7FGYUaNo1YInEoyx0Xy0qSkZr5+PZeA7+nXa+ngwDuN4vgS+hM1pM1ahouw0C80jPcF7YdvpzAX0BbGWEa9lflWGojUTh5+WB8bonMVnV6LBiQTdjyfYGKtsLX04CTBU/fZHDcd5jzw+tPx+aGY8TeF2M8CYPCgOJRLUSgJwhf8QKRheQ60jBsggmL15JrWKYo2+h+BwKERMUv+Vv3Yv1GTJ1na9YM+RKTf1SBn658Ap/veMbZjMRw99xxsCY1/9LqcqHwfAcaAbQEB2Deo/i19K8LL1umcupSNdhbezIF1BHtBdxVlFcmsALa/6xzcuY1kLf8128UCAwEAAaOCAlQwggJQMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMB0GA1UdDgQWBBTt5IfQJ8RQ5oQ698z36zpJ/FJOITAOBgNVHQ8BAf8EBAMCAQYwIwYDVR0gBBwwGjALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMFQGA1UdIQRNMEswFwYJYIZIAWUCAQsSBgpghkgBZQMCAQwBMBcGCWCGSAFlAgELEwYKYIZIAWUDAgEMAjAXBglghkgBZQIBCxMGCmCGSAFlAwIBDAMwDwYDVR0TAQH/BAUwAwEB/zBOBgNVHR4BAf8ERDBCoD4wPKQ3MDUxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQYABAKEAMA8GA1UdJAEB/wQFMAOAAQAwRwYDVR0fBEAwPjA8oDqgOIY2aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTEuY3JsMHwGCCsGAQUFBwEBBHAwbjBKBggrBgEFBQcwAoY+aHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMV9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMEoGCCsGAQUFBwELBD4wPDA6BggrBgEFBQcwBYYuaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWRieS9FQ0FST09UQ0EyX0lCLnA3YzANBgkqhkiG9w0BAQUFAAOCAQEAl6eUyHg+pgyw7h3Sjsz+17ekE53CRh77xYE0ccFmwhORsmxiJnQ4PAog4QQHwXZ4C93IbxMf3M/lyTcl1MLoNBlz41kIaHcsHFeSP9dAMgRAQRbQI6urX6etUO7M/lAWYigVPNHNZG3wQ9tX11oA6uQuzWVMntcNaLl23sBEXduSPdrW75u9mTcl2EEbGSmfvV7fTwKM3jKVxs+q52W3rOvb2ueJwQEK6AYkjqW4iAf4Kk255i8gCHvOdslZYYjzG9J8BBbd9KLsmlIF+p7JI09rA9u2shC5bLlaLlo4HWza8+Ipy7L9zokI61xmQGT3OlZk+cTWfKD43c/sKwWtzA==", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA-ECARootCA2-2013", force)
                Catch
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                Try

                    ' The CurrentUser copy of the pair above, with the same label.
                    addB64toStore("MIIFizCCBHOgAwIBAgICA4MwDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xMzEwMTgxMzAwMzhaFw0xNjEwMTgxMzAwMzhaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgMjCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALOQ2B7vmu1uR7FGYUaNo1YInEoyx0Xy0qSkZr5+PZeA7+nXa+ngwDuN4vgS+hM1pM1ahouw0C80jPcF7YdvpzAX0BbGWEa9lflWGojUTh5+WB8bonMVnV6LBiQTdjyfYGKtsLX04CTBU/fZHDcd5jzw+tPx+aGY8TeF2M8CYPCgOJRLUSgJwhf8QKRheQ60jBsggmL15JrWKYo2+h+BwKERMUv+Vv3Yv1GTJ1na9YM+RKTf1SBn658Ap/veMbZjMRw99xxsCY1/9LqcqHwfAcaAbQEB2Deo/i19K8LL1umcupSNdhbezIF1BHtBdxVlFcmsALa/6xzcuY1kLf8128UCAwEAAaOCAlQwggJQMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMB0GA1UdDgQWBBTt5IfQJ8RQ5oQ698z36zpJ/FJOITAOBgNVHQ8BAf8EBAMCAQYwIwYDVR0gBBwwGjALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMFQGA1UdIQRNMEswFwYJYIZIAWUCAQsSBgpghkgBZQMCAQwBMBcGCWCGSAFlAgELEwYKYIZIAWUDAgEMAjAXBglghkgBZQIBCxMGCmCGSAFlAwIBDAMwDwYDVR0TAQH/BAUwAwEB/zBOBgNVHR4BAf8ERDBCoD4wPKQ3MDUxCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQYABAKEAMA8GA1UdJAEB/wQFMAOAAQAwRwYDVR0fBEAwPjA8oDqgOIY2aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTEuY3JsMHwGCCsGAQUFBwEBBHAwbjBKBggrBgEFBQcwAoY+aHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMV9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMEoGCCsGAQUFBwELBD4wPDA6BggrBgEFBQcwBYYuaHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWRieS9FQ0FST09UQ0EyX0lCLnA3YzANBgkqhkiG9w0BAQUFAAOCAQEAl6eUyHg+pgyw7h3Sjsz+17ekE53CRh77xYE0ccFmwhORsmxiJnQ4PAog4QQHwXZ4C93IbxMf3M/lyTcl1MLoNBlz41kIaHcsHFeSP9dAMgRAQRbQI6urX6etUO7M/lAWYigVPNHNZG3wQ9tX11oA6uQuzWVMntcNaLl23sBEXduSPdrW75u9mTcl2EEbGSmfvV7fTwKM3jKVxs+q52W3rOvb2ueJwQEK6AYkjqW4iAf4Kk255i8gCHvOdslZYYjzG9J8BBbd9KLsmlIF+p7JI09rA9u2shC5bLlaLlo4HWza8+Ipy7L9zokI61xmQGT3OlZk+cTWfKD43c/sKwWtzA==", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA-ECARootCA2-2013", force)
                Catch
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try


                Try

                    ' A second ECA Root 2 pair with its own label. It is not skipped if the first
                    ' pair failed.
                    addB64toStore("MIIFWjCCBEKgAwIBAgICA8IwDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xNDAxMjgxNDMxMzFaFw0xNzAxMjgxNDMxMzFaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgMjCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALOQ2B7vmu1uR7FGYUaNo1YInEoyx0Xy0qSkZr5+PZeA7+nXa+ngwDuN4vgS+hM1pM1ahouw0C80jPcF7YdvpzAX0BbGWEa9lflWGojUTh5+WB8bonMVnV6LBiQTdjyfYGKtsLX04CTBU/fZHDcd5jzw+tPx+aGY8TeF2M8CYPCgOJRLUSgJwhf8QKRheQ60jBsggmL15JrWKYo2+h+BwKERMUv+Vv3Yv1GTJ1na9YM+RKTf1SBn658Ap/veMbZjMRw99xxsCY1/9LqcqHwfAcaAbQEB2Deo/i19K8LL1umcupSNdhbezIF1BHtBdxVlFcmsALa/6xzcuY1kLf8128UCAwEAAaOCAiMwggIfMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMB0GA1UdDgQWBBTt5IfQJ8RQ5oQ698z36zpJ/FJOITAOBgNVHQ8BAf8EBAMCAQYwTQYDVR0gBEYwRDALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMAwGCmCGSAFlAwIBDAEwDAYKYIZIAWUDAgEMAjAMBgpghkgBZQMCAQwDMA8GA1UdEwEB/wQFMAMBAf8wSQYDVR0eAQH/BD8wPaA7MDmkNzA1MQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0EwDwYDVR0kAQH/BAUwA4ABADBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwfAYIKwYBBQUHAQEEcDBuMEoGCCsGAQUFBzAChj5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0ExX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0VDQVJPT1RDQTJfSUIucDdjMA0GCSqGSIb3DQEBBQUAA4IBAQB89k9XWMdl9Ws5UUOzB3HQccj7/Tr1Ft6HJ+8FpzvAA5MAfAH1WHI9f25oBM740vunnicr48opUzS/aev5XGFKl+epjDqEEqeNgXJabZXIfzraGlus9xiC0DwtIacu4hRD7xQ1oo2iv7Oi5a975iwwrw+ieSEgZOQuX7t5uQOs4j3Ijc9QLSRq0UkUbNrIX3neWcXEaNCpftY+APlTQfKNC/lvtiSWz8tAQpm3DUkVz7tS9ummqH2QXGqceJQ1SaPelEqHE2kaKszLKgnyO9OUyEMpvujsVfxUJXcMvXUZJGhWXhwgBycWsWZ3CaQgvST4jO46TulEaaXy8VC/voq+", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA-ECARootCA2", force)
                Catch
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                Try

                    ' The CurrentUser twin of the pair above.
                    addB64toStore("MIIFWjCCBEKgAwIBAgICA8IwDQYJKoZIhvcNAQEFBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMTAeFw0xNDAxMjgxNDMxMzFaFw0xNzAxMjgxNDMxMzFaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgMjCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALOQ2B7vmu1uR7FGYUaNo1YInEoyx0Xy0qSkZr5+PZeA7+nXa+ngwDuN4vgS+hM1pM1ahouw0C80jPcF7YdvpzAX0BbGWEa9lflWGojUTh5+WB8bonMVnV6LBiQTdjyfYGKtsLX04CTBU/fZHDcd5jzw+tPx+aGY8TeF2M8CYPCgOJRLUSgJwhf8QKRheQ60jBsggmL15JrWKYo2+h+BwKERMUv+Vv3Yv1GTJ1na9YM+RKTf1SBn658Ap/veMbZjMRw99xxsCY1/9LqcqHwfAcaAbQEB2Deo/i19K8LL1umcupSNdhbezIF1BHtBdxVlFcmsALa/6xzcuY1kLf8128UCAwEAAaOCAiMwggIfMB8GA1UdIwQYMBaAFHaGHt/tAMl+FDF8W5SCIUlXvnAHMB0GA1UdDgQWBBTt5IfQJ8RQ5oQ698z36zpJ/FJOITAOBgNVHQ8BAf8EBAMCAQYwTQYDVR0gBEYwRDALBglghkgBZQIBCxIwCwYJYIZIAWUCAQsTMAwGCmCGSAFlAwIBDAEwDAYKYIZIAWUDAgEMAjAMBgpghkgBZQMCAQwDMA8GA1UdEwEB/wQFMAMBAf8wSQYDVR0eAQH/BD8wPaA7MDmkNzA1MQswCQYDVQQGEwJVUzEYMBYGA1UEChMPVS5TLiBHb3Zlcm5tZW50MQwwCgYDVQQLEwNFQ0EwDwYDVR0kAQH/BAUwA4ABADBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMS5jcmwwfAYIKwYBBQUHAQEEcDBuMEoGCCsGAQUFBzAChj5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZHRvL0RPRElOVEVST1BFUkFCSUxJVFlST09UQ0ExX0lULnA3YzAgBggrBgEFBQcwAYYUaHR0cDovL29jc3AuZGlzYS5taWwwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0VDQVJPT1RDQTJfSUIucDdjMA0GCSqGSIb3DQEBBQUAA4IBAQB89k9XWMdl9Ws5UUOzB3HQccj7/Tr1Ft6HJ+8FpzvAA5MAfAH1WHI9f25oBM740vunnicr48opUzS/aev5XGFKl+epjDqEEqeNgXJabZXIfzraGlus9xiC0DwtIacu4hRD7xQ1oo2iv7Oi5a975iwwrw+ieSEgZOQuX7t5uQOs4j3Ijc9QLSRq0UkUbNrIX3neWcXEaNCpftY+APlTQfKNC/lvtiSWz8tAQpm3DUkVz7tS9ummqH2QXGqceJQ1SaPelEqHE2kaKszLKgnyO9OUyEMpvujsVfxUJXcMvXUZJGhWXhwgBycWsWZ3CaQgvST4jO46TulEaaXy8VC/voq+", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA-ECARootCA2", force)
                Catch
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try



                Try

                    ' The ECA Root 4 pairs follow, with the same error handling as the rest of the
                    ' section.
                    addB64toStore("MIIFezCCBGOgAwIBAgICApAwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xNTA5MjMxNjM4NDhaFw0xODA5MjMxNjM4NDhaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgNDCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALhwaVe9gFpBwBnmlefUghPcLDhLioLKHIhdjn48DG9l4dq4HHEYtt4UCHnbxoqZ7foh3WIYAC3wFMxaTnee8uh3FAMUxqn9shKgZ/8fN3rQcI+W13AkDi2dRV48ABPuoDoxGpAgV2XkMBfGyQR53R7/oMjvX6wAJToBv5acBJWOrVKzkXD09Owz4Q8IF4K4hgo/OdHckDnHPrkzKYPZCugT4F49DSWAxGzPLC6AKtAtQEkbxJy28zYpJuwxAHMazXeVreUsS/EUKTboMVze9VyPdlurAdbP580nq/S0c1BCNCWHV1oeVJk7mwHqxd2Vo7BytuxwoSqqhfrxqTiUFQcCAwEAAaOCAkQwggJAMB8GA1UdIwQYMBaAFP/4rhOLkit5kkGjdlwsgZ6axZx4MB0GA1UdDgQWBBQzW6VvelVgK4FLJhTMeb9KuosyvTAOBgNVHQ8BAf8EBAMCAQYwRwYDVR0fBEAwPjA8oDqgOIY2aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTIuY3JsMHwGCCsGAQUFBwEBBHAwbjBKBggrBgEFBQcwAoY+aHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMl9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMGsGA1UdIARkMGIwDAYKYIZIAWUDAgEMBDAMBgpghkgBZQMCAQwFMAwGCmCGSAFlAwIBDAYwDAYKYIZIAWUDAgEMBzAMBgpghkgBZQMCAQwIMAwGCmCGSAFlAwIBDAkwDAYKYIZIAWUDAgEMCjASBgNVHRMBAf8ECDAGAQH/AgEBMEkGA1UdHgEB/wQ/MD2gOzA5pDcwNTELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRUNBMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0VDQVJPT1RDQTRfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQB9+SATZEbRdHzjArMd+TZ5J+yHRivwmH3vNkwITSPgM4xI5vFdYsnSDWZkuIS/BjKwP7Sb28gIvIqFmxbuOOGHjgPm72x/figHB2lPBIWx9CaSZTDZQUniTooeIeDXmOOemGA2WK6L/u77AuaESq9bMwJz3R5kfu7zJQRIi9S8XDOmV/UFJ/kWKX6mbp/ge31jY0C+hKfi1iAKzBbZWZSvs7Z0AB11egijLXNQXq+U7w7w1fKjYr4AGjb901GjDQS+V0HreM7gR+lQVMuuPbYgARwnNJXrM6sBQXW0nb5BgIy4hrupLrY437cJvKwAFdIQdyZ30MFR5w7qYhiLGM/K", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA2-ECARootCA4", force)
                Catch
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                Try

                    ' The CurrentUser copy of the pair above.
                    addB64toStore("MIIFezCCBGOgAwIBAgICApAwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xNTA5MjMxNjM4NDhaFw0xODA5MjMxNjM4NDhaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgNDCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALhwaVe9gFpBwBnmlefUghPcLDhLioLKHIhdjn48DG9l4dq4HHEYtt4UCHnbxoqZ7foh3WIYAC3wFMxaTnee8uh3FAMUxqn9shKgZ/8fN3rQcI+W13AkDi2dRV48ABPuoDoxGpAgV2XkMBfGyQR53R7/oMjvX6wAJToBv5acBJWOrVKzkXD09Owz4Q8IF4K4hgo/OdHckDnHPrkzKYPZCugT4F49DSWAxGzPLC6AKtAtQEkbxJy28zYpJuwxAHMazXeVreUsS/EUKTboMVze9VyPdlurAdbP580nq/S0c1BCNCWHV1oeVJk7mwHqxd2Vo7BytuxwoSqqhfrxqTiUFQcCAwEAAaOCAkQwggJAMB8GA1UdIwQYMBaAFP/4rhOLkit5kkGjdlwsgZ6axZx4MB0GA1UdDgQWBBQzW6VvelVgK4FLJhTMeb9KuosyvTAOBgNVHQ8BAf8EBAMCAQYwRwYDVR0fBEAwPjA8oDqgOIY2aHR0cDovL2NybC5kaXNhLm1pbC9jcmwvRE9ESU5URVJPUEVSQUJJTElUWVJPT1RDQTIuY3JsMHwGCCsGAQUFBwEBBHAwbjBKBggrBgEFBQcwAoY+aHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMl9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMGsGA1UdIARkMGIwDAYKYIZIAWUDAgEMBDAMBgpghkgBZQMCAQwFMAwGCmCGSAFlAwIBDAYwDAYKYIZIAWUDAgEMBzAMBgpghkgBZQMCAQwIMAwGCmCGSAFlAwIBDAkwDAYKYIZIAWUDAgEMCjASBgNVHRMBAf8ECDAGAQH/AgEBMEkGA1UdHgEB/wQ/MD2gOzA5pDcwNTELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRUNBMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0VDQVJPT1RDQTRfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQB9+SATZEbRdHzjArMd+TZ5J+yHRivwmH3vNkwITSPgM4xI5vFdYsnSDWZkuIS/BjKwP7Sb28gIvIqFmxbuOOGHjgPm72x/figHB2lPBIWx9CaSZTDZQUniTooeIeDXmOOemGA2WK6L/u77AuaESq9bMwJz3R5kfu7zJQRIi9S8XDOmV/UFJ/kWKX6mbp/ge31jY0C+hKfi1iAKzBbZWZSvs7Z0AB11egijLXNQXq+U7w7w1fKjYr4AGjb901GjDQS+V0HreM7gR+lQVMuuPbYgARwnNJXrM6sBQXW0nb5BgIy4hrupLrY437cJvKwAFdIQdyZ30MFR5w7qYhiLGM/K", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA2-ECARootCA4", force)
                Catch
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try


                ' The Try around each call is what keeps one failed import from ending the section
                ' early.
                Try

                    ' This call passes the same label as the IRCA2-ECARootCA4 pair above. The two
                    ' pairs differ only in the encoded certificate.
                    addB64toStore("MIIFezCCBGOgAwIBAgICBQUwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xODA3MzExMzUxNDRaFw0yMTA3MzExMzUxNDRaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgNDCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALhwaVe9gFpBwBnmlefUghPcLDhLioLKHIhdjn48DG9l4dq4HHEYtt4UCHnbxoqZ7foh3WIYAC3wFMxaTnee8uh3FAMUxqn9shKgZ/8fN3rQcI+W13AkDi2dRV48ABPuoDoxGpAgV2XkMBfGyQR53R7/oMjvX6wAJToBv5acBJWOrVKzkXD09Owz4Q8IF4K4hgo/OdHckDnHPrkzKYPZCugT4F49DSWAxGzPLC6AKtAtQEkbxJy28zYpJuwxAHMazXeVreUsS/EUKTboMVze9VyPdlurAdbP580nq/S0c1BCNCWHV1oeVJk7mwHqxd2Vo7BytuxwoSqqhfrxqTiUFQcCAwEAAaOCAkQwggJAMB8GA1UdIwQYMBaAFP/4rhOLkit5kkGjdlwsgZ6axZx4MA4GA1UdDwEB/wQEAwIBBjBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMi5jcmwwHQYDVR0OBBYEFDNbpW96VWArgUsmFMx5v0q6izK9MHwGCCsGAQUFBwEBBHAwbjBKBggrBgEFBQcwAoY+aHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMl9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMGsGA1UdIARkMGIwDAYKYIZIAWUDAgEMBDAMBgpghkgBZQMCAQwFMAwGCmCGSAFlAwIBDAYwDAYKYIZIAWUDAgEMBzAMBgpghkgBZQMCAQwIMAwGCmCGSAFlAwIBDAkwDAYKYIZIAWUDAgEMCjASBgNVHRMBAf8ECDAGAQH/AgEBMEkGA1UdHgEB/wQ/MD2gOzA5pDcwNTELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRUNBMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0VDQVJPT1RDQTRfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQAAeyI3VbQj8GPPNnLLHxifbbtpCSfnzkQ0LooVrhV5zBYxYPrYCdGRkMettg8+Bv6FsXeM2E9wgCCejHf4gjFUOhaCn3HCO6CuQ+lmdQjdWKqVPZ/yQoEOTELj2dPUVqoIE9fgZEtXPA4uc5BFnz4MDvqDxEmtAAsaBmFd9BTw2FW1fVfPyeNZRWfpxzC/pEMNYBeUPYuLHmpcRlk2PUqBBCuGOuUEktF4hbE6+btiLG0GO6ny+XO9jT8CYku/ag61HphliNRsc30YE2Py1uzLtdScbJWlNjnuZNsM2vashC9roG+vpI/jo/N9kcf07GH2d43gw9iu45ylvs0RadbW", StoreName.Disallowed, StoreLocation.LocalMachine, "IRCA2-ECARootCA4", force)
                Catch
                    ' The failure flags are set in the same way as for every other pair.
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try

                Try

                    ' This is the last store write of the run. After it come only the summary
                    ' lines and the exit code.
                    addB64toStore("MIIFezCCBGOgAwIBAgICBQUwDQYJKoZIhvcNAQELBQAwbDELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRG9EMQwwCgYDVQQLEwNQS0kxJzAlBgNVBAMTHkRvRCBJbnRlcm9wZXJhYmlsaXR5IFJvb3QgQ0EgMjAeFw0xODA3MzExMzUxNDRaFw0yMTA3MzExMzUxNDRaME0xCzAJBgNVBAYTAlVTMRgwFgYDVQQKEw9VLlMuIEdvdmVybm1lbnQxDDAKBgNVBAsTA0VDQTEWMBQGA1UEAxMNRUNBIFJvb3QgQ0EgNDCCASIwDQYJKoZIhvcNAQEBBQADggEPADCCAQoCggEBALhwaVe9gFpBwBnmlefUghPcLDhLioLKHIhdjn48DG9l4dq4HHEYtt4UCHnbxoqZ7foh3WIYAC3wFMxaTnee8uh3FAMUxqn9shKgZ/8fN3rQcI+W13AkDi2dRV48ABPuoDoxGpAgV2XkMBfGyQR53R7/oMjvX6wAJToBv5acBJWOrVKzkXD09Owz4Q8IF4K4hgo/OdHckDnHPrkzKYPZCugT4F49DSWAxGzPLC6AKtAtQEkbxJy28zYpJuwxAHMazXeVreUsS/EUKTboMVze9VyPdlurAdbP580nq/S0c1BCNCWHV1oeVJk7mwHqxd2Vo7BytuxwoSqqhfrxqTiUFQcCAwEAAaOCAkQwggJAMB8GA1UdIwQYMBaAFP/4rhOLkit5kkGjdlwsgZ6axZx4MA4GA1UdDwEB/wQEAwIBBjBHBgNVHR8EQDA+MDygOqA4hjZodHRwOi8vY3JsLmRpc2EubWlsL2NybC9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMi5jcmwwHQYDVR0OBBYEFDNbpW96VWArgUsmFMx5v0q6izK9MHwGCCsGAQUFBwEBBHAwbjBKBggrBgEFBQcwAoY+aHR0cDovL2NybC5kaXNhLm1pbC9pc3N1ZWR0by9ET0RJTlRFUk9QRVJBQklMSVRZUk9PVENBMl9JVC5wN2MwIAYIKwYBBQUHMAGGFGh0dHA6Ly9vY3NwLmRpc2EubWlsMGsGA1UdIARkMGIwDAYKYIZIAWUDAgEMBDAMBgpghkgBZQMCAQwFMAwGCmCGSAFlAwIBDAYwDAYKYIZIAWUDAgEMBzAMBgpghkgBZQMCAQwIMAwGCmCGSAFlAwIBDAkwDAYKYIZIAWUDAgEMCjASBgNVHRMBAf8ECDAGAQH/AgEBMEkGA1UdHgEB/wQ/MD2gOzA5pDcwNTELMAkGA1UEBhMCVVMxGDAWBgNVBAoTD1UuUy4gR292ZXJubWVudDEMMAoGA1UECxMDRUNBMA8GA1UdJAEB/wQFMAOAAQAwSgYIKwYBBQUHAQsEPjA8MDoGCCsGAQUFBzAFhi5odHRwOi8vY3JsLmRpc2EubWlsL2lzc3VlZGJ5L0VDQVJPT1RDQTRfSUIucDdjMA0GCSqGSIb3DQEBCwUAA4IBAQAAeyI3VbQj8GPPNnLLHxifbbtpCSfnzkQ0LooVrhV5zBYxYPrYCdGRkMettg8+Bv6FsXeM2E9wgCCejHf4gjFUOhaCn3HCO6CuQ+lmdQjdWKqVPZ/yQoEOTELj2dPUVqoIE9fgZEtXPA4uc5BFnz4MDvqDxEmtAAsaBmFd9BTw2FW1fVfPyeNZRWfpxzC/pEMNYBeUPYuLHmpcRlk2PUqBBCuGOuUEktF4hbE6+btiLG0GO6ny+XO9jT8CYku/ag61HphliNRsc30YE2Py1uzLtdScbJWlNjnuZNsM2vashC9roG+vpI/jo/N9kcf07GH2d43gw9iu45ylvs0RadbW", StoreName.Disallowed, StoreLocation.CurrentUser, "IRCA2-ECARootCA4", force)
                Catch
                    removeErrorOccurred = True
                    accessErrorOccurred = True
                End Try


            End If

        End If


        ' =============================================
        Console.WriteLine()
        ' "Finished." is printed in every mode, list mode included. It does not depend on whether
        ' errors occurred.
        Console.WriteLine("Finished.")
        Console.WriteLine()

        ' The exit code is 1 only when a failure set removeErrorOccurred: an untrust or import
        ' that threw, or a removal that failed for a reason other than CryptographicException.
        ' Store open and close problems and denied removals still end with 0.
        If (removeErrorOccurred = True) Then
            ' For example, a non-elevated run whose LocalMachine Disallowed writes are refused
            ' ends here with 1, even if every CurrentUser step succeeded.
            System.Environment.ExitCode = 1
        Else
            ' Both branches assign a value, so the process result is decided here alone.
            System.Environment.ExitCode = 0
        End If

        ' The warning appears for any access problem, including denied removals and failed store
        ' opens that leave the exit code at 0.
        If (accessErrorOccurred = True) Then
            ' The warning follows "Finished." and the exit code decision, so it is the last normal
            ' output before the debug line and the prompt.
            Console.WriteLine()
            Console.WriteLine("WARNING: Administrative privileges are needed to add or remove some of the ")
            Console.WriteLine("certificates on your system. Please rerun with these credentials.")
            Console.WriteLine()
        End If

        ' With /DEBUG the exit code is printed even in list mode, where no step can set
        ' removeErrorOccurred and the value is 0.
        If (debug = True) Then
            ' The exit code is shown after it has been set, so it matches what the process
            ' returns.
            Console.WriteLine("DEBUG: Returning ExitCode " & System.Environment.ExitCode.ToString)
        End If

        ' Prompt the user before closing (if not in silent mode)
        If silent = False Then
            ' The closing pause comes after every message has been written, so nothing is printed
            ' once the user presses ENTER.
            Console.WriteLine()
            Console.WriteLine("Press <ENTER> to continue...")

            ' With /S the tool ends without waiting, which is what unattended runs need.
            Console.In.ReadLine()
        End If
    End Sub
End Module
End Namespace
