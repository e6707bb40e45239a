' Runs the two programs under mono as their users do, each run with its own CurrentUser stores,
' and reads Mono's store folders. The runs go one after another: LocalMachine is one store.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Runner
    Public ReadOnly LocalMachine As String = "/usr/share/.mono/certs"

    ' The programs are built in the configuration of this project, beside it in the solution.
    Private ReadOnly Configuration As String = Path.GetFileName(Path.GetDirectoryName(Path.GetDirectoryName(AppContext.BaseDirectory)))
    Private ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly App As String = Path.Combine(Root, "src", "bin", Configuration, "net48", "App.exe")
    Public ReadOnly RemoveCerts As String = Path.Combine(Root, "src", "RemoveCerts", "bin", Configuration, "net48", "RemoveCerts.exe")

    ' A fresh folder for XDG_CONFIG_HOME: empty CurrentUser stores under .mono/certs.
    Public Function NewUser() As String
        Return Directory.CreateTempSubdirectory("certs-").FullName
    End Function

    Public Function UserStore(user As String, folder As String) As String
        Return Path.Combine(user, ".mono", "certs", folder)
    End Function

    ' Runs exe with a closed standard input and returns its exit code and all it printed.
    Public Function Run(exe As String, user As String, ParamArray args() As String) As (Code As Integer, Output As String)
        Return RunIn(Nothing, exe, user, args)
    End Function

    ' The same, with LANG set to language unless it is Nothing.
    Public Function RunIn(language As String, exe As String, user As String, ParamArray args() As String) As (Code As Integer, Output As String)
        Dim start As New ProcessStartInfo("mono") With {.RedirectStandardInput = True, .RedirectStandardOutput = True}
        If language IsNot Nothing Then start.Environment("LANG") = language
        start.ArgumentList.Add(exe)
        For Each arg In args
            start.ArgumentList.Add(arg)
        Next
        start.Environment("XDG_CONFIG_HOME") = user
        Using process = System.Diagnostics.Process.Start(start)
            process.StandardInput.Close()
            Dim output = process.StandardOutput.ReadToEnd()
            Assert.True(process.WaitForExit(120000), "the run did not end")
            Return (process.ExitCode, output)
        End Using
    End Function

    ' A CA certificate; self-signed unless an issuer is given. Mono keeps the file that a machine
    ' store holds for a certificate of the same names and serial, so the serial is new unless given.
    Public Function MakeCert(subject As String, Optional issuer As X509Certificate2 = Nothing, Optional serial As Byte = 0) As X509Certificate2
        Dim request As New CertificateRequest(subject, RSA.Create(1024), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
        request.CertificateExtensions.Add(New X509BasicConstraintsExtension(True, False, 0, True))
        If issuer Is Nothing Then
            Return request.CreateSelfSigned(Date.Today.AddDays(-1), Date.Today.AddDays(30))
        End If
        Return request.Create(issuer, Date.Today.AddDays(-1), Date.Today.AddDays(30), If(serial = 0, Guid.NewGuid().ToByteArray(), {serial}))
    End Function

    ' Puts a certificate into a store folder the way Mono keeps it: one DER file.
    Public Sub Put(storeFolder As String, certificate As X509Certificate2)
        Directory.CreateDirectory(storeFolder)
        File.WriteAllBytes(Path.Combine(storeFolder, certificate.Thumbprint & ".cer"), certificate.RawData)
    End Sub

    Public Function Holds(storeFolder As String, thumbprint As String) As Boolean
        If Not Directory.Exists(storeFolder) Then Return False
        Return Directory.GetFiles(storeFolder, "*.cer").Any(Function(f) X509CertificateLoader.LoadCertificateFromFile(f).Thumbprint = thumbprint)
    End Function

    ' A certificate of the tool's own list, by the start of its base64 text in CrossCertRemover.vb.
    Public Function Listed(start As String) As X509Certificate2
        Dim source = File.ReadAllText(Path.Combine(Root, "src", "FBCA_Crosscert_Remover", "CrossCertRemover.vb"))
        Dim at = source.IndexOf("""" & start) + 1
        Return X509CertificateLoader.LoadCertificate(Convert.FromBase64String(source.Substring(at, source.IndexOf(""""c, at) - at)))
    End Function
End Module
