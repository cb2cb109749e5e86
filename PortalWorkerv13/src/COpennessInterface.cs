/*
 * Drives the Siemens.Engineering Openness API to pull tag tables and data blocks out of a project,
 * turning them into view objects. The expected call order is Initialize to start a headless
 * portal, then OpenProject, then GetDevices, and finally CloseProject. GetDevices stores the
 * client interface that every helper below uses for status messages. The device walk goes from
 * project devices and device folders into each device's controller, then into its tag tables, tag
 * table folders, program blocks and block folders. Group names are joined into a path for each
 * item's name. Data blocks are exported to XML files, parsed by CBlockExtractor, and given
 * addresses by AddressHelper.
 */
using System;
using System.IO;
using System.Reflection;
using System.Collections;
using System.Collections.Generic;
using OpennessInterface;
using OpennessInterface.ViewModel;
using OpennessInterface.ViewModel.ProgramBlock;
using OpennessInterface.ViewModel.TagTable;
using OpennessInterface.TIAPortalUtilities;

namespace PortalWorkerv13
{
    class COpennessInterface : IOpennessInterface
    {
        #region initialization
        /// <summary>
        /// The default constructor forwards false, so exported XML files go to the temp directory
        /// and are deleted after parsing.
        /// </summary>
        public COpennessInterface() : this(false)
        {
            Diags.WriteDiags("Enter COpennessInterface()", Diags.DiagCategory.StackTrace);

            Diags.WriteDiags("Exit COpennessInterface()", Diags.DiagCategory.StackTrace);        
        }

        /// <summary>
        /// Passing true writes exports next to the executing assembly and keeps them after parsing.
        /// </summary>
        public COpennessInterface(bool bPreserveTempFiles)
        {
            Diags.WriteDiags("Enter COpennessInterface", Diags.DiagCategory.StackTrace);
            m_bPreserveTempFiles = bPreserveTempFiles;
            Diags.WriteDiags("Exit COpennessInterface", Diags.DiagCategory.StackTrace);        
        }
        #endregion

        #region IOpennessInterface
        void IOpennessInterface.CloseProject()
        {
            Diags.WriteDiags("Enter CloseProject", Diags.DiagCategory.StackTrace);
            // m_project is cleared after closing, so a second call does nothing.
            if (m_project != null)
            {
                m_project.Close(Siemens.Engineering.CloseMode.DoNotSaveAnyChange);       //  <<< Never call Project.Save() or Project.Close(CloseMode.SaveIfModified).
                m_project = null;
            }
            Diags.WriteDiags("Exit CloseProject", Diags.DiagCategory.StackTrace);        
        }

        void IOpennessInterface.GetDevices(IList devices, CClientInterface clientInterface)
        {
            // This is stored before any walking starts, because every private helper writes status
            // through m_clientInterface.
            m_clientInterface = clientInterface;
            Diags.WriteDiags("Enter GetDevices", Diags.DiagCategory.StackTrace);

            try
            {
                if (m_project != null)
                {
                    //
                    // Iterate over devices that belong to our project - these can be anywhere
                    foreach (Siemens.Engineering.HW.Device device in m_project.Devices)
                    {
                        m_clientInterface.WriteStatus(messageType.DEVICE, device.Name);
                        // Devices at the project root are parsed with no path, so their names
                        // carry no group prefix.
                        ParseDevice(device, devices);
                    }

                    //
                    // Iterate over device groups - these have to be at the root
                    foreach (Siemens.Engineering.DeviceUserFolder group in m_project.DeviceFolders)
                    {
                        m_clientInterface.WriteStatus(messageType.DEVICE, group.Name);
                        // A top-level device folder becomes the path prefix for everything beneath
                        // it, with spaces replaced by underscores.
                        ParseDeviceGroupDeviceGroups(group, devices, group.Name.Replace(' ', '_'));
                    }
                }
            }
            catch (Siemens.Engineering.EngineeringException ex)
            {
                Diags.WriteDiags("Engineering Exception:" + ex.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                // Openness failures become CTagExtractionException, with the detail message parts
                // joined by ':', and the original is kept as the inner exception.
                throw new CTagExtractionException(string.Join(":", ex.DetailMessageData), ex);
            }
            catch (Siemens.Engineering.NonRecoverableException ex)
            {
                Diags.WriteDiags("NonRecoverable Exception:" + ex.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                throw new CTagExtractionException(string.Join(":", ex.DetailMessageData), ex);
            }

            Diags.WriteDiags("Exit GetDevices", Diags.DiagCategory.StackTrace);        
        }
        #endregion

        #region private methods
        /// <summary>
        /// Helper method to walk Device Groups 
        /// </summary>
        /// <param name="group"></param>
        private void ParseDeviceGroupDeviceGroups(Siemens.Engineering.DeviceUserFolder group, IList cDevices, string path = null)
        {
            // Recursively visits a device folder, first its devices with the current path and then
            // its subfolders. The path grows by one folder name at each level through
            // MakeSafeTagName.
            Diags.WriteDiags("Enter ParseDeviceGroupDeviceGroups", Diags.DiagCategory.StackTrace);

            // Now walk the devices in this group
            foreach (Siemens.Engineering.HW.Device device in group.Devices)
            {
                m_clientInterface.WriteStatus(messageType.DEVICE, device.Name);
                ParseDevice(device, cDevices, path);
            }

            // Drill any more groups
            foreach (Siemens.Engineering.DeviceUserFolder childGroup in group.Folders)
            {
                m_clientInterface.WriteStatus(messageType.DEVICE, childGroup.Name);
                // With no path yet, the subfolder name alone starts the path. Otherwise, it is
                // combined with the existing path.
                if (string.IsNullOrEmpty(path))
                {
                    ParseDeviceGroupDeviceGroups(childGroup, cDevices, TIATagNameHelper.MakeSafeTagName(childGroup.Name));
                }
                else
                {
                    ParseDeviceGroupDeviceGroups(childGroup, cDevices, TIATagNameHelper.MakeSafeTagName(path, childGroup.Name));
                }
            }

            Diags.WriteDiags("Exit ParseDeviceGroupDeviceGroups", Diags.DiagCategory.StackTrace);        
        }

        /// <summary>
        /// Parsed controller tags and data blocks
        /// </summary>
        /// <param name="device"></param>
        private void ParseDevice(Siemens.Engineering.HW.Device device, IList cDevices, string path = null)
        {
            // Only a device with a controller target adds anything. Other devices are skipped and
            // add no CDeviceItemView.
            Diags.WriteDiags("Enter ParseDevice", Diags.DiagCategory.StackTrace);

            // Only the first controller target among the device's top-level items is used.
            Siemens.Engineering.HW.ControllerTarget controllerTarget = GetDeviceControllerTargets(device);
            if (controllerTarget != null)
            {
                //
                // Add our device
                CDeviceItemView cDeviceItemView = new CDeviceItemView();
                // The controller name, not the device name, identifies the entry, and it is
                // prefixed with the folder path when there is one.
                cDeviceItemView.Name = (string.IsNullOrEmpty(path) ? TIATagNameHelper.MakeSafeTagName(controllerTarget.Name) : TIATagNameHelper.MakeSafeTagName(path, controllerTarget.Name));
                cDevices.Add(cDeviceItemView);

                //
                // Walk the tagtables
                foreach (Siemens.Engineering.SW.ControllerTagTable tagTable in controllerTarget.ControllerTagFolder.TagTables)
                {
                    CTagTableView tTagTableView = new CTagTableView();
                    // The table's Name is assigned only after ParseTagTable runs, so tags in root
                    // tables are named while the view's Name still holds whatever a new
                    // CTagTableView starts with.
                    ParseTagTable(tagTable, tTagTableView);
                    tTagTableView.Name = tagTable.Name;
                    cDeviceItemView.TagTables.Add(tTagTableView);
                }

                //
                // Drill down any groups - groups have to be in root folder
                foreach (Siemens.Engineering.SW.ControllerTagUserFolder tagTableFolder in controllerTarget.ControllerTagFolder.Folders)
                {
                    // Tag tables in folders get a path that starts from "PLC_Tags" combined with
                    // the folder name.
                    ParseTagTableGroupTagTableGroups(tagTableFolder, cDeviceItemView, TIATagNameHelper.MakeSafeTagName("PLC_Tags", tagTableFolder.Name));
                }

                //
                // Add our block groups - there can be groups nested in groups
                // At the programblock level only data blocks can represent tag sources
                // as the programblock actually holds the tags as part of its executable signature
                foreach (Siemens.Engineering.SW.IBlock block in controllerTarget.ProgramblockFolder.Blocks)
                {
                    // Only data blocks are collected. Other block kinds are passed over.
                    Siemens.Engineering.SW.DataBlock dataBlock = block as Siemens.Engineering.SW.DataBlock;
                    if (dataBlock != null)
                    {
                        CProgramBlockView cDataBlockView = new CProgramBlockView();                        
                        // This name is a fallback, because ParseDataBlock replaces it with the
                        // name read from the export when one is present.
                        cDataBlockView.Name = dataBlock.Name;
                        ParseDataBlock(dataBlock, ref cDataBlockView);
                        // Addresses are calculated only after the tags have been filled in from
                        // the export.
                        AddressHelper.CalculateBlockTagAddresses(ref cDataBlockView, true);
                        cDeviceItemView.Datablocks.Add(cDataBlockView);
                    }
                }

                //
                // Walk block groups  - it's OK to have nested groups
                foreach (Siemens.Engineering.SW.ProgramblockUserFolder group in controllerTarget.ProgramblockFolder.Folders)
                {
                    // Block folders take their path from the program block folder's name, with
                    // spaces replaced by underscores, combined with the folder name.
                    ParseBlockGroupBlockGroups(group, cDeviceItemView, TIATagNameHelper.MakeSafeTagName(controllerTarget.ProgramblockFolder.Name.Replace(' ', '_'), group.Name));
                }
            }

            Diags.WriteDiags("Exit ParseDevice", Diags.DiagCategory.StackTrace);        
        }

        /// <summary>
        /// Finds ControllerTagTables in controller tag folders
        /// </summary>
        /// <param name="group"></param>
        /// <param name="cdiv"></param>
        /// <param name="path"></param>
        private void ParseTagTableGroupTagTableGroups(Siemens.Engineering.SW.ControllerTagUserFolder group, CDeviceItemView cdiv, string path)
        {
            // Recursively collects the tag tables in a tag folder and its subfolders into cdiv,
            // and names each table with the folder path.
            Diags.WriteDiags("Enter ParseTagTableGroupTagTableGroups", Diags.DiagCategory.StackTrace);

            foreach (Siemens.Engineering.SW.ControllerTagTable tagTable in group.TagTables)
            {
                CTagTableView tTagTableView = new CTagTableView();
                // When a path exists, the table is named before parsing, so ParseTagTable prefixes
                // each tag with the table's full name. Without a path, the tags are parsed before
                // the name is set.
                if (!string.IsNullOrEmpty(path))
                {
                    m_clientInterface.WriteStatus(messageType.DEVICE, tagTable.Name);
                    tTagTableView.Name = TIATagNameHelper.MakeSafeTagName(path, tagTable.Name);
                    ParseTagTable(tagTable, tTagTableView);
                }
                else
                {
                    ParseTagTable(tagTable, tTagTableView);
                    tTagTableView.Name = TIATagNameHelper.MakeSafeTagName(tagTable.Name);
                }
                cdiv.TagTables.Add(tTagTableView);
            }

            foreach (Siemens.Engineering.SW.ControllerTagUserFolder childGroup in group.Folders)
            {
                if (string.IsNullOrEmpty(path))
                {
                    ParseTagTableGroupTagTableGroups(childGroup, cdiv, TIATagNameHelper.MakeSafeTagName(childGroup.Name));
                }
                else
                {
                    ParseTagTableGroupTagTableGroups(childGroup, cdiv, TIATagNameHelper.MakeSafeTagName(path, childGroup.Name));
                }
            }

            Diags.WriteDiags("Exit ParseTagTableGroupTagTableGroups", Diags.DiagCategory.StackTrace);        
        }

        /// <summary>
        /// Finds data blocks 
        /// </summary>
        /// <param name="group"></param>
        /// <param name="cdiv"></param>
        private void ParseBlockGroupBlockGroups(Siemens.Engineering.SW.ProgramblockUserFolder group, CDeviceItemView cdiv, string path)
        {
            // Recursively collects the data blocks in a block folder and its subfolders into cdiv.
            Diags.WriteDiags("Enter ParseBlockGroupBlockGroups", Diags.DiagCategory.StackTrace);

            // Now walk the programblocks in this group
            foreach (Siemens.Engineering.SW.IBlock block in group.Blocks)
            {
                Siemens.Engineering.SW.DataBlock dataBlock = block as Siemens.Engineering.SW.DataBlock;
                if (dataBlock != null)
                {
                    m_clientInterface.WriteStatus(messageType.DEVICE, dataBlock.Name);
                    CProgramBlockView cDataBlockView = new CProgramBlockView();
                    ParseDataBlock(dataBlock, ref cDataBlockView);

                    // The folder-qualified name replaces the name from the export only after
                    // ParseDataBlock has run. The block's tags therefore keep the export name as
                    // their prefix.
                    if (!string.IsNullOrEmpty(path))
                    {
                        cDataBlockView.Name = (TIATagNameHelper.MakeSafeTagName(path, dataBlock.Name));
                    }

                    AddressHelper.CalculateBlockTagAddresses(ref cDataBlockView, true);
                    cdiv.Datablocks.Add(cDataBlockView);
                }
            }

            // Drill any more groups
            foreach (Siemens.Engineering.SW.ProgramblockUserFolder childGroup in group.Folders)
            {
                if (string.IsNullOrEmpty(path))
                {
                    ParseBlockGroupBlockGroups(childGroup, cdiv, TIATagNameHelper.MakeSafeTagName(childGroup.Name));
                }
                else
                {
                    ParseBlockGroupBlockGroups(childGroup, cdiv, TIATagNameHelper.MakeSafeTagName(path, childGroup.Name));
                }
            }

            Diags.WriteDiags("Exit ParseBlockGroupBlockGroups", Diags.DiagCategory.StackTrace);        
        }

        /// <summary>
        /// Performs actual parsing of the TagTable
        /// </summary>
        /// <param name="tagTable"></param>
        /// <param name="tTableView"></param>
        private void ParseTagTable(Siemens.Engineering.SW.ControllerTagTable tagTable, CTagTableView tTableView)
        {
            Diags.WriteDiags("Enter ParseTagTable", Diags.DiagCategory.StackTrace);

            // Copies each tag's name, address, data type and comment for the current culture into
            // a CTagView. Each tag has its own try block, so a failing tag is skipped and the loop
            // goes on.
            foreach (Siemens.Engineering.SW.ControllerTag tag in tagTable.Tags)
            {
                try
                {
                    m_clientInterface.WriteStatus(messageType.DEVICE, tag.Name);

                    CTagView cTagView = new CTagView();
                    // When the table has a name, each tag's name is combined with it. Otherwise,
                    // the tag's own name is used.
                    cTagView.Name = (string.IsNullOrEmpty(tTableView.Name) ? TIATagNameHelper.MakeSafeTagName(tag.Name) : TIATagNameHelper.MakeSafeTagName(tTableView.Name, tag.Name));
                    cTagView.Address = tag.LogicalAddress;
                    cTagView.DataType = tag.DataTypeName;
                    cTagView.Description = tag.Comment.GetText(System.Globalization.CultureInfo.CurrentCulture);

                    m_clientInterface.WriteStatus(messageType.DEVICE, cTagView.Name);

                    tTableView.Tags.Add(cTagView);
                }
                catch (Exception e)
                {
                    Diags.WriteDiags("Exception thrown in ParseTagTable:" + e.Message, Diags.DiagCategory.All);
                    // The exception message is parsed as an error code; a message that is not an
                    // integer records the tag with code 0.
                    int nCode;
                    int.TryParse(e.Message, out nCode);
                    // The skipped tag is recorded on the table view with the parsed code, and
                    // nothing is added to Tags.
                    tTableView.AddSkippedTag(tag.Name, nCode);
                }
            }

            Diags.WriteDiags("Exit ParseTagTable", Diags.DiagCategory.StackTrace);        
        }

        /// <summary>
        /// Parses the data block to produce our tags
        /// </summary>
        private void ParseDataBlock(Siemens.Engineering.SW.DataBlock dataBlock, ref CProgramBlockView tBlockView)
        {
            // Exports the block to an XML file, fills tBlockView from that file, and then removes
            // it unless temp files are preserved. If the export fails, the failure is only logged,
            // and the caller still receives a view with no tags.
            Diags.WriteDiags("Enter COpennessInterface.ParseDataBlock", Diags.DiagCategory.StackTrace);                

            string strPath;
            if (!m_bPreserveTempFiles)
            {
                strPath = Path.GetTempPath();
            }
            else
            {
                // With preserved files, exports go into the directory of the executing assembly,
                // with a separator added so the file name can be concatenated.
                string strCurrentDir = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                strPath = strCurrentDir + Path.DirectorySeparatorChar;
            }

            // The file is named after the block, so two blocks with the same name write to the
            // same path.
            string strFile = strPath + dataBlock.Name + ".xml";
            bool bSuccess = true;
            // nErrorLocation records how far the export got, so the diagnostic names the failing
            // step: 1 check, 2 delete, 4 export.
            int nErrorLocation = 0;

            try
            {
                nErrorLocation = 1;
                // A file left from an earlier export at the same path is removed before the new
                // export.
                if (File.Exists(strFile))
                {
                    nErrorLocation = 2;
                    File.Delete(strFile);
                }

                nErrorLocation = 4;
                // The export includes default values and read-only data.
                dataBlock.Export(strFile, Siemens.Engineering.ExportOptions.WithDefaults | Siemens.Engineering.ExportOptions.WithReadOnly);
            }
            catch (Exception)
            {
                Diags.WriteDiags("Exception thrown in ParseDataBlock (code location " + nErrorLocation.ToString() + "), path = " + strFile, Diags.DiagCategory.All);
                bSuccess = false;
            }

            if (bSuccess)
            {
                // The file is parsed only when the export did not throw.
                var extractor = new CBlockExtractor();
                extractor.ParseDataBlock(strFile, ref tBlockView);
                if (!m_bPreserveTempFiles && File.Exists(strFile))
                {
                    File.Delete(strFile);
                }
            }

            Diags.WriteDiags("Exit ParseDataBlock", Diags.DiagCategory.StackTrace);        
        }

        bool IOpennessInterface.Initialize()
        {
            Diags.WriteDiags("Enter Initialize", Diags.DiagCategory.StackTrace);

            try
            {
                // The portal runs without a user interface. Openness failures are wrapped in
                // CAPIInitializeException.
                m_portal = new Siemens.Engineering.TiaPortal(Siemens.Engineering.TiaPortalMode.WithoutUserInterface);
            }
            catch (Siemens.Engineering.EngineeringException ex)
            {
                Diags.WriteDiags("EngineeringException thrown in Initialize: " + ex.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                throw new CAPIInitializeException(string.Join(":", ex.DetailMessageData), ex);
            }
            catch (Siemens.Engineering.NonRecoverableException ex)
            {
                Diags.WriteDiags("NonRecoverableException thrown in Initialize: " + ex.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                throw new CAPIInitializeException(string.Join(":", ex.DetailMessageData), ex);
            }

            Diags.WriteDiags("Exit Initialize", Diags.DiagCategory.StackTrace);        
            // This returns false only if the constructor returned without creating a portal.
            return (m_portal != null);
        }

        bool IOpennessInterface.OpenProject(string strProjectPath)
        {
            Diags.WriteDiags("Enter OpenProject", Diags.DiagCategory.StackTrace);

            // Without a successful Initialize, no project is opened and false is returned.
            if (m_portal != null)
            {
                try
                {
                    //
                    // Open our project
                    m_project = m_portal.Projects.Open(strProjectPath);
                }
                catch (Siemens.Engineering.EngineeringException ex)
                {
                    Diags.WriteDiags("EngineeringException thrown in OpenProject: " + ex.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                    throw new CProjectOpenException(string.Join(":", ex.DetailMessageData), ex);
                }
                catch (Siemens.Engineering.NonRecoverableException ex)
                {
                    Diags.WriteDiags("NonRecoverableException thrown in OpenProject: " + ex.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                    throw new CProjectOpenException(string.Join(":", ex.DetailMessageData), ex);
                }
                catch (Exception e)
                {
                    Diags.WriteDiags("Unknown exception thrown in OpenProject: " + e.Message, Diags.DiagCategory.All);
                    // Any other failure is also wrapped as CProjectOpenException, so callers see a
                    // single exception type for open errors.
                    throw new CProjectOpenException(string.Join(":", e.Message), e);
                }

                Diags.WriteDiags("Exit OpenProject, project is " + (m_project != null ? "not null" : "null"), Diags.DiagCategory.StackTrace);        
                return (m_project != null);
            }

            Diags.WriteDiags("Exit OpenProject, portal was null", Diags.DiagCategory.StackTrace);        
            return false;
        }

        /// <summary>
        /// Helper method to retrieve list of ControllerTargets from an HMI device
        /// </summary>
        /// <param name="device"></param>
        /// <returns></returns>
        private Siemens.Engineering.HW.ControllerTarget GetDeviceControllerTargets(Siemens.Engineering.HW.Device device)
        {
            Diags.WriteDiags("Enter GetDeviceControllerTargets", Diags.DiagCategory.StackTrace);

            // Only the device's top-level items are checked, and the first ControllerTarget found
            // is returned. null means none was found.
            foreach (Siemens.Engineering.HW.IDeviceItem deviceItem in device.DeviceItems)
            {
                m_clientInterface.WriteStatus(messageType.DEVICE, device.Name);
                Siemens.Engineering.HW.ControllerTarget controllerTarget = deviceItem as Siemens.Engineering.HW.ControllerTarget;
                if (controllerTarget != null)
                {
                    return controllerTarget;
                }
            }

            Diags.WriteDiags("Exit GetDeviceControllerTargets", Diags.DiagCategory.StackTrace);
            return null;
        }
        #endregion

        #region private fields
        /// <summary>
        /// m_clientInterface is set by GetDevices and is used by every helper for status messages.
        /// </summary>
        private CClientInterface m_clientInterface = null;
        private Siemens.Engineering.TiaPortal m_portal = null;
        /// <summary>
        /// m_project is set by OpenProject and is cleared by CloseProject.
        /// </summary>
        private Siemens.Engineering.Project m_project = null;
        /// <summary>
        /// m_bPreserveTempFiles chooses the export directory and whether exported files are deleted
        /// after parsing.
        /// </summary>
        private bool m_bPreserveTempFiles = false;
        #endregion
    }
}
