using System.Collections.Generic;
using OpennessInterface.ViewModel.ProgramBlock;
using OpennessInterface.ViewModel.TagTable;

namespace OpennessInterface.ViewModel
{
    /// <summary>
    /// One controller of the project with its tag tables and data blocks.
    /// </summary>
    public class CDeviceItemView
    {
        public string Name { get; set; }
        public List<CTagTableView> TagTables { get; set; } = new List<CTagTableView>();
        public List<CProgramBlockView> Datablocks { get; set; } = new List<CProgramBlockView>();
    }
}
