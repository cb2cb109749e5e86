/*
 * Runs a single extraction as a console process and returns an eExtractorStatus value as the exit
 * code. It parses the command line and registers assembly resolution. It then creates the client
 * interface, starts the portal, opens the project, collects devices, writes them to the output
 * file and reports completion. Each stage runs only while eStatus is still SUCCESS and the last
 * status write to the client succeeded. Exceptions from the stages map to specific statuses, and
 * the client interface is closed in every case once it exists.
 */
using System;
using System.IO;
using System.Reflection;
using System.Diagnostics;
using OpennessInterface;
using OpennessInterface.ViewModel;

namespace PortalWorkerv13       
{
    class Program
    {
        /// <summary>
        /// The return value is the integer of the final eExtractorStatus. For example, a failed
        /// parameter check returns PARAMETER_ERROR before any portal work starts.
        /// </summary>
        static int Main(string[] args)
        {
            var eStatus = eExtractorStatus.SUCCESS;
            // bClientWriting holds the result of the most recent WriteStatus call, and a false
            // value stops the later stages.
            bool bClientWriting = true;

            Diags.InitDiags();
            Diags.WriteDiags("Enter Main (13)", Diags.DiagCategory.StackTrace);

            //
            // Go get our options
            var exParams = CCommandLineParser.ParseCommandLineArguments(args,false);
            string strError = "";
            // IsValid may fill strError even when the parameters pass, and that text is printed
            // below for standalone runs.
            if (!exParams.IsValid(ref strError))
            {
                // Show command line text only if this is an internal build, since users dont know usage
                if (exParams.InternalBuild)
                {
                    if (!string.IsNullOrEmpty(strError))
                    {
                        Console.WriteLine(strError);
                    }

                    var fileVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly().Location);
                    Console.WriteLine(exParams.ShowUsage(Path.GetFileName(Process.GetCurrentProcess().MainModule.FileName), fileVersion.FileVersion));
                }

                // Parameter errors return at once, before the resolver is registered or any client
                // is created.
                return (int)eExtractorStatus.PARAMETER_ERROR;
            }

            //
            // Display error encountered in Task Logging area
            if (exParams.Standalone && !string.IsNullOrEmpty(strError))
            {
                Console.WriteLine(strError);
            }

            // The resolver is registered before any Openness type is created, so it is in place
            // when those assemblies are first requested.
            Utilities.RegisterPathSearch();

            //
            // Start the conversion
            // Keep track of cleanup files if error occurs
            CClientInterface clientInterface = null;
            IOpennessInterface portalInterface = null;

            try
            {
                //
                // Create the interface writer
                clientInterface = new CClientInterface(exParams);
                if (clientInterface == null || !clientInterface.CanWriteToInterface())
                {
                    eStatus = eExtractorStatus.INVALID_CLIENT;
                }
                else
                {
                    // The first message sent to the client is a VERSION status, and it doubles as
                    // a check that writing works.
                    bClientWriting = clientInterface.WriteStatus(messageType.VERSION, "");
                }

                if (bClientWriting && eStatus == eExtractorStatus.SUCCESS)
                {
                    //
                    // Create our api interface and go and try and initialize
                    portalInterface = new COpennessInterface(exParams.SaveIntermediateFiles);
                    // A false return from Initialize gives INIT_FAILED. A thrown
                    // CAPIInitializeException reaches the matching catch block below instead.
                    if (portalInterface != null && !portalInterface.Initialize())
                    {
                        eStatus = eExtractorStatus.INIT_FAILED;
                    }
                    else
                    {
                        bClientWriting = clientInterface.WriteStatus(messageType.PROJECT, Path.GetFileNameWithoutExtension(exParams.InputFile));
                    }
                }

                //
                // Open the project here
                if (bClientWriting && eStatus == eExtractorStatus.SUCCESS)
                {
                    // OpenProject uses the same input file whose name without extension was just
                    // reported as the PROJECT status.
                    if (!portalInterface.OpenProject(exParams.InputFile))
                    {
                        eStatus = eExtractorStatus.PROJECT_OPEN_FAILED;
                    }
                    else
                    {
                        bClientWriting = clientInterface.WriteStatus(messageType.DEVICE, "");
                    }
                }

                //
                // Where's the beef?
                if (bClientWriting && eStatus == eExtractorStatus.SUCCESS)
                {
                    //
                    // Get our tags
                    System.Collections.IList devices = new System.Collections.Generic.List<CDeviceItemView>();

                    // GetDevices fills the list in place and stores clientInterface for status
                    // messages during the walk.
                    portalInterface.GetDevices(devices, clientInterface);

                    Diags.WriteDiags("Enter clientInterface.WriteData, output file = " + exParams.OutputFile, Diags.DiagCategory.StackTrace);

                    //
                    // Call the client interface
                    int iReturn = clientInterface.WriteData(devices, exParams.OutputFile);
                    // Any nonzero return from WriteData is reported as INVALID_CLIENT. The
                    // COMPLETE status is still sent afterward.
                    if (iReturn != 0)
                    {
                        eStatus = eExtractorStatus.INVALID_CLIENT;
                    }

                    Diags.WriteDiags("Exit clientInterface.WriteData, return code is " + iReturn, Diags.DiagCategory.StackTrace);

                    // Drive the transfer complete request
                    Diags.WriteDiags("Enter clientInterface.WriteStatus", Diags.DiagCategory.StackTrace);

                    // The COMPLETE message carries the project name without extension, matching
                    // the earlier PROJECT message.
                    bool bSuccess = clientInterface.WriteStatus(messageType.COMPLETE, Path.GetFileNameWithoutExtension(exParams.InputFile));

                    Diags.WriteDiags("Exit clientInterface.WriteStatus", Diags.DiagCategory.StackTrace);

                    if (!bSuccess)
                    {
                        Diags.WriteDiags("clientInterface.WriteStatus failed", Diags.DiagCategory.All);
                        eStatus = eExtractorStatus.INVALID_CLIENT;
                    }
                }
            }
            catch (CAPIInitializeException e)
            {
                Diags.WriteDiags("CAPIInitializeException: "+ e.Message, Diags.DiagCategory.All);
                // This exception is thrown only by Initialize, which runs after clientInterface
                // has been assigned.
                clientInterface.WriteStatus(messageType.ERROR, e.Message);
                eStatus = eExtractorStatus.INIT_FAILED;
            }
            catch (CProjectOpenException e)
            {
                Diags.WriteDiags("CProjectOpenException: "+ e.Message, Diags.DiagCategory.All);
                clientInterface.WriteStatus(messageType.ERROR, e.Message);
                eStatus = eExtractorStatus.PROJECT_OPEN_FAILED;
            }
            catch (CTagExtractionException e)
            {
                Diags.WriteDiags("CTagExtractionException: " + e.Message, Diags.DiagCategory.All);
                clientInterface.WriteStatus(messageType.ERROR, e.Message);
                eStatus = eExtractorStatus.TAG_EXTRACTION_FAILED;
            }
            catch (UriFormatException ue)
            {
                Diags.WriteDiags("UriFormatException: " + ue.Message, Diags.DiagCategory.All);
                if (exParams.Standalone)
                {
                    Console.WriteLine(messageType.ERROR.ToString() + ": " + ue.Message);
                }
                // A URI format error is reported only on the console, and only for standalone
                // runs. No message goes to the client.
                eStatus = eExtractorStatus.INVALID_CLIENT;
            }
            catch (Exception e)
            {
                Diags.WriteDiags("Other Exception: " + e.Message, Diags.DiagCategory.All);
                // The null-conditional covers a failure inside the CClientInterface constructor,
                // where no client exists yet.
                clientInterface?.WriteStatus(messageType.ERROR, e.Message);
                eStatus = eExtractorStatus.OTHER_FAILURE;
            }
            finally
            {
                if (clientInterface != null)
                {
                    // The client is closed on every path once it has been created, including after
                    // errors.
                    clientInterface.Close();
                }
            }

            Diags.WriteDiags("Exit Main",Diags.DiagCategory.StackTrace);

            return (int) eStatus;
        }
    }
}
