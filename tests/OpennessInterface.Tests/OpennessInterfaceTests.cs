/*
 * Unit tests for three shared helpers: the command-line parser, which reports problems through
 * IsValid's ref string; TIATagNameHelper, which makes tag names safe; and AddressHelper, which
 * fills each data block tag's Address from its Offset, the starts of its enclosing structs and its
 * data type.
 */
using System.Collections.Generic;
using OpennessInterface;
using OpennessInterface.TIAPortalUtilities;
using OpennessInterface.ViewModel.ProgramBlock;
using Xunit;

namespace OpennessInterface.Tests
{
    public class CommandLineTests
    {
        [Fact]
        public void A_full_command_line_is_valid_and_sets_every_flag_whatever_its_case()
        {
            // Flags match in any case, and -internal sets InternalBuild even though the second
            // argument is false.
            var cmd = CCommandLineParser.ParseCommandLineArguments(
                new[] { "-Input", "/p/a.ap14", "-OUTPUT", "/p/a.xml", "-standalone", "-keep", "-internal" }, false);
            string err = "x";
            Assert.True(cmd.IsValid(ref err));
            Assert.Equal("", err);
            Assert.Equal("/p/a.ap14", cmd.InputFile);
            Assert.Equal("/p/a.xml", cmd.OutputFile);
            Assert.True(cmd.Standalone && cmd.SaveIntermediateFiles && cmd.InternalBuild);
        }

        /// <summary>
        /// The third case ends on -input with nothing after it, which is reported as a missing
        /// value rather than a missing flag.
        /// </summary>
        [Theory]
        [InlineData(new[] { "-output", "/p/a.xml" }, "-input")]
        [InlineData(new[] { "-input", "/p/a.ap14" }, "-output")]
        [InlineData(new[] { "-output", "/p/a.xml", "-input" }, "Missing value for -input")]
        public void A_missing_file_or_value_makes_the_command_line_invalid(string[] args, string expected)
        {
            var cmd = CCommandLineParser.ParseCommandLineArguments(args, false);
            string err = "";
            Assert.False(cmd.IsValid(ref err));
            Assert.Contains(expected, err);
            Assert.False(cmd.InternalBuild);
        }

        [Fact]
        public void An_unknown_argument_is_a_warning_and_the_line_stays_valid()
        {
            // With true as the second argument, InternalBuild is set without -internal, and the
            // unknown -x only leaves a message while IsValid still returns true.
            var cmd = CCommandLineParser.ParseCommandLineArguments(new[] { "-input", "a", "-output", "b", "-x" }, true);
            string err = "";
            Assert.True(cmd.IsValid(ref err));
            Assert.Equal("Ignoring unknown argument: -x", err);
            Assert.True(cmd.InternalBuild);
        }
    }

    public class TagNameTests
    {
        [Fact]
        public void Name_parts_lose_dots_backslashes_and_spaces_while_the_path_is_kept_as_given()
        {
            Assert.Equal("Motor_1-Speed-x", TIATagNameHelper.MakeSafeTagName("Motor 1.Speed\\x"));
            // With two arguments, the path in the first keeps its space and dot. Only the name in
            // the second is made safe before the two are joined with a dot.
            Assert.Equal("PLC tags.Line_1.Pump-1", TIATagNameHelper.MakeSafeTagName("PLC tags.Line_1", "Pump.1"));
        }
    }

    public class AddressTests
    {
        private static CProgramBlockTag Tag(string name, string type, uint offset, uint parentOffset = 0) =>
            new CProgramBlockTag { Name = name, DataType = type, Offset = offset, ParentOffset = parentOffset };

        [Fact]
        public void Nested_members_are_addressed_from_their_parents_start_by_their_width()
        {
            var inner = new CProgramBlockCollectorTag { Name = "S.In", DataType = "Struct", Offset = 32, ParentOffset = 48 };
            inner.Tags.Add(Tag("S.In.Flag", "Bool", 3, 32));
            inner.Tags.Add(Tag("S.In.Count", "DInt", 16, 32));
            var outer = new CProgramBlockCollectorTag { Name = "S", DataType = "Struct", Offset = 48 };
            outer.Tags.Add(inner);
            outer.Tags.Add(Tag("S.B", "Byte", 8, 48));
            var block = new CProgramBlockView { Number = "7" };
            block.Tags.AddRange(new[] { Tag("Run", "Bool", 1), Tag("Speed", "Int", 16), outer });

            AddressHelper.CalculateBlockTagAddresses(ref block, true);

            // With true, offsets are bits divided into bytes. Run at 1 is byte 0 bit 1, Speed at
            // 16 is byte 2 with W width for an Int, and S at 48 is byte 6 bit 0.
            Assert.Equal(new[] { "%DB7.DBX0.1", "%DB7.DBW2", "%DB7.DBX6.0" }, block.Tags.ConvertAll(t => t.Address));
            Assert.Equal("%DB7.DBX10.0", inner.Address);
            Assert.Equal("%DB7.DBB7", outer.Tags[1].Address);
            // S.In starts at 48+32 = 80 bits. Its members count from there, not from their
            // ParentOffset 32: 80+3 is byte 10 bit 3, and 80+16 is byte 12 with D width for a
            // DInt.
            Assert.Equal(new[] { "%DB7.DBX10.3", "%DB7.DBD12" }, inner.Tags.ConvertAll(t => t.Address));
        }

        [Fact]
        public void Byte_offsets_count_whole_bytes()
        {
            var block = new CProgramBlockView { Number = "2" };
            block.Tags.Add(Tag("Level", "Real", 4));
            // With false, the offset is taken as whole bytes, so 4 stays byte 4 instead of
            // becoming byte 0.
            AddressHelper.CalculateBlockTagAddresses(ref block, false);
            Assert.Equal("%DB2.DBD4", block.Tags[0].Address);
        }
    }
}
