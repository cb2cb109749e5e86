/*
 * Connects to TIA Portal through the Openness API, opens one project and walks its devices to
 * build view objects (device views holding tag tables and data blocks) for the caller to write
 * out. The calls must run in this order: Initialize starts a portal with no user interface,
 * OpenProject opens the project and records its reference language, GetDevices fills the caller's
 * list, and CloseProject closes the project. For each device with PLC software, the tag table
 * groups and block groups are walked recursively. Tables and blocks are collected in flat lists,
 * and the group nesting survives only as a path in their names. Each data block is exported to an
 * XML file, parsed by CBlockExtractor, and then has its tag addresses calculated. Openness
 * engineering and non-recoverable exceptions are wrapped in the interface's own exception types,
 * which Main maps to exit codes.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.IO;

using Siemens.Engineering;
using Siemens.Engineering.HW;
using Siemens.Engineering.HW.Features;
using Siemens.Engineering.SW;

using Siemens.Engineering.SW.Tags;
using Siemens.Engineering.SW.Blocks;
using OpennessInterface.TIAPortalUtilities;
using OpennessInterface.ViewModel;
using OpennessInterface;
using OpennessInterface.ViewModel.ProgramBlock;
using OpennessInterface.ViewModel.TagTable;

namespace PortalWorkerv14sp1
{
    class COpennessInterface : IOpennessInterface
    {
        /// <summary>
        /// Set at the start of GetDevices; every parse helper and GetDeviceControllerTargets writes
        /// status through it, so none of them may run before GetDevices.
        /// </summary>
        private CClientInterface m_clientInterface;
        private TiaPortal m_portal;
        /// <summary>
        /// Assigned by OpenProject and cleared by CloseProject; GetDevices does nothing while it is
        /// null, and ParseTagTable reads the reference language from it.
        /// </summary>
        private Project m_project;
        /// <summary>
        /// Culture name of the project's reference language, for example "en-US", recorded in
        /// OpenProject and passed to CBlockExtractor to choose which MultiLanguageText comment
        /// becomes a data block tag's description.
        /// </summary>
        private string m_refCulture;
        /// <summary>
        /// When true, exported data block XML files are written next to the executing assembly and
        /// kept; when false they go to the temp directory and are deleted after parsing.
        /// </summary>
        private bool m_bPreserveTempFiles = false;

        /// <summary>
        /// Chains to the bool constructor with false, so exported temp files are deleted by
        /// default.
        /// </summary>
        public COpennessInterface()
            : this(false)
        {
            Diags.WriteDiags("Enter COpennessInterface()", Diags.DiagCategory.StackTrace);
            Diags.WriteDiags("Exit COpennessInterface()", Diags.DiagCategory.StackTrace);
        }

        public COpennessInterface(bool bPreserveTempFiles)
        {
            Diags.WriteDiags("Enter COpennessInterface", Diags.DiagCategory.StackTrace);
            m_bPreserveTempFiles = bPreserveTempFiles;
            Diags.WriteDiags("Exit COpennessInterface", Diags.DiagCategory.StackTrace);
        }

        #region IOpennessInterface Members

        /// <summary>
        /// Closes and forgets the open project; calling it with no project open, or a second time,
        /// does nothing.
        /// </summary>
        void IOpennessInterface.CloseProject()
        {
            Diags.WriteDiags("Enter CloseProject", Diags.DiagCategory.StackTrace);
            if (m_project != null)
            {
                m_project.Close();
                m_project = null;
            }
            Diags.WriteDiags("Exit CloseProject", Diags.DiagCategory.StackTrace);
        }

        /// <summary>
        /// Appends one CDeviceItemView per device with PLC software to the caller's list, first for
        /// ungrouped devices and then, depth-first, for devices in user groups. The client
        /// interface must be stored before any helper runs, because the helpers report progress
        /// through it.
        /// </summary>
        void IOpennessInterface.GetDevices(IList devices, CClientInterface clientInterface)
        {
            m_clientInterface = clientInterface;
            Diags.WriteDiags("Enter GetDevices", Diags.DiagCategory.StackTrace);

            try {
                // With no open project, the list is returned unchanged and no status is written.
                if (m_project != null)
                {
                    foreach (Device device in m_project.Devices)
                    {

                        PlcSoftware deviceController = GetDeviceControllerTargets(device);
                        if (deviceController != null)
                        {
                            // Ungrouped devices keep the PLC software name unchanged, unlike
                            // grouped devices, whose names also carry the group path.
                            CDeviceItemView cDeviceItemView = new CDeviceItemView() { Name = deviceController.Name };
                            devices.Add(cDeviceItemView);
                            m_clientInterface.WriteStatus(messageType.DEVICE, deviceController.TagTableGroup.Name);
                            // The root tag table group's name is the starting path, so a table in
                            // a nested user group is named from the root group name, each group
                            // name below it, and the table name.
                            ParseTagTableGroupTagTableGroups(deviceController.TagTableGroup, cDeviceItemView,
                                TIATagNameHelper.MakeSafeTagName(deviceController.TagTableGroup.Name));

                            m_clientInterface.WriteStatus(messageType.DEVICE, deviceController.BlockGroup.Name);
                            ParseBlockGroupBlockGroups(deviceController.BlockGroup, cDeviceItemView,
                                TIATagNameHelper.MakeSafeTagName(deviceController.BlockGroup.Name));
                        }
                    }

                    foreach (DeviceUserGroup group in m_project.DeviceGroups)
                    {
                        m_clientInterface.WriteStatus(messageType.DEVICE, group.Name);
                        ParseDeviceGroupDeviceGroups(group, devices, TIATagNameHelper.MakeSafeTagName(group.Name));
                    }
                }
            }
            catch (Siemens.Engineering.EngineeringException exc)
            {
                // The detail message items are joined with colons to form the
                // CTagExtractionException message, which Main reports as TAG_EXTRACTION_FAILED.
                Diags.WriteDiags("Engineering Exception:" + exc.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                throw new CTagExtractionException(string.Join(":", exc.DetailMessageData), exc);
            }
            catch (Siemens.Engineering.NonRecoverableException exc)
            {
                Diags.WriteDiags("NonRecoverable Exception:" + exc.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                throw new CTagExtractionException(string.Join(":", exc.DetailMessageData), exc);
            }

            Diags.WriteDiags("Exit GetDevices", Diags.DiagCategory.StackTrace);
        }

        /// <summary>
        /// Handles the devices directly in this group before recursing into child groups, and
        /// extends the path by one group name per level. GetDevices always passes the group name;
        /// the null default only makes the child paths start from the child's own name.
        /// </summary>
        private void ParseDeviceGroupDeviceGroups(DeviceUserGroup group, IList cDevices, string path = null)
        {
            Diags.WriteDiags("Enter ParseDeviceGroupDeviceGroups", Diags.DiagCategory.StackTrace);

            foreach (Device device in group.Devices)
            {
                m_clientInterface.WriteStatus(messageType.DEVICE, device.Name);
                PlcSoftware deviceController = GetDeviceControllerTargets(device);
                if (deviceController != null)
                {
                    m_clientInterface.WriteStatus(messageType.DEVICE, deviceController.Name);
                    // The device name combines the path with the PLC software name, or is the
                    // software name alone when no path is given.
                    CDeviceItemView cDeviceItemView = new CDeviceItemView() { Name = (String.IsNullOrEmpty(path)) ? TIATagNameHelper.MakeSafeTagName(deviceController.Name) :
                            TIATagNameHelper.MakeSafeTagName(path, deviceController.Name) };
                    cDevices.Add(cDeviceItemView);
                    m_clientInterface.WriteStatus(messageType.DEVICE, deviceController.TagTableGroup.Name);
                    ParseTagTableGroupTagTableGroups(deviceController.TagTableGroup, cDeviceItemView,
                                TIATagNameHelper.MakeSafeTagName(deviceController.TagTableGroup.Name));
                    m_clientInterface.WriteStatus(messageType.DEVICE, deviceController.BlockGroup.Name);
                    ParseBlockGroupBlockGroups(deviceController.BlockGroup, cDeviceItemView,
                                TIATagNameHelper.MakeSafeTagName(deviceController.BlockGroup.Name));
                }
            }

            foreach (DeviceUserGroup childGroup in group.Groups)
            {
                // An empty path starts the child's path from the child's name alone; otherwise the
                // child's name is appended to the current path.
                if (String.IsNullOrEmpty(path))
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
        /// Adds one CTagTableView per table straight into the device's TagTables list, so tables
        /// from every nesting level end up side by side. Only their names show which group they
        /// came from.
        /// </summary>
        private void ParseTagTableGroupTagTableGroups(PlcTagTableGroup group, CDeviceItemView cdiv, string path)
        {
            Diags.WriteDiags("Enter ParseTagTableGroupTagTableGroups", Diags.DiagCategory.StackTrace);

            foreach (PlcTagTable tagTable in group.TagTables)
            {
                CTagTableView tTableView = new CTagTableView();
                // The order of steps differs by branch: in a user group the table name is set
                // before ParseTagTable, so each tag name is prefixed with it. For root tables the
                // name is assigned only after parsing, so their tags are named without the table
                // prefix unless CTagTableView starts with a name.
                if (tagTable.Parent is PlcTagTableUserGroup)
                {
                    m_clientInterface.WriteStatus(messageType.DEVICE, tagTable.Name);
                    tTableView.Name = TIATagNameHelper.MakeSafeTagName(path, tagTable.Name);
                    ParseTagTable(tagTable, tTableView);
                }
                else
                {
                    ParseTagTable(tagTable, tTableView);
                    tTableView.Name = TIATagNameHelper.MakeSafeTagName(tagTable.Name);
                }
                cdiv.TagTables.Add(tTableView);
            }

            foreach (PlcTagTableGroup userGroup in group.Groups)
            {
                if (String.IsNullOrEmpty(path))
                {
                    ParseTagTableGroupTagTableGroups(userGroup, cdiv, TIATagNameHelper.MakeSafeTagName(userGroup.Name));
                }
                else
                {
                    ParseTagTableGroupTagTableGroups(userGroup, cdiv, TIATagNameHelper.MakeSafeTagName(path, userGroup.Name));
                }
            }

            Diags.WriteDiags("Exit ParseTagTableGroupTagTableGroups", Diags.DiagCategory.StackTrace);
        }

        /// <summary>
        /// Only blocks that are DataBlock instances are kept; other block kinds are skipped. Blocks
        /// from all nested groups go into the one Datablocks list of the device view.
        /// </summary>
        private void ParseBlockGroupBlockGroups(PlcBlockGroup group, CDeviceItemView cdiv, string path)
        {
            Diags.WriteDiags("Enter ParseBlockGroupBlockGroups", Diags.DiagCategory.StackTrace);

            foreach (PlcBlock block in group.Blocks)
            {
                DataBlock db = block as DataBlock;
                if (db != null)
                {
                    m_clientInterface.WriteStatus(messageType.DEVICE, db.Name);
                    CProgramBlockView tBlockView = new CProgramBlockView();
                    ParseDataBlock(db, ref tBlockView);
                    // Blocks in user groups get the group path prefixed to their name, replacing
                    // the name read from the exported XML. Root-level blocks keep the name set by
                    // CBlockExtractor.
                    if (block.Parent is PlcBlockUserGroup)
                    {
                        tBlockView.Name = TIATagNameHelper.MakeSafeTagName(path, db.Name);
                    }
                    // Runs after the name and tags are final and before the view is stored; it
                    // also runs for a block whose export failed, which then has no parsed tags.
                    AddressHelper.CalculateBlockTagAddresses(ref tBlockView, true);
                    cdiv.Datablocks.Add(tBlockView);
                }
            }

            foreach (PlcBlockGroup userGroup in group.Groups)
            {
                if (String.IsNullOrEmpty(path))
                {
                    ParseBlockGroupBlockGroups(userGroup, cdiv, TIATagNameHelper.MakeSafeTagName(userGroup.Name));
                }
                else
                {
                    ParseBlockGroupBlockGroups(userGroup, cdiv, TIATagNameHelper.MakeSafeTagName(path, userGroup.Name));
                }
            }

            Diags.WriteDiags("Exit ParseBlockGroupBlockGroups", Diags.DiagCategory.StackTrace);
        }

        /// <summary>
        /// Converts each tag on its own. Any exception thrown while reading one tag's properties,
        /// for example during the comment lookup, records that tag as skipped and moves on to the
        /// next one instead of aborting the table.
        /// </summary>
        private void ParseTagTable(PlcTagTable tagTable, CTagTableView tTableView)
        {
            Diags.WriteDiags("Enter ParseTagTable", Diags.DiagCategory.StackTrace);
            foreach (PlcTag tag in tagTable.Tags)
            {
                try
                {
                    m_clientInterface.WriteStatus(messageType.DEVICE, tag.Name);
                    // The tag name is prefixed with the table view's name when that name is
                    // already set, which depends on the order used in
                    // ParseTagTableGroupTagTableGroups.
                    CTagView tTagView = new CTagView()
                    {
                        Name =
                            String.IsNullOrEmpty(tTableView.Name) ? TIATagNameHelper.MakeSafeTagName(tag.Name) :
                            TIATagNameHelper.MakeSafeTagName(tTableView.Name, tag.Name),
                        Address = tag.LogicalAddress,
                        DataType = tag.DataTypeName,
                        Description = tag.Comment.Items.Find(m_project.LanguageSettings.ReferenceLanguage).Text
                    };
                    m_clientInterface.WriteStatus(messageType.DEVICE, tTagView.Name);
                    tTableView.Tags.Add(tTagView);
                }
                catch (Exception e)
                {
                    Diags.WriteDiags("Exception thrown in ParseTagTable, skipping tag: Reason=" + e.Message, Diags.DiagCategory.All);
                    // The message is the error code; a non-numeric message records code 0.
                    int nCode;
                    Int32.TryParse(e.Message, out nCode);
                    tTableView.AddSkippedTag(tag.Name, nCode);   // record skipped tags for logging
                }
            }
            Diags.WriteDiags("Exit ParseTagTable", Diags.DiagCategory.StackTrace);
        }

        /// <summary>
        /// Parses a datablock and populates a CProgramBlockView
        /// </summary>
        /// <param name="dataBlock">DataBlock</param>
        /// <param name="tBlockView">CProgramBlockView</param>
        private void ParseDataBlock(DataBlock dataBlock, ref CProgramBlockView tBlockView)
        {
            // Exports the block to an XML file named after the block and lets CBlockExtractor fill
            // the view from it. An export failure is only logged and leaves the view unfilled, so
            // one bad block does not stop the walk.
            Diags.WriteDiags("Enter COpennessInterface.ParseDataBlock", Diags.DiagCategory.StackTrace);
            string filename;

            if (!m_bPreserveTempFiles)
            {
                // GetTempPath ends with a directory separator, so plain concatenation works; a
                // block named "Motor" becomes "Motor.xml" in the temp directory.
                filename = System.IO.Path.GetTempPath() + dataBlock.Name + ".xml";
            }
            else
            {
                string path = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                filename = path + Path.DirectorySeparatorChar + dataBlock.Name + ".xml";
            }

            bool bSucceeded = true;
            

            // Records the last step reached (1 existence check, 2 delete, 3 FileInfo, 4 export) so
            // the log shows which step threw.
            int nErrorLocation = 0;
            try
            {
                // Delete existing files if they exist
                nErrorLocation = 1;
                if (File.Exists(filename))
                {
                    nErrorLocation = 2;
                    // A file left at the same path from an earlier run is removed before
                    // exporting.
                    File.Delete(filename);
                }
                nErrorLocation = 3;
                FileInfo dataFile = new FileInfo(filename);
                nErrorLocation = 4;
                // Read-only attributes and default values are included in the export;
                // CBlockExtractor reads member Offset values from IntegerAttribute elements of
                // this file.
                dataBlock.Export(dataFile, Siemens.Engineering.ExportOptions.WithReadOnly | Siemens.Engineering.ExportOptions.WithDefaultValues); 
            }
            catch (System.Exception)
            {
                Diags.WriteDiags("Exception thrown in ParseDataBlock (code location " + nErrorLocation + "), path = " + filename, Diags.DiagCategory.All);
                bSucceeded = false;   // we don't want to abort processing if a single data block export has an issue
            }
            

            // The file is parsed only if the export succeeded. It is deleted only after a parse
            // that returns normally; if parsing throws, the exception leaves this method and the
            // file stays.
            if (bSucceeded)
            { 
                // Parse the exported file
                CBlockExtractor cbe = new CBlockExtractor();
                // Needs m_refCulture from OpenProject to pick the description language.
                cbe.ParseDataBlock(filename, ref tBlockView, m_refCulture);

                // delete temp file if we need to
                if (!m_bPreserveTempFiles && File.Exists(filename))
                {
                    File.Delete(filename);
                }
            }
            Diags.WriteDiags("Exit COpennessInterface.ParseDataBlock", Diags.DiagCategory.StackTrace);
        }

        #endregion

        #region IOpennessInterface Members

        /// <summary>
        /// Starts a TIA Portal instance with no user interface. OpenProject returns false until
        /// this has succeeded. Openness failures are rethrown as CAPIInitializeException.
        /// </summary>
        bool IOpennessInterface.Initialize()
        {
            Diags.WriteDiags("Enter Initialize", Diags.DiagCategory.StackTrace);
            try
            {
                // Start TIA
                m_portal = new TiaPortal(TiaPortalMode.WithoutUserInterface); // use this call to run in background instead of TiaPortalMode
            }
            catch (Siemens.Engineering.EngineeringException exc)
            {
                Diags.WriteDiags("EngineeringException thrown in Initialize: " + exc.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                throw new CAPIInitializeException(string.Join(":", exc.DetailMessageData), exc);
            }
            catch (Siemens.Engineering.NonRecoverableException exc)
            {
                Diags.WriteDiags("NonRecoverableException thrown in Initialize: " + exc.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                throw new CAPIInitializeException(string.Join(":", exc.DetailMessageData), exc);
            }
            Diags.WriteDiags("Exit Initialize", Diags.DiagCategory.StackTrace);
            return m_portal != null;
        }

        /// <summary>
        /// Opens the project file and records its reference language culture. It returns false
        /// without trying when no portal exists. Any exception is rethrown as
        /// CProjectOpenException.
        /// </summary>
        bool IOpennessInterface.OpenProject(string strProjectPath)
        {
            Diags.WriteDiags("Enter OpenProject", Diags.DiagCategory.StackTrace);
            if (m_portal != null)
            {
                var projectInfo = new FileInfo(strProjectPath);
                try
                {
                    m_project = m_portal.Projects.Open(projectInfo);
                    // Read right after opening, so any data block parse in GetDevices can use it.
                    m_refCulture = m_project.LanguageSettings.ReferenceLanguage.Culture.Name;
                }
                catch (Siemens.Engineering.EngineeringException exc)
                {
                    Diags.WriteDiags("EngineeringException thrown in OpenProject: " + exc.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                    throw new CProjectOpenException(string.Join(":", exc.DetailMessageData), exc);
                }
                catch (Siemens.Engineering.NonRecoverableException exc)
                {
                    Diags.WriteDiags("NonRecoverableException thrown in OpenProject: " + exc.DetailMessageData?.ToString(), Diags.DiagCategory.All);
                    // This will catch errors such as when attempting to load a project file that is currently open in TIA,
                    // as well as some project file corruptions.
                    throw new CProjectOpenException(string.Join(":", exc.DetailMessageData), exc);
                }
                catch (Exception exc)   // this will catch filepath errors
                {
                    Diags.WriteDiags("Unknown exception thrown in OpenProject: " + exc.Message, Diags.DiagCategory.All);
                    // Joining a single string returns the message unchanged.
                    throw new CProjectOpenException(string.Join(":", exc.Message), exc);
                }
                Diags.WriteDiags("Exit OpenProject, project is " + ((m_project != null) ? "not null" : "null"), Diags.DiagCategory.StackTrace);
                return m_project != null;
            }
            Diags.WriteDiags("Exit OpenProject, portal was null", Diags.DiagCategory.StackTrace);
            return false;
        }
        #endregion

        /// <summary>
        /// Returns the targets of a Siemens CPU / controller device
        /// </summary>
        /// <param name="device">Siemens Hardware-Device</param>
        /// <returns>Targets of a Siemens CPU / controller device</returns>
        private PlcSoftware GetDeviceControllerTargets(Device device)
        {
            // Returns the software of the first device item that offers a SoftwareContainer, cast
            // to PlcSoftware. If that software is not PLC software, the result is null without
            // checking later items. A device with no such item also gives null, and callers then
            // skip the device.
            Diags.WriteDiags("Enter GetDeviceControllerTargets", Diags.DiagCategory.StackTrace);
            foreach (DeviceItem deviceItem in device.DeviceItems)
            {
                // Reports the device name once per device item examined.
                m_clientInterface.WriteStatus(messageType.DEVICE, device.Name);
                var softwareContainer = deviceItem.GetService<SoftwareContainer>();
                if (softwareContainer != null)
                {
                    //Cast Software to a PLCSoftware file
                    return softwareContainer.Software as PlcSoftware;
                }
            }
            Diags.WriteDiags("Exit GetDeviceControllerTargets", Diags.DiagCategory.StackTrace);
            return null;
        }
    }
}
