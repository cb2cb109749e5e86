using System.Collections.Generic;
using System.Xml.Serialization;

namespace OpennessInterface.ViewModel.ProgramBlock
{
    /// <summary>
    /// One data block and its interface members.
    /// </summary>
    public class CProgramBlockView
    {
        public string Id { get; set; }
        public string Name { get; set; }
        public string Number { get; set; }
        public string Type { get; set; }
        public string InstanceOfName { get; set; }
        public List<CProgramBlockTag> Tags { get; set; } = new List<CProgramBlockTag>();
    }

    /// <summary>
    /// One member of a block interface. Offset is the member's offset within its parent (in bits,
    /// as the exports give it), ParentOffset the parent's own offset; Address is the absolute
    /// address AddressHelper computes.
    /// </summary>
    [XmlInclude(typeof(CProgramBlockCollectorTag))]
    public class CProgramBlockTag
    {
        public string Name { get; set; }
        public string Section { get; set; }
        public string DataType { get; set; }
        public string Description { get; set; }
        public uint Offset { get; set; }
        public uint ParentOffset { get; set; }
        public string MemberOf { get; set; }
        public string Address { get; set; }
    }

    /// <summary>
    /// A member holding members (a struct).
    /// </summary>
    public class CProgramBlockCollectorTag : CProgramBlockTag
    {
        public List<CProgramBlockTag> Tags { get; set; } = new List<CProgramBlockTag>();
    }
}
