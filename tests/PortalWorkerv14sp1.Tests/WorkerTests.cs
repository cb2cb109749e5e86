/*
 * End-to-end tests of the v14 SP1 worker running on the Openness stub. Each test runs the
 * executable through WorkerRun in its own folder and checks the exit code and console output. The
 * successful run also deserializes the output file into a list of CDeviceItemView.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using OpennessInterface.ViewModel;
using OpennessInterface.ViewModel.ProgramBlock;
using WorkerTestSupport;
using Xunit;

namespace PortalWorkerv14sp1.Tests
{
    /// <summary>
    /// Runs the worker as its start command does (mono PortalWorkerv14sp1.exe ...) in a folder of
    /// its own, on a project file written there.
    /// </summary>
    public class WorkerTests : WorkerRun
    {
        /// <summary>
        /// ReferenceLanguage is en-US, the language of the descriptions the first test expects.
        /// Lost fails with a numeric Error and Locked with a text one.
        /// </summary>
        internal const string Project = @"<Project ReferenceLanguage='en-US' Languages='en-US de-DE'>
  <Device Name='Station 1'>
    <Item Name='Rack_0' />
    <Plc Name='PLC_1'>
      <TagTables Name='PLC tags'>
        <TagTable Name='Default tag table'>
          <Tag Name='Start' DataType='Bool' Address='%I0.0'><Comment Lang='de-DE'>Starttaste</Comment><Comment Lang='en-US'>Start button</Comment></Tag>
        </TagTable>
        <Group Name='Line 1'>
          <TagTable Name='Pumps'>
            <Tag Name='Pump.Run' DataType='Bool' Address='%Q0.1' />
            <Tag Name='Lost' DataType='Int' Address='%MW4' Error='1005' />
            <Tag Name='Locked' DataType='Int' Address='%MW6' Error='Access denied' />
          </TagTable>
        </Group>
      </TagTables>
      <Blocks Name='Program blocks'>
        <Block Name='Main' Number='1' Type='OB' />
        <Group Name='Area 1'>
          <Block Name='Conveyor' Number='3' Type='GlobalDB'>
            <Member Name='Enable' DataType='Bool' Offset='0' />
            <Member Name='Motor' DataType='Struct' Offset='16'>
              <Comment Lang='en-US'>Drive</Comment>
              <Member Name='Current' DataType='Real' Offset='16'><Comment Lang='en-US'>Amps</Comment></Member>
            </Member>
          </Block>
        </Group>
      </Blocks>
    </Plc>
  </Device>
  <DeviceGroup Name='Line 2'>
    <Device Name='Station 2'><Plc Name='PLC_2' /></Device>
  </DeviceGroup>
</Project>";

        public WorkerTests() : base("PortalWorkerv14sp1.exe", "Plant.ap14", Project) { }

        [Fact]
        public void Extract_writes_every_plc_with_its_tables_blocks_and_skipped_tags()
        {
            var (code, output) = Run("-input", At("Plant.ap14"), "-output", At("out.xml"));

            Assert.Equal(0, code);
            var lines = output.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);
            Assert.Equal(new[] { "VERSION: ", "PROJECT: Plant" }, lines.Take(2));
            // One DEVICE progress line names the data block Conveyor.
            Assert.Contains("DEVICE: Conveyor", lines);
            Assert.Equal("COMPLETE: Plant", lines.Last());

            List<CDeviceItemView> devices;
            using (var reader = File.OpenText(At("out.xml")))
                devices = (List<CDeviceItemView>)new XmlSerializer(typeof(List<CDeviceItemView>)).Deserialize(reader);
            Assert.Equal(new[] { "PLC_1", "Line_2.PLC_2" }, devices.Select(d => d.Name));
            var plc = devices[0];
            // The root table's spaces become underscores. A table in a folder is prefixed with the
            // system group PLC tags made safe, then its folders.
            Assert.Equal(new[] { "Default_tag_table", "PLC_tags.Line_1.Pumps" }, plc.TagTables.Select(t => t.Name));
            var start = plc.TagTables[0].Tags.Single();
            Assert.Equal(("Start", "%I0.0", "Bool", "Start button"), (start.Name, start.Address, start.DataType, start.Description));
            Assert.Equal("PLC_tags.Line_1.Pumps.Pump-Run", plc.TagTables[1].Tags.Single().Name);
            // The numeric Error 1005 is kept as the Code and the text one gives 0. Neither tag is
            // in Tags.
            Assert.Equal(new[] { ("Lost", 1005), ("Locked", 0) }, plc.TagTables[1].SkippedTags.Select(t => (t.Name, t.Code)));

            // Main is an OB, so Conveyor is the only data block. Its Name is the folder path and
            // its Number the string 3.
            var block = plc.Datablocks.Single();
            Assert.Equal(("Program_blocks.Area_1.Conveyor", "3"), (block.Name, block.Number));
            // Index 1 skips Enable at offset 0. Motor at bit 16 is byte 2.
            var motor = (CProgramBlockCollectorTag)block.Tags[1];
            Assert.Equal(("Conveyor.Motor", "Drive", "%DB3.DBX2.0"), (motor.Name, motor.Description, motor.Address));
            var current = motor.Tags.Single();
            // Current's Offset 16 is added to Motor's 16, giving 32 bits: byte 4 and a D address
            // for the Real.
            Assert.Equal(("Conveyor.Motor.Current", "Amps", "%DB3.DBD4", "Conveyor.Motor"),
                (current.Name, current.Description, current.Address, current.MemberOf));
            // PLC_2 has no tag tables in the project and gives an empty list rather than a missing
            // one.
            Assert.Empty(devices[1].TagTables);
        }

        [Fact]
        public void A_bad_command_line_ends_with_parameter_error_and_an_internal_build_shows_the_usage()
        {
            // Without -internal, a missing -output ends with status 255 and prints nothing.
            var (code, output) = Run("-input", At("Plant.ap14"));
            Assert.Equal(255, code);   // -1, PARAMETER_ERROR
            Assert.Equal("", output);

            (code, output) = Run("-input", At("Plant.ap14"), "-internal");
            Assert.Equal(255, code);
            Assert.Contains("No output file given (-output)", output);
            Assert.Contains("Usage: ", output);
        }

        [Fact]
        public void A_project_that_does_not_open_or_an_output_that_cannot_be_written_end_in_their_statuses()
        {
            // A truncated XML file cannot be opened as a project. The status is 3 and no output
            // file is left behind.
            File.WriteAllText(At("Broken.ap14"), "<Project");
            var (code, output) = Run("-input", At("Broken.ap14"), "-output", At("out.xml"));
            Assert.Equal(3, code);   // PROJECT_OPEN_FAILED
            Assert.Contains("ERROR: Project '" + At("Broken.ap14") + "' could not be opened", output);
            Assert.False(File.Exists(At("out.xml")));

            (code, output) = Run("-input", At("Plant.ap14"), "-output", At("no/such/dir/out.xml"));
            // A missing output folder gives status 1 without any message.
            Assert.Equal(1, code);   // INVALID_CLIENT
            Assert.Equal("", output);

            // A full disk: the output opens, but writing the devices fails.
            Assert.Equal(1, Run("-input", At("Plant.ap14"), "-output", "/dev/full").code);

            (code, output) = Run("-input", At("Plant.ap14"), "-output", "relative.xml", "-standalone");
            // A relative output path ends in status 1 as well. With -standalone, the output starts
            // with an ERROR line.
            Assert.Equal(1, code);
            Assert.StartsWith("ERROR: ", output);
        }

        [Fact]
        public void Diags_ini_keys_switch_on_stack_traces_and_saved_exports_in_the_save_path()
        {
            Directory.CreateDirectory(At("logs"));
            // StackTrace, ShowXML and SavePath are read from the [Extractor] section. SavePath
            // holds both the log and the saved Conveyor.xml.
            File.WriteAllText(At("diags.ini"), "[Extractor]\nStackTrace=true\nShowXML=true\nSavePath=" + At("logs") + "\n");
            Assert.Equal(0, Run("-input", At("Plant.ap14"), "-output", At("out.xml")).code);
            string log = File.ReadAllText(At("logs/Diags_Extractor.log"));
            Assert.Contains("Stack Trace: Enter Main (14sp1)", log);
            Assert.Contains("(Conveyor.xml) Found tag:", log);
            Assert.True(File.Exists(At("logs/Conveyor.xml")));

            // StackTrace now sits under [Other] and is ignored. With no SavePath or ShowXML, the
            // log lands in the test folder and no export is kept.
            File.WriteAllText(At("diags.ini"), "[Extractor]\n[Other]\nStackTrace=true\n");
            Assert.Equal(0, Run("-input", At("Plant.ap14"), "-output", At("out.xml")).code);
            log = File.ReadAllText(At("Diags_Extractor.log"));
            // Found tag lines are still logged with no key set under [Extractor].
            Assert.Contains("Found tag:", log);
            Assert.DoesNotContain("Stack Trace", log);
            Assert.False(File.Exists(At("Conveyor.xml")));
        }
    }
}
