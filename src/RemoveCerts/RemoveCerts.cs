/*
 * Removes a fixed set of certificates, chosen by thumbprint, from the Windows certificate stores
 * of both the local machine and the current user. Main prints a notice and usage text, reads the
 * command-line switches, and builds the thumbprint list. It then opens each store in turn and
 * compares every certificate against every listed thumbprint. Each match is reported and removed.
 * Any failure to open a store or remove a certificate is recorded in one shared flag, which sets
 * the process exit code.
 */
namespace RemoveCerts
{
    using System;
    using System.Collections;
    using System.Security.Cryptography.X509Certificates;

    /// <summary>
    /// FBCA cross-certificate removal tool
    /// </summary>
    static class RemoveCerts
    {
        /// <summary>
        /// Marks the entry point single-threaded apartment; the tool runs entirely on this one
        /// thread and ends through Environment.Exit rather than returning.
        /// </summary>
        [STAThread]
        public static void Main(string[] args)
        {
            // Holds thumbprints as lowercase hex strings; the switch handling and the fixed list
            // below both append to it, so it holds 13 entries, or 15 with /COMMONPOLICY.
            ArrayList certsToRemove = new ArrayList();
            ArrayList whichStores = new ArrayList();
            ArrayList whichLocations = new ArrayList();
            // error_caught is the single failure flag: both catch blocks set it and nothing clears
            // it after the search starts, so one failure anywhere yields exit code 1.
            bool error_caught = false;
            bool silent = false;

            X509Certificate2Collection certs = new X509Certificate2Collection();
            // Both variables are reassigned for every store, but each needs a value before the
            // first store so the catch block and Close can always use them.
            X509Store tmpStore = new X509Store();

            Console.WriteLine("#####     FBCA cross-certificate removal tool      #####");
            Console.WriteLine("             Created by PKI Tools Group");
            Console.WriteLine("                      January 2010");
            Console.WriteLine();

            Console.WriteLine("BACKGROUND: The ZALTELIO PKI PMO has discovered problems building certificate");
            Console.WriteLine("chains when the ZalteLio Root and Intermediate certificates have not been properly");
            Console.WriteLine("installed.");
            Console.WriteLine();

            Console.WriteLine("PROBLEM: Administrators must install the ZalteLio Root and latest intermediate CA");
            Console.WriteLine("certificates on all workstations and servers.");
            Console.WriteLine();

            Console.WriteLine("SYMPTOMS: Users can experience delays when performing operations with ZalteLio PKI");
            Console.WriteLine("issued certificates.  Inconsistent path building can occur where ZalteLio PKI");
            Console.WriteLine("certificates chain up to the Common Policy root or cross-certificates");
            Console.WriteLine("mentioned below.");
            Console.WriteLine();

            Console.WriteLine("CERTIFICATES:");

            Console.WriteLine("               Thumbprint                      Issuer/Subject");
            Console.WriteLine("dc92f91bab283472023b32178504e19bf7d9a94c Iss: OU=Entrust, OU=FBCA");
            Console.WriteLine("                                         Sub: OU=Entrust, OU=FBCA");
            Console.WriteLine("0a0e46657f4148df2d1c6778ea9308a8ca41989f Iss: CN=Common Policy, OU=FBCA");
            Console.WriteLine("                                         Sub: OU=Entrust, OU=FBCA");
            Console.WriteLine("3bae7b920ee6616755be4fa287777eef2f6b33f6 Iss: CN=Common Policy, OU=FBCA");
            Console.WriteLine("                                         Sub: OU=Entrust, OU=FBCA");
            Console.WriteLine("dc92f91bab283472023b32178504e19bf7d9a94c Iss: OU=Entrust, OU=FBCA");
            Console.WriteLine("                                         Sub: CN=ZalteLio Interoperability Root CA 1");
            Console.WriteLine("eea68fc8701e41e6429a341ae4162bbda634f7f4 Iss: CN=ZalteLio Interoperability Root CA 1");
            Console.WriteLine("                                         Sub: CN=ZalteLio Root CA 2");
            Console.WriteLine();

            Console.WriteLine("RESOLUTION:");

            Console.WriteLine(" * Disable the Microsoft Root Update Service (DISA STIG requirement)");
            Console.WriteLine(" * Install the ZalteLio Root and Intermediate CA certificates which can be done by");
            Console.WriteLine("   running the latest version of InstallRoot (as an administrator).");
            Console.WriteLine("   InstallRoot can be obtained from https://www.pki-tools.example/installroot/");
            Console.WriteLine(" * Run this tool.");
            Console.WriteLine();

            Console.WriteLine("DEPENDENCIES:");
            Console.WriteLine(" * Microsoft Windows 2000 SP3 or newer Operating System");
            Console.WriteLine(" * .NET Framework 2.0 or above");
            Console.WriteLine();

            Console.WriteLine("USAGE:");
            Console.WriteLine(" /COMMONPOLICY  Additionally removes the Common Policy self-signed certificates");
            Console.WriteLine(" /S             Silent mode - doesn't require user to hit <ENTER>.");
            Console.WriteLine();

            Console.WriteLine("NOTE: Administrative privileges are required to remove certificates from");
            Console.WriteLine("the LocalMachine store.");
            Console.WriteLine();

            // Switches are trimmed and compared in upper case, so "/s", " /S " and "/CommonPolicy"
            // all match; unknown arguments are ignored, and each switch can appear anywhere in the
            // list.
            if (args.Length > 0)
            {
                foreach (var argument in args)
                {
                    if (argument.Trim().ToUpperInvariant() == "/S")
                    {
                        silent = true;
                    }
                    if (argument.Trim().ToUpperInvariant() == "/COMMONPOLICY")
                    {
                        // Adds two extra thumbprints only under /COMMONPOLICY; repeating the
                        // switch adds them again, which makes each match print and attempt removal
                        // once per copy.
                        certsToRemove.Add("cb44a097857c45fa187ed952086cb9841f2d51b5");
                        certsToRemove.Add("76b76096dd145629ac7585d37063c1bc47861c8b");
                    }
                }

            }


            // Without /S the tool waits for ENTER after printing the notice, so nothing is
            // searched or removed until the user confirms.
            if (!silent)
            {
                Console.WriteLine("Press <ENTER> to continue...");
                Console.In.ReadLine();
            }

            // add certificate thumbprints to the list.  List is found above.
            certsToRemove.Add("dc92f91bab283472023b32178504e19bf7d9a94c");
            certsToRemove.Add("eea68fc8701e41e6429a341ae4162bbda634f7f4");
            certsToRemove.Add("0a0e46657f4148df2d1c6778ea9308a8ca41989f");
            certsToRemove.Add("47d46ea76041afcbbbcad82883c3e3bfe9ff7ed9");
            certsToRemove.Add("3bae7b920ee6616755be4fa287777eef2f6b33f6");
            certsToRemove.Add("398d5b869a121ebd8bc13403426118378a7ccb6c");
            certsToRemove.Add("e01157eb1bef905800c2a8ac2abfde0f53d98468");
            certsToRemove.Add("0bd027f0cdfd052aaf27891f2a07afbda753fbdd");
            certsToRemove.Add("f6506ec4cb1b2426bdaa01cafc36893a61d9a1de");
            certsToRemove.Add("effe7346d38d38e77d0e3f3e104d752d1bc597fc");
            certsToRemove.Add("cdb01b873de25b3d798cd5aa30f41d8755ed4867");
            certsToRemove.Add("2f8aad0c76ed913b63c0c577e0b43d88564a2180");
            certsToRemove.Add("5a68e1b01a739cecac641d266a8870ea9eb349ac");

            // add store names to look through
            whichStores.Add("Root");
            // Searches three stores by their system names: trusted roots, intermediate authorities
            // and personal certificates.
            whichStores.Add("CA");
            whichStores.Add("My");

            // LocalMachine is listed first, so for each location the three stores are searched in
            // the order Root, CA, My, giving six stores in all.
            whichLocations.Add(StoreLocation.LocalMachine);
            whichLocations.Add(StoreLocation.CurrentUser);

            // defaults to false - as long as no errors are caught, no errors were encountered.
            error_caught = false;

            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine("Starting to search for certificates...");
            Console.WriteLine();

            // open each store and build a list of certificates
            foreach (StoreLocation location in whichLocations)
            {
                foreach (string storeName in whichStores)
                {
                    // foundOne is per store, so the "certificates not found." line reflects only
                    // the store currently being searched.
                    bool foundOne = false;

                    // Resetting certs to an empty collection means that if opening fails, the
                    // match loop below sees no certificates and skips that store instead of
                    // reusing the previous store's list.
                    certs = new X509Certificate2Collection();
                    tmpStore = new X509Store();

                    try
                    {
                        tmpStore = new X509Store(storeName, location);

                        // MaxAllowed asks for the highest access the caller has, so a store can
                        // still be read without write rights; removal then fails at the Remove
                        // call and is reported there.
                        tmpStore.Open(OpenFlags.MaxAllowed);

                        certs = tmpStore.Certificates;

                        Console.Write("Searching the {0} {1} certificate store...", tmpStore.Location, tmpStore.Name);

                    }
                    catch (Exception e)
                    {
                        // If the constructor itself threw, tmpStore is still the default store
                        // assigned above, so the location and name printed here can differ from
                        // the store that failed.
                        Console.Write("Opening the {0} {1} certificate store...", tmpStore.Location, tmpStore.Name);
                        Console.WriteLine("ERROR: " + e.Message);
                        error_caught = true;
                    }

                    // iterate through each certificate and if a thumbprint matches against the list, remove it from the
                    // certificate store.  Using .NET 2.0, must manually close/open store.

                    foreach (var cert in certs)
                    {
                        // now let's delete each certificate in the store
                        foreach (string thumbprint in certsToRemove)
                        {
                            // Both sides are upper-cased so the lowercase list entries match the
                            // hex thumbprint reported by the certificate, e.g. "dc92f9..." becomes
                            // "DC92F9...".
                            if (thumbprint.ToUpper() == cert.Thumbprint.ToUpper())
                            {

                                // The search line was written with Write, so the first match in a
                                // store adds a line break before the FOUND block.
                                if (!foundOne)
                                {
                                    Console.WriteLine();
                                }

                                Console.WriteLine("* FOUND Certificate: {0}", cert.Subject);
                                Console.WriteLine("            Issuer : {0}", cert.Issuer);
                                Console.WriteLine("        Thumbprint : {0} Serial: {1}", cert.Thumbprint.ToUpper(), cert.SerialNumber);
                                foundOne = true;
                                Console.Write("- Removing Certificate...");

                                try
                                {
                                    // Removal happens while certs is being enumerated; certs was
                                    // taken from the store before any removal, and each matched
                                    // certificate is removed individually.
                                    tmpStore.Remove(cert);

                                    Console.WriteLine("SUCCESSFUL");
                                }
                                catch (Exception e)
                                {
                                    // Any exception from Remove is reported as needing
                                    // administrator access and flags the run as failed, but the
                                    // loop continues with the remaining certificates and stores.
                                    Console.WriteLine("FAILED! Administrator access required. ERROR: " + e.Message);
                                    error_caught = true;
                                }
                            }
                        }
                    }
                    // Close is called on every pass, including when opening failed, so each store
                    // is closed before the next one is created.
                    tmpStore.Close();

                    // Finishes the "Searching ..." line for stores with no matches, or for stores
                    // that could not be opened.
                    if (!foundOne)
                    {
                        Console.WriteLine("certificates not found.");
                    }

                }

            }


            // Reports the failure before the closing prompt; the exit code itself is set only at
            // the end.
            if (error_caught)
            {
                Console.WriteLine();
                Console.WriteLine("Errors caught trying to remove certificates.  Exiting with ERRORLEVEL=1.");
            }


            Console.WriteLine();
            Console.WriteLine("Finished.");
            Console.WriteLine();

            if (!silent)
            {
                Console.WriteLine();
                Console.WriteLine("Press <ENTER> to continue...");
                Console.In.ReadLine();
            }

            // Exit code 1 if any store failed to open or any removal failed, otherwise 0, so
            // scripts can test ERRORLEVEL after a silent run.
            if (error_caught)
            {
                // if an error is caught, we exit with an error code of 1
                Environment.Exit(1);
            }
            else
            {
                Environment.Exit(0);
            }
        }
    }
}
