// Stands in for TIA Portal V13 Openness: the hardware objects (Siemens.Engineering.HW), built from
// the plain project file. Written from the calls of PortalWorkerv13 only. A PLC is a device item
// of its own kind, ControllerTarget.

using System.Collections.Generic;
using System.Linq;
using Siemens.Engineering.SW;
using SiemensEngineering.Project;

namespace Siemens.Engineering.HW
{
    public class Device
    {
        internal Device(PfDevice device)
        {
            Name = device.Name;
            DeviceItems = device.Items.Select(i => (i.Plc != null) ? new ControllerTarget(i.Plc) : (IDeviceItem)new DeviceItem()).ToList();
        }

        public string Name { get; }
        public IList<IDeviceItem> DeviceItems { get; }
    }

    public interface IDeviceItem
    {
    }

    public class DeviceItem : IDeviceItem
    {
        internal DeviceItem() { }
    }

    public class ControllerTarget : IDeviceItem
    {
        internal ControllerTarget(PfPlc plc)
        {
            Name = plc.Name;
            ControllerTagFolder = new ControllerTagFolder(plc.TagTables);
            ProgramblockFolder = new ProgramblockFolder(plc.Blocks);
        }

        public string Name { get; }
        public ControllerTagFolder ControllerTagFolder { get; }
        public ProgramblockFolder ProgramblockFolder { get; }
    }
}
