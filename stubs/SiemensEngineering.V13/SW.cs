// Stands in for TIA Portal V13 Openness: the controller's tags and program blocks
// (Siemens.Engineering.SW), built from the plain project file. Written from the calls of
// PortalWorkerv13 only. DataBlock.Export writes the block as an SW.DataBlock document.

using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using SiemensEngineering.Project;

namespace Siemens.Engineering.SW
{
    /// <summary>
    /// Wraps the parsed project file's tag and block groups as Openness folders, recursing through
    /// each group's subgroups into user folders. A tag reads its address only when LogicalAddress
    /// is asked for, so a tag marked with an Error code throws EngineeringException there and not
    /// at load. GlobalDB and InstanceDB blocks become DataBlock objects, and every other block
    /// becomes an empty CodeBlock that keeps no data. Export writes member offsets only when
    /// WithReadOnly is set.
    /// </summary>
    public abstract class TagFolderBase
    {
        internal TagFolderBase(PfTagGroup group)
        {
            Name = group.Name;
            TagTables = group.Tables.Select(t => new ControllerTagTable(t)).ToList();
            Folders = group.Groups.Select(g => new ControllerTagUserFolder(g)).ToList();
        }

        public string Name { get; }
        public IList<ControllerTagTable> TagTables { get; }
        public IList<ControllerTagUserFolder> Folders { get; }
    }

    /// <summary>
    /// The controller's root tag folder.
    /// </summary>
    public class ControllerTagFolder : TagFolderBase
    {
        internal ControllerTagFolder(PfTagGroup group) : base(group) { }
    }

    public class ControllerTagUserFolder : TagFolderBase
    {
        internal ControllerTagUserFolder(PfTagGroup group) : base(group) { }
    }

    public class ControllerTagTable
    {
        internal ControllerTagTable(PfTagTable table)
        {
            Name = table.Name;
            Tags = table.Tags.Select(t => new ControllerTag(t)).ToList();
        }

        public string Name { get; }
        public IList<ControllerTag> Tags { get; }
    }

    public class ControllerTag
    {
        private readonly PfTag m_tag;

        internal ControllerTag(PfTag tag)
        {
            m_tag = tag;
            Comment = new MultilingualText(tag.Comments);
        }

        public string Name => m_tag.Name;
        public string DataTypeName => m_tag.DataType;
        public MultilingualText Comment { get; }

        public string LogicalAddress => m_tag.ReadAddress();
    }

    public abstract class BlockFolderBase
    {
        internal BlockFolderBase(PfBlockGroup group)
        {
            Name = group.Name;
            Blocks = group.Blocks.Select(b => b.IsDataBlock ? new DataBlock(b) : (IBlock)new CodeBlock()).ToList();
            Folders = group.Groups.Select(g => new ProgramblockUserFolder(g)).ToList();
        }

        public string Name { get; }
        public IList<IBlock> Blocks { get; }
        public IList<ProgramblockUserFolder> Folders { get; }
    }

    /// <summary>
    /// The controller's root program block folder.
    /// </summary>
    public class ProgramblockFolder : BlockFolderBase
    {
        internal ProgramblockFolder(PfBlockGroup group) : base(group) { }
    }

    public class ProgramblockUserFolder : BlockFolderBase
    {
        internal ProgramblockUserFolder(PfBlockGroup group) : base(group) { }
    }

    public interface IBlock
    {
    }

    /// <summary>
    /// An OB, FB or FC.
    /// </summary>
    public class CodeBlock : IBlock
    {
        internal CodeBlock() { }
    }

    public class DataBlock : IBlock
    {
        private readonly PfBlock m_block;

        internal DataBlock(PfBlock block)
        {
            m_block = block;
        }

        public string Name => m_block.Name;

        /// <summary>
        /// Writes the block's SW.DataBlock document. Offsets are read-only attributes,
        /// written only WithReadOnly.
        /// </summary>
        public void Export(string path, ExportOptions options)
        {
            new XDocument(
                new XElement("Document",
                    new XElement("SW.DataBlock", new XAttribute("ID", "0"),
                        new XElement("AttributeList",
                            new XElement("DatablockType", m_block.Type),
                            (m_block.InstanceOf != null) ? new XElement("InstanceOfName", m_block.InstanceOf) : null,
                            m_block.InterfaceElement((options & ExportOptions.WithReadOnly) != 0),
                            new XElement("Name", m_block.Name),
                            new XElement("Number", m_block.Number))))).Save(path);
        }
    }
}
