/*
 * Entry point that runs one extraction: checks the command line, opens the client interface,
 * starts TIA Portal, opens the project, collects devices, and writes the device data and a
 * completion status to the client. Each stage runs only while rc is still SUCCESS and the previous
 * status write returned true, so the first failure skips every later stage. Exceptions are mapped
 * to eExtractorStatus codes, with the message sent to the client where one exists. The client is
 * closed on every path once created, and the status code becomes the process exit code.
 */
using System;
using System.IO;
using System.Linq;
using System.Diagnostics;
using System.Collections;
using System.Collections.Generic;
using OpennessInterface;
using OpennessInterface.ViewModel;
using System.Reflection;

namespace PortalWorkerv14sp1
{
    class Program
    {
        static int Main(string[] args)
        {
            eExtractorStatus rc = eExtractorStatus.SUCCESS;
            bool bWriteRes = true;
            Diags.InitDiags();
            Diags.WriteDiags("Enter Main (14sp1)", Diags.DiagCategory.StackTrace);
            CCommandLineParser cmdLine = CCommandLineParser.ParseCommandLineArguments(args, false);

            string errMsg = "";
            // errMsg is filled by IsValid and may also be set when the arguments are valid.
            if (!cmdLine.IsValid(ref errMsg))
            {
                // Only internal builds print the error and the usage text; other builds just
                // return the status code.
                if (cmdLine.InternalBuild)   // display usage info, for internal builds only (not customer facing)
                {
                    if (!string.IsNullOrEmpty(errMsg))
                    { 
                        System.Console.WriteLine(errMsg);
                    }
                    FileVersionInfo version = FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly().Location);
                    System.Console.WriteLine(cmdLine.ShowUsage(Path.GetFileName(Process.GetCurrentProcess().MainModule.FileName), version.FileVersion));  //print usage info to the output console
                }
                // Invalid arguments return PARAMETER_ERROR.
                return (int)eExtractorStatus.PARAMETER_ERROR;
            }
            // Valid arguments can still carry a message, which is printed only in standalone mode.
            if ((cmdLine.Standalone) && (!string.IsNullOrEmpty(errMsg)))
            { 
                System.Console.WriteLine(errMsg);
            }

            // Registers a search path chosen by the input file's extension, before any Openness
            // object is created.
            Utilities.RegisterPathSearch(Path.GetExtension(cmdLine.InputFile));   // set-up search path env variable: GTW-61659

            CClientInterface clientInterface = null;
            IOpennessInterface opennessInterface = null;
            try
            {
                clientInterface = new CClientInterface(cmdLine);

                // A client that cannot be written to sets INVALID_CLIENT, which skips portal
                // start-up and every later stage.
                if (clientInterface == null || clientInterface.CanWriteToInterface() == false)
                {
                    rc = eExtractorStatus.INVALID_CLIENT;  // return the status to caller
                }
                else
                {
                    // The first status sent is the VERSION message, with an empty payload.
                    bWriteRes = clientInterface.WriteStatus(messageType.VERSION, "");
                }

                if (bWriteRes && rc == eExtractorStatus.SUCCESS)
                {
                    opennessInterface = new COpennessInterface(cmdLine.SaveIntermediateFiles);
                    // A false return from Initialize gives INIT_FAILED; an exception from it is
                    // handled by the CAPIInitializeException handler below.
                    if (opennessInterface != null && opennessInterface.Initialize() == false)
                    {
                        rc = eExtractorStatus.INIT_FAILED;   // return the status to caller
                    }
                    else
                    {
                        // The project status carries the input file name without its extension.
                        bWriteRes = clientInterface.WriteStatus(messageType.PROJECT, Path.GetFileNameWithoutExtension(cmdLine.InputFile));
                    }
                }

                if (bWriteRes && rc == eExtractorStatus.SUCCESS)
                {
                        // A false return means the portal was missing or no project was opened;
                        // exceptions go to the CProjectOpenException handler.
                        if (opennessInterface.OpenProject(cmdLine.InputFile) == false)
                        {
                            rc = eExtractorStatus.PROJECT_OPEN_FAILED;   // return the status to caller
                        }
                        else
                        {
                            bWriteRes = clientInterface.WriteStatus(messageType.DEVICE, "");
                        }
                }

                if (bWriteRes && rc == eExtractorStatus.SUCCESS)
                {
                    // Filled in place by GetDevices with one CDeviceItemView per device that has
                    // PLC software.
                    IList devices = new List<CDeviceItemView>();
                    opennessInterface.GetDevices(devices, clientInterface);
                    Diags.WriteDiags("Enter clientInterface.WriteData, output file = " + cmdLine.OutputFile, Diags.DiagCategory.StackTrace);
                    // A data write that fails ends in INVALID_CLIENT, as an unwritable output does.
                    int nRc = clientInterface.WriteData(devices, cmdLine.OutputFile);
                    if (nRc != 0)
                    {
                        rc = eExtractorStatus.INVALID_CLIENT;
                    }
                    Diags.WriteDiags("Exit clientInterface.WriteData, return code is " + nRc, Diags.DiagCategory.StackTrace);
                    Diags.WriteDiags("Enter clientInterface.WriteStatus", Diags.DiagCategory.StackTrace);
                    // The COMPLETE status is sent even when WriteData reported a failure; in that
                    // case rc already holds INVALID_CLIENT.
                    bool res = clientInterface.WriteStatus(messageType.COMPLETE, Path.GetFileNameWithoutExtension(cmdLine.InputFile)); 
                    Diags.WriteDiags("Exit clientInterface.WriteStatus", Diags.DiagCategory.StackTrace);

                    if (!res)
                    {
                        Diags.WriteDiags("clientInterface.WriteStatus failed", Diags.DiagCategory.All);
                        rc = eExtractorStatus.INVALID_CLIENT;
                    }
                }
            }
            catch (OpennessInterface.CAPIInitializeException exc)
            {
                Diags.WriteDiags("CAPIInitializeException: " + exc.Message, Diags.DiagCategory.All);  // handled in Project.cs but leave in here also for safety
                // In these three handlers the client exists, because the exceptions come from
                // stages that run only after it was created.
                clientInterface.WriteStatus(messageType.ERROR, exc.Message);  // passes a string back to the caller
                rc = eExtractorStatus.INIT_FAILED;   // return the status to caller
            }
            catch (OpennessInterface.CProjectOpenException exc)
            {
                Diags.WriteDiags("CProjectOpenException: " + exc.Message, Diags.DiagCategory.All);
                clientInterface.WriteStatus(messageType.ERROR, exc.Message);   // passes a string back to the caller
                rc = eExtractorStatus.PROJECT_OPEN_FAILED;   // return the status to caller
            }
            catch (OpennessInterface.CTagExtractionException exc)
            {
                Diags.WriteDiags("CTagExtractionException: " + exc.Message, Diags.DiagCategory.All);
                clientInterface.WriteStatus(messageType.ERROR, exc.Message);
                rc = eExtractorStatus.TAG_EXTRACTION_FAILED;   // return the status to caller
            }
            catch (UriFormatException exc)
            {
                Diags.WriteDiags("UriFormatException: " + exc.Message, Diags.DiagCategory.All);
                // No status is written to the client here; in standalone mode the message goes to
                // the console instead.
                if (cmdLine.Standalone)
                {
                    Console.WriteLine(messageType.ERROR.ToString() + ": " + exc.Message);
                }
                rc = eExtractorStatus.INVALID_CLIENT;  // return the status to caller
            }
            catch (Exception exc)
            {
                Diags.WriteDiags("Other Exception: " + exc.Message, Diags.DiagCategory.All);
                // The null-conditional call covers an exception thrown before clientInterface was
                // assigned, such as from the CClientInterface constructor.
                clientInterface?.WriteStatus(messageType.ERROR, exc.Message);
                rc = eExtractorStatus.OTHER_FAILURE;   // return the status to caller
            }
            finally
            {
                // Runs on success and after every handled exception, so the client is closed
                // whenever it was created.
                if (clientInterface != null)
                {
                    clientInterface.Close();
                }
            }

            Diags.WriteDiags("Exit Main", Diags.DiagCategory.StackTrace);
            // The numeric value of eExtractorStatus is the process exit code, with SUCCESS when no
            // stage failed.
            return (int)rc;
        }
    }
}
