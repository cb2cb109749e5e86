// Stands in for the project storage of TIA Portal, which this machine lacks. Shared source of the
// two TIA Portal stand-ins (stubs/SiemensEngineering.V13, stubs/SiemensEngineering.V14SP1): each
// links this file and builds its own Openness objects from what it reads.
//
// A project file (.ap13, .ap14) is plain XML:
//
// <Project ReferenceLanguage="en-US" Languages="en-US de-DE">
//   <Device Name="Station_1">                        a device; its Plc and Item children are its device items
//     <Item Name="Rack_0" />                         a device item without software
//     <Plc Name="PLC_1">                             a device item holding a PLC
//       <TagTables Name="PLC tags">                  the PLC's root tag table group (folder)
//         <TagTable Name="Default tag table">
//           <Tag Name="Start" DataType="Bool" Address="%I0.0">
//             <Comment Lang="en-US">Start button</Comment>
//           </Tag>
//           <Tag Name="Lost" DataType="Int" Address="%MW4" Error="1005" />   reading it fails with that code
//         </TagTable>
//         <Group Name="Line">  ...TagTable, Group...  </Group>                  a user group (folder)
//       </TagTables>
//       <Blocks Name="Program blocks">               the PLC's root block group (folder)
//         <Block Name="Main" Number="1" Type="OB" /> a code block (any Type but GlobalDB, InstanceDB)
//         <Block Name="Data" Number="2" Type="GlobalDB">          or Type="InstanceDB" InstanceOf="FB name"
//           <Member Name="Speed" DataType="Int" Offset="0" Section="Static">   Section defaults to Static
//             <Comment Lang="en-US">Speed</Comment>
//           </Member>
//           <Member Name="Motor" DataType="Struct" Offset="16">     Offset: bits from the parent's start
//             <Member Name="On" DataType="Bool" Offset="0" />       nested members
//           </Member>
//         </Block>
//         <Group Name="Area 1">  ...Block, Group...  </Group>
//       </Blocks>
//     </Plc>
//   </Device>
//   <DeviceGroup Name="Line 2">  ...Device, DeviceGroup...  </DeviceGroup>
// </Project>
//
// Languages defaults to the reference language, which it must hold.

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace SiemensEngineering.Project
{
    internal class ProjectFile
    {
        public string ReferenceLanguage;
        public List<string> Languages;
        public List<PfDevice> Devices;
        public List<PfDeviceGroup> DeviceGroups;

        /// <summary>
        /// A missing or unreadable project file throws EngineeringException, as the portal does.
        /// </summary>
        public static ProjectFile Load(string strPath)
        {
            try
            {
                return Read(strPath);
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is System.Xml.XmlException ||
                                      e is InvalidDataException || e is ArgumentException)
            {
                throw new Siemens.Engineering.EngineeringException(e.Message, "Project '" + strPath + "' could not be opened", e.Message);
            }
        }

        private static ProjectFile Read(string strPath)
        {
            XElement root = XDocument.Load(strPath).Root;
            if (root.Name != "Project")
                throw new InvalidDataException("The file is not a project file: its root is <" + root.Name + ">");
            ProjectFile project = new ProjectFile();
            project.ReferenceLanguage = Required(root, "ReferenceLanguage");
            project.Languages = ((string)root.Attribute("Languages") ?? project.ReferenceLanguage)
                .Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).ToList();
            if (!project.Languages.Contains(project.ReferenceLanguage))
                throw new InvalidDataException("The reference language " + project.ReferenceLanguage + " is not a project language");
            project.Devices = root.Elements("Device").Select(ReadDevice).ToList();
            project.DeviceGroups = root.Elements("DeviceGroup").Select(ReadDeviceGroup).ToList();
            return project;
        }

        private static string Required(XElement element, string strAttribute)
        {
            string strValue = (string)element.Attribute(strAttribute);
            if (strValue == null)
                throw new InvalidDataException("<" + element.Name + "> lacks the attribute " + strAttribute);
            return strValue;
        }

        private static Dictionary<string, string> ReadComments(XElement element)
        {
            return element.Elements("Comment").ToDictionary(c => Required(c, "Lang"), c => c.Value);
        }

        private static PfDeviceGroup ReadDeviceGroup(XElement element)
        {
            return new PfDeviceGroup()
            {
                Name = Required(element, "Name"),
                Devices = element.Elements("Device").Select(ReadDevice).ToList(),
                Groups = element.Elements("DeviceGroup").Select(ReadDeviceGroup).ToList()
            };
        }

        private static PfDevice ReadDevice(XElement element)
        {
            return new PfDevice()
            {
                Name = Required(element, "Name"),
                Items = element.Elements().Where(e => e.Name == "Item" || e.Name == "Plc").Select(e => new PfDeviceItem()
                {
                    Plc = (e.Name == "Plc") ? ReadPlc(e) : null
                }).ToList()
            };
        }

        private static PfPlc ReadPlc(XElement element)
        {
            XElement tagTables = element.Element("TagTables") ?? new XElement("TagTables", new XAttribute("Name", "PLC tags"));
            XElement blocks = element.Element("Blocks") ?? new XElement("Blocks", new XAttribute("Name", "Program blocks"));
            return new PfPlc()
            {
                Name = Required(element, "Name"),
                TagTables = ReadTagGroup(tagTables),
                Blocks = ReadBlockGroup(blocks)
            };
        }

        private static PfTagGroup ReadTagGroup(XElement element)
        {
            return new PfTagGroup()
            {
                Name = Required(element, "Name"),
                Tables = element.Elements("TagTable").Select(t => new PfTagTable()
                {
                    Name = Required(t, "Name"),
                    Tags = t.Elements("Tag").Select(g => new PfTag()
                    {
                        Name = Required(g, "Name"),
                        DataType = Required(g, "DataType"),
                        Address = (string)g.Attribute("Address") ?? "",
                        Error = (string)g.Attribute("Error"),
                        Comments = ReadComments(g)
                    }).ToList()
                }).ToList(),
                Groups = element.Elements("Group").Select(ReadTagGroup).ToList()
            };
        }

        private static PfBlockGroup ReadBlockGroup(XElement element)
        {
            return new PfBlockGroup()
            {
                Name = Required(element, "Name"),
                Blocks = element.Elements("Block").Select(b => new PfBlock()
                {
                    Name = Required(b, "Name"),
                    Number = Required(b, "Number"),
                    Type = Required(b, "Type"),
                    InstanceOf = (string)b.Attribute("InstanceOf"),
                    Members = b.Elements("Member").Select(ReadMember).ToList()
                }).ToList(),
                Groups = element.Elements("Group").Select(ReadBlockGroup).ToList()
            };
        }

        private static PfMember ReadMember(XElement element)
        {
            return new PfMember()
            {
                Name = Required(element, "Name"),
                DataType = Required(element, "DataType"),
                Section = (string)element.Attribute("Section") ?? "Static",
                Offset = (string)element.Attribute("Offset"),
                Comments = ReadComments(element),
                Members = element.Elements("Member").Select(ReadMember).ToList()
            };
        }
    }

    internal class PfDeviceGroup
    {
        public string Name;
        public List<PfDevice> Devices;
        public List<PfDeviceGroup> Groups;
    }

    internal class PfDevice
    {
        public string Name;
        public List<PfDeviceItem> Items;
    }

    internal class PfDeviceItem
    {
        public PfPlc Plc;
    }

    internal class PfPlc
    {
        public string Name;
        public PfTagGroup TagTables;
        public PfBlockGroup Blocks;
    }

    internal class PfTagGroup
    {
        public string Name;
        public List<PfTagTable> Tables;
        public List<PfTagGroup> Groups;
    }

    internal class PfTagTable
    {
        public string Name;
        public List<PfTag> Tags;
    }

    internal class PfTag
    {
        public string Name;
        public string DataType;
        public string Address;
        public string Error;
        public Dictionary<string, string> Comments;

        /// <summary>
        /// A tag the project file marks with an Error code cannot be read: the exception's message
        /// is that code.
        /// </summary>
        public string ReadAddress()
        {
            if (Error != null)
                throw new Siemens.Engineering.EngineeringException(Error, "The address of tag '" + Name + "' cannot be read", Error);
            return Address;
        }
    }

    internal class PfBlockGroup
    {
        public string Name;
        public List<PfBlock> Blocks;
        public List<PfBlockGroup> Groups;
    }

    internal class PfBlock
    {
        public string Name;
        public string Number;
        public string Type;
        public string InstanceOf;
        public List<PfMember> Members;

        public bool IsDataBlock => Type == "GlobalDB" || Type == "InstanceDB";

        /// <summary>
        /// The block's Interface element as both export documents hold it: Sections/Section/Member
        /// in a default namespace of their own, nested members inside their parent Member, each
        /// member's Offset (only with read-only attributes) and its comments as MultiLanguageText.
        /// </summary>
        public XElement InterfaceElement(bool bWithReadOnly)
        {
            XNamespace ns = InterfaceNamespace;
            return new XElement("Interface",
                new XElement(ns + "Sections",
                    Members.Select(m => m.Section).Distinct().Select(section =>
                        new XElement(ns + "Section", new XAttribute("Name", section),
                            Members.Where(m => m.Section == section).Select(m => m.ToElement(ns, bWithReadOnly))))));
        }

        public const string InterfaceNamespace = "urn:openness-stand-in:SW:Interface";
    }

    internal class PfMember
    {
        public string Name;
        public string DataType;
        public string Section;
        public string Offset;
        public Dictionary<string, string> Comments;
        public List<PfMember> Members;

        public XElement ToElement(XNamespace ns, bool bWithReadOnly)
        {
            return new XElement(ns + "Member", new XAttribute("Name", Name), new XAttribute("Datatype", DataType),
                (bWithReadOnly && Offset != null)
                    ? new XElement(ns + "AttributeList", new XElement(ns + "IntegerAttribute", new XAttribute("Name", "Offset"), Offset))
                    : null,
                Comments.Count > 0
                    ? new XElement(ns + "Comment", Comments.Select(c => new XElement(ns + "MultiLanguageText", new XAttribute("Lang", c.Key), c.Value)))
                    : null,
                Members.Select(m => m.ToElement(ns, bWithReadOnly)));
        }
    }
}
