using System.ComponentModel;

namespace TIAPortalExporterUI
{
    /// <summary>
    /// One row of the tag list: a tag of a tag table or a member of a data block. The list groups
    /// the rows by Group (tag tables or data blocks) and then by SubGroup (the table or block).
    /// </summary>
    public class TagViewItem : INotifyPropertyChanged
    {
        private bool m_bSelected;

        public event PropertyChangedEventHandler PropertyChanged;

        public bool Selected
        {
            get { return m_bSelected; }
            set
            {
                if (m_bSelected != value)
                {
                    m_bSelected = value;
                    PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(Selected)));
                }
            }
        }

        public string Name { get; set; }
        public string Address { get; set; }
        public string DataType { get; set; }
        public string Description { get; set; }
        public string Group { get; set; }
        public string SubGroup { get; set; }
    }
}
