// Stands in for TIA Portal V13 and its Openness API (namespace Siemens.Engineering), which this
// machine lacks. Written from the calls of PortalWorkerv13 only. The portal opens the plain
// project file that stubs/SiemensEngineering.Project/ProjectFile.cs describes and reads.

using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Siemens.Engineering.HW;
using SiemensEngineering.Project;

namespace Siemens.Engineering
{
    public enum CloseMode
    {
        DoNotSaveAnyChange
    }

    [Flags]
    public enum ExportOptions
    {
        WithDefaults = 1,
        WithReadOnly = 2
    }

    public class ProjectComposition
    {
        /// <summary>
        /// A missing or unreadable project file throws EngineeringException.
        /// </summary>
        public Project Open(string path)
        {
            return new Project(ProjectFile.Load(path));
        }
    }

    public class Project
    {
        internal Project(ProjectFile file)
        {
            Devices = file.Devices.Select(d => new Device(d)).ToList();
            DeviceFolders = file.DeviceGroups.Select(g => new DeviceUserFolder(g)).ToList();
        }

        public IList<Device> Devices { get; }
        public IList<DeviceUserFolder> DeviceFolders { get; }

        public void Close(CloseMode mode) { }
    }

    public class DeviceUserFolder
    {
        internal DeviceUserFolder(PfDeviceGroup group)
        {
            Name = group.Name;
            Devices = group.Devices.Select(d => new Device(d)).ToList();
            Folders = group.Groups.Select(g => new DeviceUserFolder(g)).ToList();
        }

        public string Name { get; }
        public IList<Device> Devices { get; }
        public IList<DeviceUserFolder> Folders { get; }
    }

    public class MultilingualText
    {
        private readonly Dictionary<string, string> m_texts;

        internal MultilingualText(Dictionary<string, string> texts)
        {
            m_texts = texts;
        }

        /// <summary>
        /// The text in the culture, or "" when it has none.
        /// </summary>
        public string GetText(CultureInfo culture)
        {
            return m_texts.TryGetValue(culture.Name, out string text) ? text : "";
        }
    }
}
