using System;
using System.Linq;
using System.IO;
using System.Windows;
using System.Windows.Input;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using Microsoft.Win32;
using System.Resources;
using System.ComponentModel;
using System.Threading;
using System.Threading.Tasks;
using TIAPortalExporter.CustomControls;
using OpennessInterface;
using Properties = TIAPortalExporter.Properties;

namespace TIAPortalExporterUI
{
    /// <summary>
    /// Handles high-level process and view logic
    /// </summary>
    public partial class MainWindow : System.Windows.Window
    {
        private CancellationTokenSource m_cts;

        public MainWindow()
        {
            // Setup window close event callback
            this.Closing += MainWindow_Closing;

            // Initialize the diagnostics subsystem for this session
            Diags.InitDiags();
            // Send a log message to confirm initialization
            Diags.WriteDiags("InitDiags complete", Diags.DiagCategory.All);
            // WPF design hook to initialize application UI components
            this.InitializeComponent();
            // Using the App's Datacontext requires the xaml to declare a namespace for a defined class
            this.DataContext = DataViewStateContainer.Instance;
        }

        /// <summary>
        /// Restore states, sizes, and positions from previous instance 
        /// </summary>
        protected override void OnInitialized(EventArgs e)
        {
            const int MIN_WIDTH = 50;
            const int SCROLL_OFFSET = 40;
            
            // Restore size
            if (Properties.Settings.Default.window_height > 0 && Properties.Settings.Default.window_width > 0)
            {
                // Settings default to 0 on first run, and a size is restored only when both values
                // are positive.
                this.Height = Properties.Settings.Default.window_height;
                this.Width = Properties.Settings.Default.window_width;
            }

            // Restore position
            if (Properties.Settings.Default.window_position_top > 0 && Properties.Settings.Default.window_position_left > 0)
            {
                // The position is restored only when both coordinates are positive, so a saved top
                // or left of 0 or less falls back to the default placement.
                System.Windows.Application.Current.MainWindow.Top = Properties.Settings.Default.window_position_top;
                System.Windows.Application.Current.MainWindow.Left = Properties.Settings.Default.window_position_left;
            }

            // Restore state
            System.Windows.Application.Current.MainWindow.WindowState = (Properties.Settings.Default.window_state == (int)WindowState.Maximized) ? WindowState.Maximized : WindowState.Normal;

            // Restore column widths
            if (Properties.Settings.Default.column_width_name > 0 && Properties.Settings.Default.column_width_address > 0 && Properties.Settings.Default.column_width_type > 0)
            {
                // Indexes 1 to 3 follow the column order declared in the XAML, and column 0's
                // width is not persisted. All three widths must be positive to be restored.
                lstBlockGridView.Columns[1].Width = Properties.Settings.Default.column_width_name;
                lstBlockGridView.Columns[2].Width = Properties.Settings.Default.column_width_address;
                lstBlockGridView.Columns[3].Width = Properties.Settings.Default.column_width_type;
            }

            // Setup window geometry callbacks
            this.LocationChanged += MainWindow_LocationChanged;
            this.SizeChanged += MainWindow_SizeChanged;
            StateChanged += MainWindow_StateChanged;

            // Patch a WPF defect that is supposed to limit grid column width after the "thumb" is dragged
            // There is a known bug with WPF that does not allow the thumb to limit a column's size during interactive resize
            this.lstBlockObjects.AddHandler(System.Windows.Controls.Primitives.Thumb.DragDeltaEvent, new DragDeltaEventHandler((o, ev) => {
                // Registered with handledEventsToo, so header drags still reach this handler after
                // the header has handled them. The header is null when the dragged thumb does not
                // belong to a column header, and both checks below skip that case.
                var header = (ev.OriginalSource as System.Windows.Controls.Primitives.Thumb).TemplatedParent as GridViewColumnHeader;
                if (header != null && header.Column.ActualWidth < MIN_WIDTH)
                {
                    header.Column.Width = MIN_WIDTH;
                }
                var totalWidths = (lstBlockObjects.View as GridView).Columns.Sum(c => c.ActualWidth);
                // Keeps the sum of the column widths within the list width minus SCROLL_OFFSET,
                // which leaves room for a vertical scrollbar.
                if( header != null && totalWidths > lstBlockObjects.ActualWidth - SCROLL_OFFSET ) 
                { 
                    // Shrinks the dragged column by the overflow. Example: list 580, columns sum
                    // 600, so the limit is 540 and the overflow is 60; a 200-wide column becomes
                    // 140.
                    header.Column.Width = header.Column.ActualWidth - (totalWidths - lstBlockObjects.ActualWidth + SCROLL_OFFSET);
                };
            }), true);

            // The listview does not discriminate between double click on (column) dividers and the columns themselves. This handles it if the user double clicks anywhere in the grid
            this.lstBlockObjects.AddHandler(Control.MouseDoubleClickEvent, new MouseButtonEventHandler((o, ems) =>
            {
                var gridview_listview = (o as ListView);

                var gridview = gridview_listview.View as GridView;
                if ((ems.OriginalSource as DependencyObject).FindParent<GridViewColumnHeader>() != null) // Find any double clicks on the headers and autoresize ListView columns
                {
                    // Column 0 is never resized by a header double click.
                    foreach (GridViewColumn column in gridview.Columns.Skip(1))
                    {
                        // Only apply double click autoresizing to unstarred columns (columns that don't have the width automatically set), 1/2 and 1/5 LL width reproduces the auto resize behavior
                        if (double.IsNaN(column.Width))
                        {
                            // A NaN width means the column is auto-sized and gets half the list
                            // width. Fixed-width columns get a fifth.
                            column.Width = gridview_listview.ActualWidth / 2;
                        }
                        else
                        {
                            column.Width = gridview_listview.ActualWidth / 5;
                        }
                    }
                    // Marks the double click handled so handlers that ignore handled events do not
                    // also act on it.
                    ems.Handled = true;
                }
            }), true);

            // Manually resizes the "star sized" (auto resized) columns when the LL size changes and the columns widths are only in the star range
            lstBlockObjects.AddHandler(FrameworkElement.SizeChangedEvent, new SizeChangedEventHandler((o, ses) =>
            {
                var gridview = (lstBlockObjects.View as GridView);
                if (ses.WidthChanged)
                {
                    // PreviousSize is 0 on the first layout pass, so skipping it avoids adding the
                    // whole initial width to column 1.
                    if (ses.PreviousSize.Width != 0)
                    {
                        // Each change in list width goes to column 1 first. Once column 1 reaches
                        // MIN_WIDTH, the same delta is applied to column 2, and then to column 3.
                        gridview.Columns[1].Width = gridview.Columns[1].Width + (ses.NewSize.Width - ses.PreviousSize.Width);
                        if (gridview.Columns[1].Width <= MIN_WIDTH)
                        {
                            gridview.Columns[1].Width = MIN_WIDTH;
                            gridview.Columns[2].Width = gridview.Columns[2].Width + (ses.NewSize.Width - ses.PreviousSize.Width);
                            if (gridview.Columns[2].Width <= MIN_WIDTH)
                            {
                                gridview.Columns[2].Width = MIN_WIDTH;
                                gridview.Columns[3].Width = gridview.Columns[3].Width + (ses.NewSize.Width - ses.PreviousSize.Width);
                            }
                        }
                    }
                }
            }), true);

            base.OnInitialized(e);
        }

        private async void LstBlockObjects_KeyDown(object sender, KeyEventArgs e)
        {
            // The modifier test is an exact match, so Ctrl+Shift+A does not select all.
            if (e.Key == Key.A && Keyboard.Modifiers == ModifierKeys.Control)
            {
                await Task.Run(() =>
                {
                    foreach (var item in DataViewStateContainer.Instance.CurrentTags)
                    {
                        item.Selected = true;
                    };
                });
            } 
        }

        public DataViewStateContainer ViewModel => DataViewStateContainer.Instance;
            
        /// <summary>
        /// Selects all table items in a group
        /// </summary>
        private async void TextBlock_GotFocus(object sender, RoutedEventArgs e)
        {
            // Data and group are passed via the static resource bindings
            if (sender is ToggleButton)
            {
                // The checked state is read here, on the UI thread, because the ToggleButton
                // cannot be accessed from inside Task.Run.
                var bStatus = (sender as ToggleButton).IsChecked.Value;
                var currentGroup = ((System.Windows.Data.CollectionViewGroup)(sender as ToggleButton).DataContext);
                // The group's items are cast as subgroups, and the tags one level below them are
                // flattened, so this expects two grouping levels.
                var subgroupsItems = currentGroup.Items.Cast<System.Windows.Data.CollectionViewGroup>().SelectMany(i => i.Items);
                await Task.Run(() =>
                {
                    foreach (var item in subgroupsItems)
                    {
                        (item as TagViewItem).Selected = bStatus;
                    }
                });
            }
        }

        /// <summary>
        /// Create and invoke a File dialog to select an input file, starts import process
        /// </summary>
        private async void btnOpenProject_Click(object sender, RoutedEventArgs e)
        {
            Diags.WriteDiags("Enter btnOpenProject_Click", Diags.DiagCategory.StackTrace);
            OpenFileDialog ofd = new OpenFileDialog();
            
            var strFilter = Properties.Resources.ResourceManager.GetString("OFD_FILTER_TEXT", Thread.CurrentThread.CurrentCulture);
            ofd.Filter=$"{strFilter} {ViewModel.SupportedExtensions}";

            if (System.IO.Directory.Exists(Properties.Settings.Default.input_dir))
            {
                ofd.InitialDirectory = Properties.Settings.Default.input_dir;
            }

            if (ofd.ShowDialog(this) == true)
            {
                // Store prior path
                Properties.Settings.Default.input_dir = System.IO.Path.GetDirectoryName(ofd.FileName);
                
                // Create new cancellation token
                m_cts = new CancellationTokenSource();
                // Each open gets its own source, so btnCancel only ever cancels the most recent
                // load.
                CancellationToken token = m_cts.Token;

                // Clear changed selection status 
                cmbDevices.SelectedIndex = -1;

                // Make the call to call TIA Portal and start background task
                if (await Task.Run(() => DataViewStateContainer.Instance.LoadProject(ofd.FileName, Diags.m_nTimeoutMS, token )))
                {
                    cmbDevices.SelectedIndex = 0;
                    cmbDevices.IsEnabled = true;
                }
                else
                {
                    Diags.WriteDiags("Load project failed!", Diags.DiagCategory.All );
                }
                
            }
            Diags.WriteDiags("Exit btnOpenProject_Click", Diags.DiagCategory.StackTrace);
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // m_cts is null until the first project is opened.
            if (m_cts != null) m_cts.Cancel();
        }

        /// <summary>
        /// Create and invoke a file dialog to name an output file, serializes a monitoragble tag to it.
        /// </summary>
        private async void btnExport_Click(object sender, RoutedEventArgs e)
        {
            SaveFileDialog sfd = new SaveFileDialog();
            var strFilter = Properties.Resources.ResourceManager.GetString("SFD_FILTER_TEXT", Thread.CurrentThread.CurrentCulture);
            sfd.Filter = $"{strFilter} (*.tpe)|*.tpe";

            if (System.IO.Directory.Exists(Properties.Settings.Default.output_dir))
            {
                sfd.InitialDirectory = Properties.Settings.Default.output_dir;
            }
            if (sfd.ShowDialog() == true)
            {
                await Task.Run(() =>
                {
                    // The extension is forced to .tpe whatever the user typed, for example
                    // "tags.txt" becomes "tags.tpe".
                    DataViewStateContainer.Instance.ExportTags(Path.ChangeExtension(sfd.FileName, ".tpe"));
                });
            }
        }

        /// <summary>
        /// Save the window state to settings
        /// </summary>
        private void MainWindow_StateChanged(object sender, EventArgs e)
        {
            // These handlers only update the in-memory settings; they are written to storage by
            // Save in MainWindow_Closing.
            Properties.Settings.Default.window_state = (int)System.Windows.Application.Current.MainWindow.WindowState;
        }

        /// <summary>
        /// Save the window size to settings
        /// </summary>
        private void MainWindow_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            Properties.Settings.Default.window_height = System.Windows.Application.Current.MainWindow.Height;
            Properties.Settings.Default.window_width = System.Windows.Application.Current.MainWindow.Width;
        }

        /// <summary>
        /// Save the window position to settings
        /// </summary>
        private void MainWindow_LocationChanged(object sender, EventArgs e)
        {
            Properties.Settings.Default.window_position_left = System.Windows.Application.Current.MainWindow.Left;
            Properties.Settings.Default.window_position_top = System.Windows.Application.Current.MainWindow.Top;
        }

        /// <summary>
        /// Save settings to persistent storage on exit
        /// </summary>
        private void MainWindow_Closing(object sender, CancelEventArgs e)
        {
            // ActualWidth is stored because Width can be NaN for auto-sized columns.
            Properties.Settings.Default.column_width_name = lstBlockGridView.Columns[1].ActualWidth;
            Properties.Settings.Default.column_width_address = lstBlockGridView.Columns[2].ActualWidth;
            Properties.Settings.Default.column_width_type = lstBlockGridView.Columns[3].ActualWidth;
            Properties.Settings.Default.Save();
        }

        /// <summary>
        /// Asyncrhonously mark selected and deselected objects as changed
        /// </summary>
        private async void lstBlockObjects_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            await Task.Run(() =>
            {
                foreach (var item in e.RemovedItems)
                {
                    (item as TagViewItem).Selected = false;
                }
                foreach (var item in e.AddedItems)
                {
                    (item as TagViewItem).Selected = true;
                }
            });
        }

        private void btnHelp_Click(object sender, RoutedEventArgs e)
        {
            // HELP_FILE_FORMAT takes one placeholder for a culture suffix, appended to the
            // application path.
            var strFormatString = DataViewStateContainer.Instance.ApplicationPath + Properties.Resources.ResourceManager.GetString("HELP_FILE_FORMAT", Thread.CurrentThread.CurrentCulture);
            // With a resource culture set, the suffix is "_" plus the two-letter language name,
            // for example "_de". Otherwise it is empty.
            var strHelpData = Properties.Resources.Culture?.ToString() != null ? 
                                                                string.Format(strFormatString, "_" + Properties.Resources.Culture.TwoLetterISOLanguageName ) : string.Format(strFormatString, "");
            try
            {
                if (File.Exists(strHelpData))
                {
                    // Opens the file with its associated application. A Win32Exception is raised
                    // when no application is associated.
                    System.Diagnostics.Process.Start(strHelpData);
                }
                else
                {
                    // Attempt to find a help file with no explicit cultural extension applied
                    var strDefaultHelpData = string.Format(strFormatString, "");
                    if (File.Exists(strDefaultHelpData))
                    {
                        System.Diagnostics.Process.Start(strDefaultHelpData);
                    }
                    else
                    {
                        // No help avaliable in the current language or in the default language
                        MessageBox.Show(Properties.Resources.ResourceManager.GetString("ERROR_NO_HELP_FILE", Thread.CurrentThread.CurrentCulture));
                    }
                }
            } catch (System.ComponentModel.Win32Exception)
            {
                // Help file is available, but no application can launch it
                MessageBox.Show(Properties.Resources.ResourceManager.GetString("ERROR_NO_HELP_FILE", Thread.CurrentThread.CurrentCulture));
            }
            
        }
    }
}
