// Stands in for TIA Portal V14 SP1 Openness: the hardware objects (Siemens.Engineering.HW,
// Siemens.Engineering.HW.Features), built from the plain project file. Written from the calls of
// PortalWorkerv14sp1 only.

using System.Collections.Generic;
using System.Linq;
using Siemens.Engineering.HW.Features;
using Siemens.Engineering.SW;
using SiemensEngineering.Project;

namespace Siemens.Engineering.HW
{
    public class Device
    {
        internal Device(PfDevice device, IList<Language> languages)
        {
            Name = device.Name;
            DeviceItems = device.Items.Select(i => new DeviceItem(i, languages)).ToList();
        }

        public string Name { get; }
        public IList<DeviceItem> DeviceItems { get; }
    }

    public class DeviceItem
    {
        private readonly SoftwareContainer m_softwareContainer;

        internal DeviceItem(PfDeviceItem item, IList<Language> languages)
        {
            if (item.Plc != null)
                m_softwareContainer = new SoftwareContainer(new PlcSoftware(item.Plc, languages));
        }

        /// <summary>
        /// The item's service of the given type, or null when it offers none (only a PLC item
        /// offers a SoftwareContainer).
        /// </summary>
        public T GetService<T>() where T : class
        {
            return m_softwareContainer as T;
        }
    }

    public class DeviceUserGroup
    {
        internal DeviceUserGroup(PfDeviceGroup group, IList<Language> languages)
        {
            Name = group.Name;
            Devices = group.Devices.Select(d => new Device(d, languages)).ToList();
            Groups = group.Groups.Select(g => new DeviceUserGroup(g, languages)).ToList();
        }

        public string Name { get; }
        public IList<Device> Devices { get; }
        public IList<DeviceUserGroup> Groups { get; }
    }
}

namespace Siemens.Engineering.HW.Features
{
    public class SoftwareContainer
    {
        internal SoftwareContainer(Software software)
        {
            Software = software;
        }

        public Software Software { get; }
    }
}
