/*
 * Gives typed access to the window's user-scoped settings through ApplicationSettingsBase, with
 * one shared synchronized instance in Default. Each property reads and writes the settings indexer
 * under its own name. Until values are saved, the geometry and width settings read as 0,
 * window_state as 0, and the folders as empty strings.
 */
using System.Configuration;

namespace TIAPortalExporter.Properties
{
    /// <summary>
    /// The user settings MainWindow restores and saves: window geometry, column widths and folders
    /// </summary>
    internal sealed partial class Settings : ApplicationSettingsBase
    {
        /// <summary>
        /// Synchronized makes access to the shared instance thread-safe; Default always returns
        /// this same object.
        /// </summary>
        private static Settings defaultInstance = (Settings)Synchronized(new Settings());

        public static Settings Default => defaultInstance;

        /// <summary>
        /// The default text "0" is converted to the property's declared type, here the double 0.
        /// </summary>
        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public double window_height
        {
            // The cast works because the stored value has the property's declared type; renaming
            // the property or the indexer key apart breaks the lookup.
            get { return (double)this["window_height"]; }
            set { this["window_height"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public double window_width
        {
            get { return (double)this["window_width"]; }
            set { this["window_width"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public double window_position_top
        {
            get { return (double)this["window_position_top"]; }
            set { this["window_position_top"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public double window_position_left
        {
            get { return (double)this["window_position_left"]; }
            set { this["window_position_left"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public int window_state
        {
            // The window state is kept as an int, not an enum.
            get { return (int)this["window_state"]; }
            set { this["window_state"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public double column_width_name
        {
            get { return (double)this["column_width_name"]; }
            set { this["column_width_name"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public double column_width_address
        {
            get { return (double)this["column_width_address"]; }
            set { this["column_width_address"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public double column_width_type
        {
            get { return (double)this["column_width_type"]; }
            set { this["column_width_type"] = value; }
        }

        /// <summary>
        /// Changes made through these setters last past the program only after Save is called on
        /// the settings.
        /// </summary>
        [UserScopedSetting]
        [DefaultSettingValue("")]
        public string input_dir
        {
            get { return (string)this["input_dir"]; }
            set { this["input_dir"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("")]
        public string output_dir
        {
            get { return (string)this["output_dir"]; }
            set { this["output_dir"] = value; }
        }
    }
}
