// Stands in for TIA Portal V14 SP1 and its Openness API (namespace Siemens.Engineering), which this
// machine lacks. Written from the calls of PortalWorkerv14sp1 only. The portal opens the plain
// project file that stubs/SiemensEngineering.Project/ProjectFile.cs describes and reads.

using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Siemens.Engineering.HW;
using Siemens.Engineering.HW.Features;
using Siemens.Engineering.SW;
using Siemens.Engineering.SW.Blocks;
using Siemens.Engineering.SW.Tags;
using SiemensEngineering.Project;

namespace Siemens.Engineering
{
    [Flags]
    public enum ExportOptions
    {
        WithDefaultValues = 1,
        WithReadOnly = 2
    }

    public class ProjectComposition
    {
        /// <summary>
        /// A missing or unreadable project file throws EngineeringException.
        /// </summary>
        public Project Open(FileInfo path)
        {
            return new Project(ProjectFile.Load(path.FullName));
        }
    }

    public class Project
    {
        internal Project(ProjectFile file)
        {
            List<Language> languages = file.Languages.Select(l => new Language(CultureInfo.GetCultureInfo(l))).ToList();
            LanguageSettings = new LanguageSettings(languages.First(l => l.Culture.Name == file.ReferenceLanguage));
            Devices = file.Devices.Select(d => new Device(d, languages)).ToList();
            DeviceGroups = file.DeviceGroups.Select(g => new DeviceUserGroup(g, languages)).ToList();
        }

        public IList<Device> Devices { get; }
        public IList<DeviceUserGroup> DeviceGroups { get; }
        public LanguageSettings LanguageSettings { get; }

        public void Close() { }
    }

    public class LanguageSettings
    {
        internal LanguageSettings(Language reference)
        {
            ReferenceLanguage = reference;
        }

        public Language ReferenceLanguage { get; }
    }

    public class Language
    {
        internal Language(CultureInfo culture)
        {
            Culture = culture;
        }

        public CultureInfo Culture { get; }
    }

    /// <summary>
    /// A text with one item per project language; a language without text holds "".
    /// </summary>
    public class MultilingualText
    {
        internal MultilingualText(IList<Language> languages, Dictionary<string, string> texts)
        {
            Items = new MultilingualTextItemComposition(languages.Select(l =>
                new MultilingualTextItem(l, texts.TryGetValue(l.Culture.Name, out string text) ? text : "")));
        }

        public MultilingualTextItemComposition Items { get; }
    }

    public class MultilingualTextItemComposition : List<MultilingualTextItem>
    {
        internal MultilingualTextItemComposition(IEnumerable<MultilingualTextItem> items) : base(items) { }

        public MultilingualTextItem Find(Language language)
        {
            return this.FirstOrDefault(i => i.Language.Culture.Name == language.Culture.Name);
        }
    }

    public class MultilingualTextItem
    {
        internal MultilingualTextItem(Language language, string text)
        {
            Language = language;
            Text = text;
        }

        public Language Language { get; }
        public string Text { get; }
    }
}
