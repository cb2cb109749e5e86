/*
 * Drives the shared exporter model against a small project file written to a folder of the test's
 * own. Each test loads the file through the worker that the file's extension chooses, then checks
 * the device list, the tag rows of a device, the skipped tags, the status text, the count summary,
 * tag selection and the tab-separated export. The model is a single instance for all tests, so
 * each load replaces whatever state an earlier test left behind. A property-change handler that a
 * test adds is removed when the test ends.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Threading;
using TIAPortalExporterUI;
using Xunit;

namespace TIAPortalExporterUI.Tests
{
    public class DataViewStateContainerTests : IDisposable
    {
        /// <summary>
        /// Holds two tags in one table, one of them with an Error attribute, one data block with a
        /// plain member and a struct, and a second PLC inside a device group; the assertions below
        /// count on exactly this shape.
        /// </summary>
        private const string PROJECT = @"<?xml version=""1.0"" encoding=""utf-8""?>
<Project ReferenceLanguage=""en-US"" Languages=""en-US"">
  <Device Name=""Station 1"">
    <Plc Name=""PLC_1"">
      <TagTables Name=""PLC tags"">
        <TagTable Name=""Main"">
          <Tag Name=""Start"" DataType=""Bool"" Address=""%I0.0""><Comment Lang=""en-US"">Start button</Comment></Tag>
          <Tag Name=""Broken"" DataType=""Bool"" Address=""%I0.1"" Error=""7"" />
        </TagTable>
      </TagTables>
      <Blocks Name=""Program blocks"">
        <Block Name=""Line"" Number=""5"" Type=""GlobalDB"">
          <Member Name=""Count"" DataType=""Int"" Offset=""0"" />
          <Member Name=""Drive"" DataType=""Struct"" Offset=""16"">
            <Member Name=""On"" DataType=""Bool"" Offset=""0"" />
          </Member>
        </Block>
      </Blocks>
    </Plc>
  </Device>
  <DeviceGroup Name=""Hall"">
    <Device Name=""Station 2""><Plc Name=""PLC_2"" /></Device>
  </DeviceGroup>
</Project>";

        private readonly string m_strFolder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
        private readonly DataViewStateContainer m_model = DataViewStateContainer.Instance;
        /// <summary>
        /// Only the last handler that Record added is kept, so a test can record one property.
        /// </summary>
        private PropertyChangedEventHandler m_handler;

        public DataViewStateContainerTests()
        {
            Directory.CreateDirectory(m_strFolder);
        }

        public void Dispose()
        {
            // Without this, the shared model would go on adding values to this test's list during
            // later tests.
            m_model.PropertyChanged -= m_handler;
            Directory.Delete(m_strFolder, true);
        }

        /// <summary>
        /// Records each value the model's property changes to, until the test ends.
        /// </summary>
        private List<string> Record(string strProperty, Func<string> value)
        {
            var values = new List<string>();
            // The value is read inside the handler, so the list holds the property as it stood
            // when each event fired, in the order the events came.
            m_handler = (o, e) => { if (e.PropertyName == strProperty) values.Add(value()); };
            m_model.PropertyChanged += m_handler;
            return values;
        }

        private string WriteProject(string strExtension)
        {
            string strFile = Path.Combine(m_strFolder, "Plant" + strExtension);
            File.WriteAllText(strFile, PROJECT);
            return strFile;
        }

        [Theory]
        [InlineData(".ap13")]
        [InlineData(".ap14")]
        public void A_load_runs_the_worker_for_the_extension_and_fills_devices_tags_and_skipped_tags(string strExtension)
        {
            var statuses = Record(nameof(m_model.StatusText), () => m_model.StatusText);

            Assert.True(m_model.LoadProject(WriteProject(strExtension), 60000, CancellationToken.None));

            Assert.Contains("COMPLETE: Plant", statuses);
            // The PLC inside the device group is named with the group's name in front of its own.
            Assert.Equal(new[] { "PLC_1", "Hall.PLC_2" }, m_model.Devices.Select(d => d.Name));
            m_model.SelectedDevice = m_model.Devices[0];
            var start = m_model.CurrentTags.Single(t => t.Name == "Start");
            Assert.Equal(("%I0.0", "Bool", DataViewStateContainer.TAG_TABLES_GROUP, "Main"), (start.Address, start.DataType, start.Group, start.SubGroup));
            // A struct's members are rows of their own in the block's group; the struct itself is none
            var blockTags = m_model.CurrentTags.Where(t => t.Group == DataViewStateContainer.DATA_BLOCKS_GROUP).ToList();
            // Drive at offset 16 plus On at offset 0 gives 16, which shows as byte 2 (16 / 8), bit
            // 0, of block number 5.
            Assert.Equal(new[] { "Line.Count", "Line.Drive.On" }, blockTags.Select(t => t.Name));
            Assert.Equal("%DB5.DBX2.0", blockTags[1].Address);
            Assert.Equal("Line", blockTags[1].SubGroup);
            Assert.Equal("Broken", m_model.SkippedTags.Single().Name);
            // Start, Line.Count and Line.Drive.On make three rows, and Broken, with its Error
            // attribute, is the one skipped.
            Assert.Equal("3 tags, 0 selected, 1 skipped", m_model.TagsCountSummary);
        }

        [Fact]
        public void A_cancelled_or_timed_out_load_stops_the_worker_and_fails()
        {
            string strProject = WriteProject(".ap14");
            // A first load that succeeds fills Devices, so the cancelled load below can be seen to
            // clear them.
            Assert.True(m_model.LoadProject(strProject, 60000, CancellationToken.None));

            Assert.False(m_model.LoadProject(strProject, 60000, new CancellationToken(true)));
            Assert.Empty(m_model.Devices);
            Assert.Equal("Cancelled", m_model.StatusText);

            // A timeout of 0 ms cannot be met, which produces the timeout status.
            Assert.False(m_model.LoadProject(strProject, 0, CancellationToken.None));
            Assert.Equal("ERROR: the extractor timed out", m_model.StatusText);
        }

        [Fact]
        public void Only_the_extensions_of_the_workers_are_offered_and_loaded()
        {
            Assert.Equal("(*.ap13;*.ap14)|*.ap13;*.ap14", m_model.SupportedExtensions);
            // No worker handles .ap15, so the load fails and the status names the extension.
            Assert.False(m_model.LoadProject(WriteProject(".ap15"), 60000, CancellationToken.None));
            Assert.Equal("ERROR: no extractor for .ap15", m_model.StatusText);
        }

        [Fact]
        public void Selecting_tags_counts_them_and_the_export_writes_only_the_selected_ones()
        {
            Assert.True(m_model.LoadProject(WriteProject(".ap14"), 60000, CancellationToken.None));
            m_model.SelectedDevice = m_model.Devices[0];
            // Recording starts after the device is chosen, so only the changes made by selecting
            // tags are seen.
            var summaries = Record(nameof(m_model.TagsCountSummary), () => m_model.TagsCountSummary);

            // Rows 0 and 2 are Start and Line.Drive.On, and Line.Count at row 1 stays unselected.
            m_model.CurrentTags[0].Selected = true;
            m_model.CurrentTags[2].Selected = true;

            Assert.Equal("3 tags, 2 selected, 1 skipped", summaries.Last());
            string strFile = Path.Combine(m_strFolder, "tags.tpe");
            m_model.ExportTags(strFile);
            // The export writes a header and then only the selected rows; a tag with no comment
            // ends with an empty Description after its last tab.
            Assert.Equal(new[]
            {
                "Name\tAddress\tDataType\tDescription",
                "Start\t%I0.0\tBool\tStart button",
                "Line.Drive.On\t%DB5.DBX2.0\tBool\t",
            }, File.ReadAllLines(strFile));

            // Choosing another device starts with nothing selected
            m_model.SelectedDevice = m_model.Devices[1];
            // PLC_2 has no tag tables and no blocks, so every count is zero.
            Assert.Equal("0 tags, 0 selected, 0 skipped", m_model.TagsCountSummary);
        }
    }
}
