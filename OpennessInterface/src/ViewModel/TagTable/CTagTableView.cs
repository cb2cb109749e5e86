using System.Collections.Generic;

namespace OpennessInterface.ViewModel.TagTable
{
    /// <summary>
    /// One tag table: the tags read and the tags that could not be read.
    /// </summary>
    public class CTagTableView
    {
        public string Name { get; set; }
        public List<CTagView> Tags { get; set; } = new List<CTagView>();
        public List<CSkippedTag> SkippedTags { get; set; } = new List<CSkippedTag>();

        /// <summary>
        /// Records a tag that could not be read, with the error code the portal gave.
        /// </summary>
        public void AddSkippedTag(string strName, int nCode)
        {
            SkippedTags.Add(new CSkippedTag() { Name = strName, Code = nCode });
        }
    }

    public class CTagView
    {
        public string Name { get; set; }
        public string Address { get; set; }
        public string DataType { get; set; }
        public string Description { get; set; }
    }

    public class CSkippedTag
    {
        public string Name { get; set; }
        public int Code { get; set; }
    }
}
