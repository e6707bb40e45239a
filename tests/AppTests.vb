' The Visual Basic tool, src/App.vbproj, run as App.exe under mono.
Public Class AppTests
    ''' <summary>
    ''' Thumbprints that the tests look up in store folders after a run. Holds compares them with
    ''' X509Certificate2.Thumbprint exactly, so each must stay in that upper-case hex form.
    ''' </summary>
    Private Const DodRoot2 As String = "8C941B34EA1EA6ED9AE2BC54CF687252B4C9B561"
    Private Const DodRoot3 As String = "D73CA91102A2204A36459ED32213B467D7CE97FB"
    Private Const DodCA21 As String = "398D5B869A121EBD8BC13403426118378A7CCB6C"
    ''' <summary>
    ''' Subject given to a fresh self-signed certificate in several tests. It gets a new key and
    ''' thumbprint on each call, so the tool can only report it by its names, never by a fixed
    ''' thumbprint.
    ''' </summary>
    Private Const CommonPolicy As String = "CN=Common Policy, OU=FBCA, O=U.S. Government, C=us"
    ''' <summary>
    ''' A default silent run must leave these in both Disallowed folders, even with /NODODROOT and
    ''' with no certificate put in any store beforehand.
    ''' </summary>
    Private Shared ReadOnly NonDodCrossCerts() As String = {
        "99C494ECE4FC093EEE13C4D65B1B1E01B9B5D434", "A8C27332CCB4CA49554CE55D34062A7DD2850C02",
        "7DA8E84296EE238818EE427287774508B26D094A", "DA36FAF56B2F6FBA1604F5BE46D864C9FA013BA3",
        "AF132AC65DE86FC4FB3FE51FD637EBA0FF0B12A9", "FFAD03329B9E527A43EEC66A56F9CBB5393E6E13",
        "FCE1B1E25374DD94F5935BEB86CA643D8C8D1FF4", "AC06108CA348CC03B53795C64BF84403C1DBD341"}
    ''' <summary>
    ''' Only a run with /ECA puts these in the CurrentUser Disallowed folder.
    ''' </summary>
    Private Shared ReadOnly EcaCrossCerts() As String = {
        "3E432564A178DC10A9033C1B5449CC1940F254A6", "40023FAD98006144B9143B5F9C2658ABD4FD8F97",
        "B46F34E364DF50D4D7165FC7A3AE9245113EBF37", "18A60D30A632F1CC44E014CCE2C9A61B01D03321"}

    ''' <summary>
    ''' DoD Root CA 2's subject issued by a throw-away self-signed CA, put in the user's Trust
    ''' folder, which the tool searches as the CurrentUser Root store. The thumbprint is new on each
    ''' call, so callers read it from the returned certificate.
    ''' </summary>
    Private Shared Function DodRoot2Cross(user As String) As X509Certificate2
        Dim cross = MakeCert("CN=DoD Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US", MakeCert("CN=Test Interoperability CA"))
        Put(UserStore(user, "Trust"), cross)
        Return cross
    End Function

    <Fact>
    Public Sub HelpInvalidAndUnknownOptionsPrintUsageAndTouchNoStore()
        ' Each pair is an argument and a line it must add before the usage text. Padding, case and
        ' the /?, /help and --HELP spellings all lead to usage, ';' fails ValidateInput's pattern,
        ' and a well-formed unknown switch is named. An empty Item2 makes Contains always pass.
        For Each c In {("/?", ""), (" /help ", ""), ("--HELP", ""),
                       ("/S;DEL", "ERROR: Invalid characters specified on command line!"),
                       ("/BOGUS", "ERROR: Unknown option: /BOGUS")}
            Dim user = NewUser()
            Dim result = Run(App, user, "/S", c.Item1)
            Assert.Contains(c.Item2, result.Output)
            Assert.Contains(" /HELP          This help screen.", result.Output)
            Assert.DoesNotContain("Starting to search", result.Output)
            ' The run must leave the fresh user folder with no .mono folder, so no CurrentUser
            ' store was written.
            Assert.False(Directory.Exists(Path.Combine(user, ".mono")))
        Next
    End Sub

    <Fact>
    Public Sub ListReportsCrossCertificateInEveryStoreWithoutChangingOne()
        Dim user = NewUser()
        Dim cross = DodRoot2Cross(user)
        Dim result = Run(App, user, "/l")
        Assert.DoesNotContain("BACKGROUND:", result.Output)
        Assert.DoesNotContain("Specify a ""/S""", result.Output)
        ' Split on "Searching " yields one more piece than occurrences, so 14 is the number of
        ' stores walked; changing the store list changes this count.
        Assert.Equal(14, result.Output.Split("Searching ").Length - 1)
        Assert.Contains("Searching LocalMachine: TrustedPublisher certificate store. Certificates not found.", result.Output)
        ' The cross-certificate from the Trust folder is reported under CurrentUser Root as three
        ' lines: subject, then its test issuer, then its thumbprint.
        Assert.Contains("Searching CurrentUser: Root certificate store." & Environment.NewLine &
                        "* FOUND Certificate: CN=DoD Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US" & Environment.NewLine &
                        "             Issuer: CN=Test Interoperability CA" & Environment.NewLine &
                        "         Thumbprint: " & cross.Thumbprint, result.Output)
        Assert.DoesNotContain("Removing", result.Output)
        ' /L writes nothing: the one file under the user folder is the one DodRoot2Cross put
        ' there.
        Assert.Single(Directory.GetFiles(user, "*", SearchOption.AllDirectories))
        Assert.Equal(0, result.Code)
    End Sub

    <Fact>
    Public Sub SilentRunUntrustsAndRemovesCrossCertificateAndInstallsRoots()
        Dim user = NewUser()
        Dim cross = DodRoot2Cross(user)
        Dim result = Run(App, user, "/S")
        Assert.Contains("Issuer: CN=Test Interoperability CA" & Environment.NewLine &
                        "         Thumbprint: " & cross.Thumbprint, result.Output)
        Assert.Contains("Disallowing Certificate:", result.Output)
        ' Removal is denied here, yet the exit code below is still 0; only a failed import turns
        ' into exit code 1.
        Assert.Contains("Removing Certificate...ACCESS DENIED", result.Output)
        Assert.True(Holds(UserStore(user, "Disallowed"), cross.Thumbprint))
        ' LocalMachine is one folder shared by every run, so a thumbprint found there may also
        ' come from an earlier test.
        Assert.True(Holds(Path.Combine(LocalMachine, "Disallowed"), cross.Thumbprint))
        For Each store In {UserStore(user, "Trust"), Path.Combine(LocalMachine, "Trust")}
            Assert.True(Holds(store, DodRoot2))
            Assert.True(Holds(store, DodRoot3))
        Next
        For Each thumbprint In NonDodCrossCerts
            Assert.True(Holds(UserStore(user, "Disallowed"), thumbprint))
            Assert.True(Holds(Path.Combine(LocalMachine, "Disallowed"), thumbprint))
        Next
        Assert.Contains("Finished.", result.Output)
        Assert.Equal(0, result.Code)
    End Sub

    <Fact>
    Public Sub FailedImportEndsWithExitCodeOneAndWarning()
        Dim user = NewUser()
        ' A file where the Disallowed store folder belongs makes adds to that store fail. The
        ' Trust import still goes through, and the failure shows as the warning and exit code 1.
        Directory.CreateDirectory(Path.Combine(user, ".mono", "certs"))
        File.WriteAllText(UserStore(user, "Disallowed"), "not a store folder")
        Dim result = Run(App, user, "/S", "/DEBUG")
        Assert.True(Holds(UserStore(user, "Trust"), DodRoot2))
        Assert.Contains("WARNING: Administrative privileges are needed", result.Output)
        Assert.Contains("DEBUG: Returning ExitCode 1", result.Output)
        Assert.Equal(1, result.Code)
    End Sub

    <Fact>
    Public Sub FindsByThumbprintByIssuerSubjectSerialAndByIssuerSubject()
        Dim user = NewUser()
        ' DOD CA-21 comes from the tool's own list, while the two DOD CA-22 certificates share
        ' names and issuer and differ only in serial, 0x32 and 0x33.
        Put(UserStore(user, "CA"), Listed("MIIFhjCCBG6gAwIBAgIBLjAN"))
        Dim dodRoot = MakeCert("CN=DoD Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US")
        Dim sameSerial = MakeCert("CN=DOD CA-22, OU=PKI, OU=DoD, O=U.S. Government, C=US", dodRoot, &H32)
        Dim otherSerial = MakeCert("CN=DOD CA-22, OU=PKI, OU=DoD, O=U.S. Government, C=US", dodRoot, &H33)
        Put(UserStore(user, "CA"), sameSerial)
        Put(UserStore(user, "My"), otherSerial)
        Dim policy = MakeCert(CommonPolicy)
        Put(UserStore(user, "Trust"), policy)
        Dim result = Run(App, user, "/S", "/NODODROOT")
        Assert.Contains("Thumbprint: " & DodCA21, result.Output)
        ' A one-byte serial &H32 shows as "32", because SerialNumber is hex text.
        Assert.Contains("Thumbprint: " & sameSerial.Thumbprint & " Serial: 32", result.Output)
        ' The 0x33 copy differs only in serial, so its absence shows that the serial is compared
        ' for this entry.
        Assert.DoesNotContain(otherSerial.Thumbprint, result.Output)
        Assert.Contains("* FOUND Certificate: " & CommonPolicy, result.Output)
        Assert.True(Holds(UserStore(user, "Disallowed"), policy.Thumbprint))
        ' Without /DISALLOW, DOD CA-21 is reported but not disallowed, while Common Policy is.
        Assert.False(Holds(UserStore(user, "Disallowed"), DodCA21))
    End Sub

    <Fact>
    Public Sub KeepCpHidesCommonPolicyAndNoCpDisallowKeepsItTrusted()
        Dim user = NewUser()
        Dim policy = MakeCert(CommonPolicy)
        Put(UserStore(user, "Trust"), policy)
        ' /KEEPCP drops Common Policy from the targets, so nothing is found. The same user is then
        ' run again with the certificate still in Trust.
        Assert.DoesNotContain("FOUND", Run(App, user, "/S", "/KEEPCP", "/NODODROOT").Output)

        Dim result = Run(App, user, "/S", "/NOCPDISALLOW", "/DISALLOW", "/NODODROOT")
        Assert.Contains("* FOUND Certificate: " & CommonPolicy, result.Output)
        ' For Common Policy, /NOCPDISALLOW wins over /DISALLOW.
        Assert.Contains("SKIPPED: Not untrusting certificate becuase /NOCPDISALLOW is specified.", result.Output)
        Assert.False(Holds(UserStore(user, "Disallowed"), policy.Thumbprint))
    End Sub

    <Fact>
    Public Sub TurkishCultureReadsLowercaseOptionsAndKnowsCommonPolicy()
        Dim user = NewUser()
        Dim policy = MakeCert(CommonPolicy)
        Put(UserStore(user, "Trust"), policy)
        ' Under Turkish rules, upper-casing 'i' gives a dotted capital, so these lower-case
        ' switches are read only if the tool upper-cases without the culture. The Disallowed check
        ' shows /silent and /nododroot both took effect.
        RunIn("tr_TR.UTF-8", App, user, "/silent", "/nododroot")
        Assert.True(Holds(UserStore(user, "Disallowed"), policy.Thumbprint))

        ' A fresh user, so the second run starts with Common Policy only in Trust.
        user = NewUser()
        Put(UserStore(user, "Trust"), policy)
        Assert.Contains("SKIPPED: Not untrusting", RunIn("tr_TR.UTF-8", App, user, "/s", "/nocpdisallow", "/nododroot").Output)
    End Sub

    <Fact>
    Public Sub DisallowUntrustsEveryReportedCertificate()
        Dim user = NewUser()
        Put(UserStore(user, "CA"), Listed("MIIFhjCCBG6gAwIBAgIBLjAN"))
        ' Here DOD CA-21 lands in Disallowed only through /DISALLOW; a run without it leaves it
        ' out.
        Run(App, user, "/S", "/DISALLOW", "/NODODROOT")
        Assert.True(Holds(UserStore(user, "Disallowed"), DodCA21))
    End Sub

    <Fact>
    Public Sub NoDeleteUntrustsWithoutRemoving()
        Dim user = NewUser()
        Dim cross = DodRoot2Cross(user)
        ' /NODELETE keeps the disallow step and drops removal.
        Dim result = Run(App, user, "/S", "/NODELETE", "/NODODROOT")
        Assert.Contains("Disallowing Certificate:", result.Output)
        Assert.DoesNotContain("Removing Certificate", result.Output)
        Assert.True(Holds(UserStore(user, "Disallowed"), cross.Thumbprint))
    End Sub

    <Fact>
    Public Sub NoDodRootSkipsRootImportsButNotDisallowedImports()
        Dim user = NewUser()
        ' With empty stores, /NODODROOT stops only the root imports; the non-DoD
        ' cross-certificates still go to Disallowed.
        Dim result = Run(App, user, "/S", "/NODODROOT")
        Assert.DoesNotContain("Adding DoD Root", result.Output)
        Assert.False(Holds(UserStore(user, "Trust"), DodRoot2))
        Assert.All(NonDodCrossCerts, Sub(thumbprint) Assert.True(Holds(UserStore(user, "Disallowed"), thumbprint)))
        Assert.Equal(0, result.Code)
    End Sub

    <Fact>
    Public Sub EcaAddsTargetsRootsAndUntrustedCrossCertificates()
        Dim user = NewUser()
        Put(UserStore(user, "CA"), Listed("MIIFizCCBHOgAwIBAgICA4Mw"))
        ' Without /ECA, this listed certificate is not a target, so /L finds nothing.
        Assert.DoesNotContain("FOUND", Run(App, user, "/L").Output)

        Dim result = Run(App, user, "/S", "/ECA", "/DEBUG")
        ' /ECA raises the target count from the default 16 to 20, four more, one for each entry of
        ' EcaCrossCerts.
        Assert.Contains("DEBUG: The following 20 certificates will be removed:", result.Output)
        Assert.Contains("Thumbprint: " & EcaCrossCerts(0), result.Output)
        ' /ECA also puts two roots, checked by thumbprint, into the CurrentUser Trust folder.
        Assert.True(Holds(UserStore(user, "Trust"), "C313F919A6ED4E0E8451AFA930FB419A20F181E4"))
        Assert.True(Holds(UserStore(user, "Trust"), "73E8BB08E337D6A5A6AEF90CFFDD97D9176CB582"))
        Assert.All(EcaCrossCerts, Sub(thumbprint) Assert.True(Holds(UserStore(user, "Disallowed"), thumbprint)))
    End Sub

    <Fact>
    Public Sub ForceAddsCertificatesAlreadyInStore()
        Dim user = NewUser()
        ' The first run installs DoD Root CA 2, so the second finds it present, and only /FORCE
        ' adds it again.
        Run(App, user, "/S")
        Assert.Contains("Already in CurrentUser Root store: CN=DoD Root CA 2", Run(App, user, "/S").Output)
        Assert.Contains("Added to CurrentUser Root store: CN=DoD Root CA 2", Run(App, user, "/S", "/FORCE").Output)
    End Sub

    <Fact>
    Public Sub DebugCountsTargetsAndReportsExitCode()
        Dim user = NewUser()
        Dim result = Run(App, user, "/L", "/DEBUG")
        ' By default there are 16 targets. With /KEEPCP and /NODELETE there are 15, and the
        ' heading says "identified" instead of "removed".
        Assert.Contains("DEBUG: The following 16 certificates will be removed:", result.Output)
        Assert.Contains("      Subject: CN=DOD CA-21, OU=PKI, OU=DoD, O=U.S. Government, C=US", result.Output)
        Assert.Contains("DEBUG: Returning ExitCode 0", result.Output)
        Assert.Contains("DEBUG: The following 15 certificates will be identified:", Run(App, user, "/L", "/DEBUG", "/KEEPCP", "/NODELETE").Output)
    End Sub

    <Fact>
    Public Sub PromptsReadClosedInputWithoutHanging()
        ' Without /S the tool waits for Enter twice. With standard input closed, each read returns
        ' at once, so the run finishes with code 0.
        Dim result = Run(App, NewUser(), "/NODODROOT")
        Assert.Equal(2, result.Output.Split("Press <ENTER> to continue...").Length - 1)
        Assert.Contains("Finished.", result.Output)
        Assert.Equal(0, result.Code)
    End Sub
End Class
