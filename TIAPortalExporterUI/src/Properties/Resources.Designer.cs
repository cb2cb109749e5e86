using System.Globalization;
using System.Resources;

namespace TIAPortalExporter.Properties
{
    /// <summary>
    /// The strings of Resources.resx: the messages and filters MainWindow reads and the captions it shows
    /// </summary>
    public class Resources
    {
        private static ResourceManager resourceMan;
        private static CultureInfo resourceCulture;

        public static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                {
                    resourceMan = new ResourceManager("TIAPortalExporter.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        public static CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        public static string OFD_FILTER_TEXT => ResourceManager.GetString("OFD_FILTER_TEXT", resourceCulture);

        public static string SFD_FILTER_TEXT => ResourceManager.GetString("SFD_FILTER_TEXT", resourceCulture);

        public static string HELP_FILE_FORMAT => ResourceManager.GetString("HELP_FILE_FORMAT", resourceCulture);

        public static string ERROR_NO_HELP_FILE => ResourceManager.GetString("ERROR_NO_HELP_FILE", resourceCulture);

        public static string WINDOW_TITLE => ResourceManager.GetString("WINDOW_TITLE", resourceCulture);

        public static string BTN_OPEN_PROJECT => ResourceManager.GetString("BTN_OPEN_PROJECT", resourceCulture);

        public static string BTN_EXPORT => ResourceManager.GetString("BTN_EXPORT", resourceCulture);

        public static string BTN_HELP => ResourceManager.GetString("BTN_HELP", resourceCulture);

        public static string BTN_CANCEL => ResourceManager.GetString("BTN_CANCEL", resourceCulture);

        public static string BTN_FILTER => ResourceManager.GetString("BTN_FILTER", resourceCulture);

        public static string TAB_TAGS => ResourceManager.GetString("TAB_TAGS", resourceCulture);

        public static string TAB_SKIPPED_TAGS => ResourceManager.GetString("TAB_SKIPPED_TAGS", resourceCulture);

        public static string COL_NAME => ResourceManager.GetString("COL_NAME", resourceCulture);

        public static string COL_ADDRESS => ResourceManager.GetString("COL_ADDRESS", resourceCulture);

        public static string COL_TYPE => ResourceManager.GetString("COL_TYPE", resourceCulture);

        public static string COL_CODE => ResourceManager.GetString("COL_CODE", resourceCulture);

        public static string TAGS_COUNT_FORMAT => ResourceManager.GetString("TAGS_COUNT_FORMAT", resourceCulture);
    }
}
