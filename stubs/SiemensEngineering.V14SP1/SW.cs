// Stands in for TIA Portal V14 SP1 Openness: the PLC software (Siemens.Engineering.SW, .SW.Tags,
// .SW.Blocks), built from the plain project file. Written from the calls of PortalWorkerv14sp1
// only. DataBlock.Export writes the block as an SW.Blocks.GlobalDB or SW.Blocks.InstanceDB document.

using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Siemens.Engineering.SW.Blocks;
using Siemens.Engineering.SW.Tags;
using SiemensEngineering.Project;

namespace Siemens.Engineering.SW
{
    /// <summary>
    /// Builds the PLC software, tag table tree and block tree from the project file's PLC entry,
    /// and gives each data block an Export that writes a short XML document read from that entry.
    /// </summary>
    public class Software
    {
        public string Name { get; protected set; }
    }

    public class PlcSoftware : Software
    {
        internal PlcSoftware(PfPlc plc, IList<Language> languages)
        {
            Name = plc.Name;
            TagTableGroup = new PlcTagTableSystemGroup(plc.TagTables, languages);
            BlockGroup = new PlcBlockSystemGroup(plc.Blocks);
        }

        public PlcTagTableSystemGroup TagTableGroup { get; }
        public PlcBlockSystemGroup BlockGroup { get; }
    }
}

namespace Siemens.Engineering.SW.Tags
{
    public abstract class PlcTagTableGroup
    {
        internal PlcTagTableGroup(PfTagGroup group, IList<Language> languages)
        {
            Name = group.Name;
            TagTables = group.Tables.Select(t => new PlcTagTable(t, this, languages)).ToList();
            Groups = group.Groups.Select(g => new PlcTagTableUserGroup(g, languages)).ToList();
        }

        public string Name { get; }
        public IList<PlcTagTable> TagTables { get; }
        public IList<PlcTagTableUserGroup> Groups { get; }
    }

    public class PlcTagTableSystemGroup : PlcTagTableGroup
    {
        internal PlcTagTableSystemGroup(PfTagGroup group, IList<Language> languages) : base(group, languages) { }
    }

    public class PlcTagTableUserGroup : PlcTagTableGroup
    {
        internal PlcTagTableUserGroup(PfTagGroup group, IList<Language> languages) : base(group, languages) { }
    }

    public class PlcTagTable
    {
        internal PlcTagTable(PfTagTable table, PlcTagTableGroup parent, IList<Language> languages)
        {
            Name = table.Name;
            Parent = parent;
            Tags = table.Tags.Select(t => new PlcTag(t, languages)).ToList();
        }

        public string Name { get; }
        public object Parent { get; }
        public IList<PlcTag> Tags { get; }
    }

    public class PlcTag
    {
        private readonly PfTag m_tag;

        internal PlcTag(PfTag tag, IList<Language> languages)
        {
            m_tag = tag;
            Comment = new MultilingualText(languages, tag.Comments);
        }

        public string Name => m_tag.Name;
        public string DataTypeName => m_tag.DataType;
        public MultilingualText Comment { get; }

        public string LogicalAddress => m_tag.ReadAddress();
    }
}

namespace Siemens.Engineering.SW.Blocks
{
    public abstract class PlcBlockGroup
    {
        internal PlcBlockGroup(PfBlockGroup group)
        {
            Name = group.Name;
            Blocks = group.Blocks.Select(b => PlcBlock.Create(b, this)).ToList();
            Groups = group.Groups.Select(g => new PlcBlockUserGroup(g)).ToList();
        }

        public string Name { get; }
        public IList<PlcBlock> Blocks { get; }
        public IList<PlcBlockUserGroup> Groups { get; }
    }

    public class PlcBlockSystemGroup : PlcBlockGroup
    {
        internal PlcBlockSystemGroup(PfBlockGroup group) : base(group) { }
    }

    public class PlcBlockUserGroup : PlcBlockGroup
    {
        internal PlcBlockUserGroup(PfBlockGroup group) : base(group) { }
    }

    public abstract class PlcBlock
    {
        internal readonly PfBlock m_block;

        internal PlcBlock(PfBlock block, PlcBlockGroup parent)
        {
            m_block = block;
            Parent = parent;
        }

        internal static PlcBlock Create(PfBlock block, PlcBlockGroup parent)
        {
            switch (block.Type)
            {
                case "GlobalDB": return new GlobalDB(block, parent);
                case "InstanceDB": return new InstanceDB(block, parent);
                default: return new CodeBlock(block, parent);
            }
        }

        public string Name => m_block.Name;
        public object Parent { get; }
    }

    /// <summary>
    /// An OB, FB or FC.
    /// </summary>
    public class CodeBlock : PlcBlock
    {
        /// <summary>
        /// Unlike Openness, where every PlcBlock, code blocks included, can be exported, this stub
        /// gives a CodeBlock no Export.
        /// </summary>
        internal CodeBlock(PfBlock block, PlcBlockGroup parent) : base(block, parent) { }
    }

    public abstract class DataBlock : PlcBlock
    {
        internal DataBlock(PfBlock block, PlcBlockGroup parent) : base(block, parent) { }

        /// <summary>
        /// Writes the block's export document. Offsets are read-only attributes,
        /// written only WithReadOnly.
        /// </summary>
        public void Export(FileInfo path, ExportOptions options)
        {
            // Unlike Openness, whose export fails when the target file already exists,
            // XDocument.Save here overwrites it; the document holds only these AttributeList
            // fields, not a full SimaticML export.
            new XDocument(
                new XElement("Document",
                    new XElement("SW.Blocks." + m_block.Type, new XAttribute("ID", "0"),
                        new XElement("AttributeList",
                            m_block.InterfaceElement((options & ExportOptions.WithReadOnly) != 0),
                            (m_block.InstanceOf != null) ? new XElement("InstanceOfName", m_block.InstanceOf) : null,
                            new XElement("Name", m_block.Name),
                            new XElement("Number", m_block.Number))))).Save(path.FullName);
        }
    }

    public class GlobalDB : DataBlock
    {
        internal GlobalDB(PfBlock block, PlcBlockGroup parent) : base(block, parent) { }
    }

    public class InstanceDB : DataBlock
    {
        internal InstanceDB(PfBlock block, PlcBlockGroup parent) : base(block, parent) { }
    }
}
