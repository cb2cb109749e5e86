using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Resources;
using System.Xml.Linq;
using Xunit;

namespace TIAPortalExporterUI.Tests
{
    public class StartTests
    {
        [Fact]
        public void The_start_names_a_page_that_the_build_compiled()
        {
            // App.xaml is copied beside the tests; the pages are the built program's g.resources
            string strStartupUri = (string)XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.xaml")).Root.Attribute("StartupUri");
            string[] pages;
            using (var reader = new ResourceReader(typeof(DataViewStateContainer).Assembly.GetManifestResourceStream("TIAPortalExporterUI.g.resources")))
                pages = reader.Cast<DictionaryEntry>().Select(e => (string)e.Key).ToArray();

            // WPF resolves the start from the application's root and loads the page's .baml
            string strPage = new Uri(new Uri("http://application/"), strStartupUri).AbsolutePath.TrimStart('/');
            Assert.Contains(Path.ChangeExtension(strPage, ".baml").ToLowerInvariant(), pages);
        }
    }
}
