' The older C# tool, src/RemoveCerts, run as RemoveCerts.exe under mono.
Public Class RemoveCertsTests
    <Fact>
    Public Sub SilentRunReportsListedCertificateAndFailedRemoval()
        Dim user = NewUser()
        Dim dodCA21 = Listed("MIIFhjCCBG6gAwIBAgIBLjAN")
        Put(UserStore(user, "CA"), dodCA21)
        Dim result = Run(RemoveCerts, user, "/S")
        Assert.DoesNotContain("Press <ENTER>", result.Output)
        ' The older tool searches LocalMachine My before CurrentUser Root, and its report puts " :
        ' " after padded labels.
        Assert.True(result.Output.IndexOf("Searching the LocalMachine My") < result.Output.IndexOf("Searching the CurrentUser Root"))
        Assert.Contains("Searching the CurrentUser Root certificate store...certificates not found.", result.Output)
        Assert.Contains("Searching the CurrentUser CA certificate store..." & Environment.NewLine &
                        "* FOUND Certificate: CN=DOD CA-21, OU=PKI, OU=DoD, O=U.S. Government, C=US" & Environment.NewLine &
                        "            Issuer : CN=DoD Root CA 2, OU=PKI, OU=DoD, O=U.S. Government, C=US" & Environment.NewLine &
                        "        Thumbprint : " & dodCA21.Thumbprint, result.Output)
        ' A denied removal makes this tool exit 1 with the ERRORLEVEL line, while App exits 0
        ' after ACCESS DENIED.
        Assert.Contains("- Removing Certificate...FAILED! Administrator access required.", result.Output)
        Assert.Contains("Errors caught trying to remove certificates.  Exiting with ERRORLEVEL=1.", result.Output)
        Assert.Equal(1, result.Code)
    End Sub

    <Fact>
    Public Sub SwitchesMatchTrimmedInAnyCaseAndUnknownOnesAreIgnored()
        ' The padded lower-case " /s " still counts as silent, and /BOGUS neither stops the run
        ' nor raises an error. Six stores report nothing found.
        Dim result = Run(RemoveCerts, NewUser(), " /s ", "/commonpolicy", "/BOGUS")
        Assert.DoesNotContain("Press <ENTER>", result.Output)
        Assert.Equal(6, result.Output.Split("certificate store...certificates not found.").Length - 1)
        Assert.DoesNotContain("Errors caught", result.Output)
        Assert.Equal(0, result.Code)
    End Sub

    <Fact>
    Public Sub PromptsReadClosedInputWithoutHanging()
        ' With no switches, both prompts read closed input and the run ends normally.
        Dim result = Run(RemoveCerts, NewUser())
        Assert.Equal(2, result.Output.Split("Press <ENTER> to continue...").Length - 1)
        Assert.Contains("Finished.", result.Output)
        Assert.Equal(0, result.Code)
    End Sub
End Class
