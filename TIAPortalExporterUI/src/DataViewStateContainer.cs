/*
 * Keeps the main window's state in one shared instance and raises PropertyChanged for each
 * property it replaces. LoadProject looks up a worker executable in the Workers map by the
 * project's extension. That map is built once, by scanning the Workers folder for executables that
 * carry CExtractorAttribute. LoadProject runs the worker with -input and -output, copies its
 * stdout lines into StatusText and deserializes the device list the worker writes to a temporary
 * XML file. Setting SelectedDevice rebuilds CurrentTags and SkippedTags from that device, and row
 * selection feeds TagsCountSummary. ExportTags writes the selected rows as text.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Xml.Serialization;
using OpennessInterface;
using OpennessInterface.ViewModel;
using OpennessInterface.ViewModel.ProgramBlock;
using OpennessInterface.ViewModel.TagTable;

namespace TIAPortalExporterUI
{
    /// <summary>
    /// The state the main window shows: the devices of the loaded project, the tags of the chosen
    /// device and the status of the worker. Lists are replaced, never changed in place, so the
    /// window can follow them from any thread.
    /// </summary>
    public class DataViewStateContainer : INotifyPropertyChanged
    {
        /// <summary>
        /// Group names given to TagViewItem.Group; the tag tables and the data blocks of a device
        /// each get one.
        /// </summary>
        public const string TAG_TABLES_GROUP = "Tag tables";
        public const string DATA_BLOCKS_GROUP = "Data blocks";
        // Each worker lies in its own folder below this one, beside the program
        private const string WORKERS_FOLDER = "Workers";

        /// <summary>
        /// The one shared instance, created when the type is first used and returned by Instance.
        /// </summary>
        private static readonly DataViewStateContainer m_instance = new DataViewStateContainer();

        /// <summary>
        /// The lists and strings start empty rather than null, so bindings and TagsCountSummary
        /// work before any project is loaded.
        /// </summary>
        private List<CDeviceItemView> m_devices = new List<CDeviceItemView>();
        private CDeviceItemView m_selectedDevice;
        private List<TagViewItem> m_currentTags = new List<TagViewItem>();
        private List<CSkippedTag> m_skippedTags = new List<CSkippedTag>();
        private string m_strStatus = "";
        private string m_strProjectFile = "";
        // Project extension (".ap13") to the worker program that extracts it
        private Dictionary<string, string> m_workers;

        public event PropertyChangedEventHandler PropertyChanged;

        public static DataViewStateContainer Instance => m_instance;

        /// <summary>
        /// The folder of the program, with a trailing separator
        /// </summary>
        public string ApplicationPath => AppDomain.CurrentDomain.BaseDirectory;

        public string Version => "V" + Assembly.GetExecutingAssembly().GetName().Version;

        public List<CDeviceItemView> Devices
        {
            get { return m_devices; }
            // The whole list is swapped and the change raised, the pattern every list setter here
            // follows.
            private set { m_devices = value; OnPropertyChanged(nameof(Devices)); }
        }

        /// <summary>
        /// Choosing a device shows its tags and its skipped tags
        /// </summary>
        public CDeviceItemView SelectedDevice
        {
            get { return m_selectedDevice; }
            set
            {
                m_selectedDevice = value;
                // Rows are built in a new list and assigned at the end, so a null device yields
                // empty lists rather than keeping the old rows.
                var tags = new List<TagViewItem>();
                if (value != null)
                {
                    foreach (var table in value.TagTables)
                    {
                        tags.AddRange(table.Tags.Select(t => new TagViewItem()
                        {
                            Name = t.Name, Address = t.Address, DataType = t.DataType, Description = t.Description,
                            Group = TAG_TABLES_GROUP, SubGroup = table.Name
                        }));
                    }
                    foreach (var block in value.Datablocks)
                    {
                        AddBlockTags(tags, block.Tags, block.Name);
                    }
                }
                foreach (var tag in tags)
                {
                    // Each row's Selected change re-raises TagsCountSummary, so the selected count
                    // in the summary follows checkbox clicks.
                    tag.PropertyChanged += (o, e) => OnPropertyChanged(nameof(TagsCountSummary));
                }
                // SelectedDevice is announced before CurrentTags and SkippedTags are replaced, so
                // a handler for it still sees the previous device's lists.
                OnPropertyChanged(nameof(SelectedDevice));
                CurrentTags = tags;
                // Skipped tags come only from the tag tables; data blocks add none.
                SkippedTags = value == null ? new List<CSkippedTag>() : value.TagTables.SelectMany(t => t.SkippedTags).ToList();
            }
        }

        public List<TagViewItem> CurrentTags
        {
            get { return m_currentTags; }
            // The summary counts this list, so it is re-raised with it.
            private set { m_currentTags = value; OnPropertyChanged(nameof(CurrentTags)); OnPropertyChanged(nameof(TagsCountSummary)); }
        }

        public List<CSkippedTag> SkippedTags
        {
            get { return m_skippedTags; }
            private set { m_skippedTags = value; OnPropertyChanged(nameof(SkippedTags)); OnPropertyChanged(nameof(TagsCountSummary)); }
        }

        /// <summary>
        /// With 12 rows, 3 of them selected, and 2 skipped tags, the format gets the arguments 12,
        /// 3 and 2 in that order.
        /// </summary>
        public string TagsCountSummary => string.Format(TIAPortalExporter.Properties.Resources.TAGS_COUNT_FORMAT,
            m_currentTags.Count, m_currentTags.Count(t => t.Selected), m_skippedTags.Count);

        /// <summary>
        /// The project whose devices are shown
        /// </summary>
        public string ProjectFile
        {
            get { return m_strProjectFile; }
            private set { m_strProjectFile = value; OnPropertyChanged(nameof(ProjectFile)); }
        }

        /// <summary>
        /// The last status line of the worker
        /// </summary>
        public string StatusText
        {
            get { return m_strStatus; }
            private set { m_strStatus = value; OnPropertyChanged(nameof(StatusText)); }
        }

        /// <summary>
        /// The open-file filter part naming every extension a worker extracts
        /// </summary>
        public string SupportedExtensions
        {
            get
            {
                // Keys ".ap13" and ".ap14" give "(*.ap13;*.ap14)|*.ap13;*.ap14"; with no workers
                // the result is "()|".
                var patterns = string.Join(";", Workers.Keys.Select(ext => "*" + ext));
                return $"({patterns})|{patterns}";
            }
        }

        private Dictionary<string, string> Workers
        {
            get
            {
                // The folder is scanned only on the first read; workers added while the program
                // runs are not seen.
                if (m_workers == null)
                {
                    // Case is ignored, so a file named "X.AP13" finds the worker registered for
                    // ".ap13".
                    var workers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                    var folder = Path.Combine(ApplicationPath, WORKERS_FOLDER);
                    // A missing Workers folder leaves the map empty, and LoadProject then rejects
                    // every extension.
                    if (Directory.Exists(folder))
                    {
                        // Every exe in the tree is loaded with Assembly.LoadFrom; a file that is
                        // not a .NET assembly makes it throw, and the exception leaves the getter
                        // with m_workers still null.
                        foreach (var exe in Directory.GetFiles(folder, "*.exe", SearchOption.AllDirectories))
                        {
                            foreach (CExtractorAttribute ce in Assembly.LoadFrom(exe).GetCustomAttributes(typeof(CExtractorAttribute), false))
                            {
                                // When two workers claim the same extension, the one enumerated
                                // later replaces the earlier entry.
                                workers[ce.SupportedExtension] = exe;
                            }
                        }
                    }
                    m_workers = workers;
                }
                return m_workers;
            }
        }

        /// <summary>
        /// Runs the worker for the project's extension and reads the devices it writes. Returns false
        /// when no worker handles the extension, the worker fails, is cancelled or runs past the timeout.
        /// </summary>
        public bool LoadProject(string strProjectFile, int nTimeoutMS, CancellationToken token)
        {
            Diags.WriteDiags("Enter LoadProject, file = " + strProjectFile, Diags.DiagCategory.StackTrace);
            // Cleared first so that a failed or cancelled load shows no devices; setting
            // SelectedDevice to null also empties both tag lists.
            Devices = new List<CDeviceItemView>();
            SelectedDevice = null;
            ProjectFile = "";

            string strWorker;
            // Path.GetExtension keeps the dot, e.g. ".ap13", matching the attribute keys; a file
            // with no extension gives "" and finds no worker.
            if (!Workers.TryGetValue(Path.GetExtension(strProjectFile), out strWorker))
            {
                StatusText = "ERROR: no extractor for " + Path.GetExtension(strProjectFile);
                return false;
            }

            // A new GUID name per run keeps concurrent or leftover output files apart.
            string strOutput = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml");
            // The input is passed as a full path because the worker runs in its own folder, where
            // a relative path would resolve differently. UseShellExecute must be false for stdout
            // redirection.
            var start = new ProcessStartInfo(strWorker,
                $"-input \"{Path.GetFullPath(strProjectFile)}\" -output \"{strOutput}\"")
            {
                UseShellExecute = false,
                CreateNoWindow = true,
                RedirectStandardOutput = true,
                WorkingDirectory = Path.GetDirectoryName(strWorker)
            };
            try
            {
                using (var worker = Process.Start(start))
                {
                    // The handler runs on a thread other than the caller's; empty lines are
                    // skipped, so StatusText keeps the last non-empty line.
                    worker.OutputDataReceived += (o, e) => { if (!string.IsNullOrEmpty(e.Data)) StatusText = e.Data; };
                    worker.BeginOutputReadLine();
                    var stopwatch = Stopwatch.StartNew();
                    // Polls every 100 ms so cancellation and the timeout are noticed; with
                    // nTimeoutMS 5000 the worker is killed at the first poll after 5000 ms.
                    while (!worker.WaitForExit(100))
                    {
                        if (token.IsCancellationRequested || stopwatch.ElapsedMilliseconds > nTimeoutMS)
                        {
                            // The worker is waited for after Kill, so it has ended before the
                            // finally block deletes the output file.
                            worker.Kill();
                            worker.WaitForExit();
                            StatusText = token.IsCancellationRequested ? "Cancelled" : "ERROR: the extractor timed out";
                            return false;
                        }
                    }
                    // The wait without a timeout lets the asynchronous stdout events finish before
                    // the exit code is read.
                    worker.WaitForExit();
                    // Returns without setting StatusText, so the status still shows the worker's
                    // last printed line.
                    if (worker.ExitCode != (int)eExtractorStatus.SUCCESS)
                    {
                        Diags.WriteDiags("Extractor ended with " + worker.ExitCode, Diags.DiagCategory.All);
                        return false;
                    }
                }
                // The try has no catch, so a missing or malformed output file, like a failure of
                // Process.Start, throws out of LoadProject after the cleanup below.
                using (var reader = new StreamReader(strOutput))
                {
                    Devices = (List<CDeviceItemView>)new XmlSerializer(typeof(List<CDeviceItemView>)).Deserialize(reader);
                }
                // Set only after the devices loaded, and only the file name, not the folder.
                ProjectFile = Path.GetFileName(strProjectFile);
            }
            finally
            {
                // Runs on every path, including the early returns inside the try.
                if (File.Exists(strOutput))
                {
                    File.Delete(strOutput);
                }
            }
            Diags.WriteDiags("Exit LoadProject, devices = " + Devices.Count, Diags.DiagCategory.StackTrace);
            return true;
        }

        /// <summary>
        /// Writes the selected tags, one a line: name, address, data type and description, tab separated
        /// </summary>
        public void ExportTags(string strFile)
        {
            var text = new StringBuilder();
            // The header is always written, so no selected rows gives a one-line file.
            text.AppendLine("Name\tAddress\tDataType\tDescription");
            foreach (var tag in CurrentTags.Where(t => t.Selected))
            {
                // string.Join writes a null field as an empty string.
                text.AppendLine(string.Join("\t", tag.Name, tag.Address, tag.DataType, tag.Description));
            }
            File.WriteAllText(strFile, text.ToString());
        }

        // The members of a data block, struct members flattened into their own rows
        private static void AddBlockTags(List<TagViewItem> tags, List<CProgramBlockTag> members, string strBlock)
        {
            // Recursion replaces a collector by its members to any depth, and every row keeps the
            // block's name. For example, block DB1 holding struct S with members A and B gives
            // rows A and B with SubGroup DB1 and no row for S.
            foreach (var member in members)
            {
                var collector = member as CProgramBlockCollectorTag;
                if (collector != null)
                {
                    AddBlockTags(tags, collector.Tags, strBlock);
                }
                else
                {
                    tags.Add(new TagViewItem()
                    {
                        Name = member.Name, Address = member.Address, DataType = member.DataType, Description = member.Description,
                        Group = DATA_BLOCKS_GROUP, SubGroup = strBlock
                    });
                }
            }
        }

        private void OnPropertyChanged(string strProperty)
        {
            // With no subscribers nothing is raised; handlers run on the thread that changed the
            // property.
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(strProperty));
        }
    }
}
