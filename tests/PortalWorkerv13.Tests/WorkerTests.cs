/*
 * End-to-end tests of the v13 worker. Each test runs the executable through WorkerRun and checks
 * its exit code and console output. The successful run also deserializes the output file into a
 * list of CDeviceItemView. The project below has a root device with an item and a PLC, tag tables
 * nested in groups, tags failing with a numeric or a text error, code and data blocks in a folder,
 * and devices in nested device groups.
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

namespace PortalWorkerv13.Tests
{
    /// <summary>
    /// Runs the worker as its start command does (mono PortalWorkerv13.exe ..., in the en-US
    /// culture) in a folder of its own, on a project file written there.
    /// </summary>
    public class WorkerTests : WorkerRun
    {
        /// <summary>
        /// ReferenceLanguage is de-DE while the worker runs in en-US. The expected description
        /// Start button therefore shows that comments follow the running culture.
        /// </summary>
        private const string Project = @"<Project ReferenceLanguage='de-DE' Languages='en-US de-DE'>
  <Device Name='Station 1'>
    <Item Name='Rack_0' />
    <Plc Name='PLC_1'>
      <TagTables Name='PLC tags'>
        <TagTable Name='Main.table'>
          <Tag Name='Start' DataType='Bool' Address='%I0.0'><Comment Lang='de-DE'>Starttaste</Comment><Comment Lang='en-US'>Start button</Comment></Tag>
        </TagTable>
        <Group Name='Line 1'>
          <TagTable Name='Pumps'><Tag Name='Pump.Run' DataType='Bool' Address='%Q0.1' /><Tag Name='Lost' DataType='Int' Address='%MW4' Error='7' /><Tag Name='Locked' DataType='Int' Address='%MW6' Error='Access denied' /></TagTable>
          <Group Name='Valves'><TagTable Name='Inlet'><Tag Name='V1' DataType='Word' Address='%MW20' /></TagTable></Group>
        </Group>
      </TagTables>
      <Blocks Name='Program blocks'>
        <Block Name='Main' Number='1' Type='OB' />
        <Block Name='Recipe.A' Number='2' Type='GlobalDB'><Member Name='Speed' DataType='Int' Offset='0' /></Block>
        <Group Name='Area 1'>
          <Block Name='Conveyor' Number='3' Type='GlobalDB'>
            <Member Name='Motor' DataType='Struct' Offset='16'>
              <Comment Lang='en-US'>Drive</Comment>
              <Member Name='Current' DataType='Real' Offset='16' />
            </Member>
          </Block>
        </Group>
      </Blocks>
    </Plc>
  </Device>
  <DeviceGroup Name='Plant 2'>
    <Device Name='HMI 1'><Item Name='HMI_RT_1' /></Device>
    <DeviceGroup Name='Line 3'><Device Name='Station 3'><Plc Name='PLC_3' /></Device></DeviceGroup>
  </DeviceGroup>
</Project>";

        public WorkerTests() : base("PortalWorkerv13.exe", "Plant.ap13", Project) { }

        [Fact]
        public void Extract_writes_every_controller_with_its_tables_blocks_and_skipped_tags_named_as_the_walk_sets_them()
        {
            // -output is given as a file URI, which the worker accepts in place of a plain path.
            var (code, output) = Run("-input", At("Plant.ap13"), "-output", new Uri(At("out.xml")).AbsoluteUri);

            Assert.Equal(0, code);
            var lines = output.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);
            Assert.Equal(new[] { "VERSION: ", "PROJECT: Plant" }, lines.Take(2));
            Assert.Contains("DEVICE: Line 3", lines);
            Assert.Equal("COMPLETE: Plant", lines.Last());

            List<CDeviceItemView> devices;
            using (var reader = File.OpenText(At("out.xml")))
                devices = (List<CDeviceItemView>)new XmlSerializer(typeof(List<CDeviceItemView>)).Deserialize(reader);
            // Only devices with a PLC are written, so HMI 1 gives nothing. PLC_3 is prefixed with
            // its groups' names, spaces made underscores, joined by dots.
            Assert.Equal(new[] { "PLC_1", "Plant_2.Line_3.PLC_3" }, devices.Select(d => d.Name));
            var plc = devices[0];
            // A root table keeps its raw name and unprefixed tags; tables in folders get the PLC_Tags path.
            Assert.Equal(new[] { "Main.table", "PLC_Tags.Line_1.Pumps", "PLC_Tags.Line_1.Valves.Inlet" }, plc.TagTables.Select(t => t.Name));
            var start = plc.TagTables[0].Tags.Single();
            Assert.Equal(("Start", "%I0.0", "Bool", "Start button"), (start.Name, start.Address, start.DataType, start.Description));
            Assert.Equal("PLC_Tags.Line_1.Pumps.Pump-Run", plc.TagTables[1].Tags.Single().Name);
            // A numeric Error becomes the skipped tag's Code, while the text Access denied gives
            // Code 0. Neither tag appears in the table's Tags.
            Assert.Equal(new[] { ("Lost", 7), ("Locked", 0) }, plc.TagTables[1].SkippedTags.Select(t => (t.Name, t.Code)));
            Assert.Equal("PLC_Tags.Line_1.Valves.Inlet.V1", plc.TagTables[2].Tags.Single().Name);

            // A root block takes the name from its export; a block in a folder the folder path.
            Assert.Equal(new[] { "Recipe-A", "Program_blocks.Area_1.Conveyor" }, plc.Datablocks.Select(b => b.Name));
            // The OB Main is not among Datablocks. Speed, an Int at offset 0 in block number 2,
            // gets word address DBW0.
            Assert.Equal(("Recipe-A.Speed", "%DB2.DBW0", "GlobalDB"), (plc.Datablocks[0].Tags[0].Name, plc.Datablocks[0].Tags[0].Address, plc.Datablocks[0].Type));
            var motor = (CProgramBlockCollectorTag)plc.Datablocks[1].Tags.Single();
            // Member names use the block's own name Conveyor, not its folder path. Motor's Offset
            // 16 bits is byte 2, addressed as a bit for a struct.
            Assert.Equal(("Conveyor.Motor", "Drive", "%DB3.DBX2.0"), (motor.Name, motor.Description, motor.Address));
            // Current's Offset 16 counts from Motor's start 16, giving 32 bits: byte 4, with D
            // width for a Real.
            Assert.Equal(("Conveyor.Motor.Current", "%DB3.DBD4"), (motor.Tags[0].Name, motor.Tags[0].Address));
        }

        [Fact]
        public void A_bad_command_line_an_unopenable_project_and_an_unwritable_output_end_in_their_statuses()
        {
            var (code, output) = Run("-output", At("out.xml"), "-internal");
            Assert.Equal(255, code);   // -1, PARAMETER_ERROR
            Assert.Contains("No input project file given (-input)", output);
            Assert.Contains("Usage: ", output);

            (code, output) = Run("-input", At("Missing.ap13"), "-output", At("out.xml"));
            Assert.Equal(3, code);   // PROJECT_OPEN_FAILED
            Assert.Contains("ERROR: Project '" + At("Missing.ap13") + "' could not be opened", output);

            (code, output) = Run("-input", At("Plant.ap13"), "-output", At("no/dir/out.xml"));
            // An output path whose folder is missing ends with status 1 and prints nothing at all.
            Assert.Equal(1, code);   // INVALID_CLIENT
            Assert.Equal("", output);

            // A full disk: the output opens, but writing the devices fails.
            Assert.Equal(1, Run("-input", At("Plant.ap13"), "-output", "/dev/full").code);
        }

        [Fact]
        public void Diags_ini_keys_switch_on_stack_traces_and_saved_exports_in_the_save_path()
        {
            Directory.CreateDirectory(At("logs"));
            // The keys are read from the [Extractor] section of diags.ini in the test's folder.
            // SavePath sends both the log and the saved exports to logs.
            File.WriteAllText(At("diags.ini"), "[Extractor]\nStackTrace=true\nShowXML=true\nSavePath=" + At("logs") + "\n");
            Assert.Equal(0, Run("-input", At("Plant.ap13"), "-output", At("out.xml")).code);
            string log = File.ReadAllText(At("logs/Diags_Extractor.log"));
            Assert.Contains("Stack Trace: Enter Main (13)", log);
            // Each Found tag line is prefixed with the name of the export file it came from, which
            // for a block in a folder is its plain name.
            Assert.Contains("(Conveyor.xml) Found tag:", log);
            // ShowXML keeps the raw export, which for v13 has the SW.DataBlock root that the
            // extractor tests parse.
            Assert.Contains("<SW.DataBlock", File.ReadAllText(At("logs/Conveyor.xml")));
        }
    }
}
