/*
 * Tests the v14 SP1 block extractor, whose ParseDataBlock takes the comment language as an
 * argument instead of reading the thread culture. Parse writes each document to a unique temp file
 * and deletes it in finally. The Interface snippet is placed into both a GlobalDB and an
 * InstanceDB export.
 */
using System;
using System.IO;
using System.Linq;
using OpennessInterface.ViewModel.ProgramBlock;
using Xunit;

namespace PortalWorkerv14sp1.Tests
{
    public class BlockExtractorTests
    {
        private static CProgramBlockView Parse(string document, string culture)
        {
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".xml");
            File.WriteAllText(file, document);
            try
            {
                var view = new CProgramBlockView();
                new CBlockExtractor().ParseDataBlock(file, ref view, culture);
                return view;
            }
            finally
            {
                File.Delete(file);
            }
        }

        /// <summary>
        /// x sits directly in the struct, while u sits in a nested Sections element without an
        /// Offset, so both nesting forms and a missing Offset are checked.
        /// </summary>
        private const string Interface = @"<Interface><Sections xmlns='urn:x'><Section Name='Input'>
  <Member Name='a.b' Datatype='Int'><AttributeList><IntegerAttribute Name='Offset'>16</IntegerAttribute></AttributeList>
    <Comment><MultiLanguageText Lang='en-US'>english</MultiLanguageText><MultiLanguageText Lang='de-DE'>deutsch</MultiLanguageText></Comment></Member>
  <Member Name='S' Datatype='Struct'><AttributeList><IntegerAttribute Name='Offset'>32</IntegerAttribute></AttributeList>
    <Member Name='x' Datatype='Bool'><AttributeList><IntegerAttribute Name='Offset'>1</IntegerAttribute></AttributeList>
      <Comment><MultiLanguageText Lang='de-DE'>bit</MultiLanguageText></Comment></Member>
    <Sections><Section Name='None'><Member Name='u' Datatype='Word' /></Section></Sections>
  </Member></Section></Sections></Interface>";

        [Theory]
        [InlineData("SW.Blocks.InstanceDB")]
        [InlineData("SW.Blocks.GlobalDB")]
        public void A_block_export_gives_dotted_nested_tags_with_offsets_and_reference_language_comments(string element)
        {
            var view = Parse("<Document><" + element + " ID='9'><AttributeList>" + Interface +
                "<InstanceOfName>FB_X</InstanceOfName><Name>DB_A</Name><Number>12</Number></AttributeList></" + element + "></Document>", "de-DE");

            Assert.Equal(("9", "DB_A", "12", "FB_X"), (view.Id, view.Name, view.Number, view.InstanceOfName));
            var first = view.Tags[0];
            // The dot in a.b becomes a hyphen, while the already safe block name DB_A is kept as
            // the prefix.
            Assert.Equal(("DB_A.a-b", "Input", "Int", "deutsch", 16u), (first.Name, first.Section, first.DataType, first.Description, first.Offset));
            var s = Assert.IsType<CProgramBlockCollectorTag>(view.Tags[1]);
            Assert.Equal(("DB_A.S", 32u, ""), (s.Name, s.Offset, s.Description));
            Assert.Equal(new[] { "DB_A.S.x", "DB_A.S.u" }, s.Tags.Select(t => t.Name));
            Assert.Equal("bit", s.Tags[0].Description);
            Assert.All(s.Tags, t => Assert.Equal(("DB_A.S", 32u), (t.MemberOf, t.ParentOffset)));
            // x takes Input, the section of the struct it sits in, while u takes None from its own
            // nested section and reads Offset 0.
            Assert.Equal((1u, "Input"), (s.Tags[0].Offset, s.Tags[0].Section));
            Assert.Equal((0u, "None"), (s.Tags[1].Offset, s.Tags[1].Section));
        }

        [Fact]
        public void A_comment_missing_in_the_reference_language_gives_an_empty_description()
        {
            // With no Number element, the view's Number stays null, and fr-FR matches neither
            // comment language.
            var view = Parse("<Document><SW.Blocks.GlobalDB ID='1'><AttributeList>" + Interface +
                "<Name>DB_B</Name></AttributeList></SW.Blocks.GlobalDB></Document>", "fr-FR");
            Assert.Equal("", view.Tags[0].Description);
            Assert.Null(view.Number);
        }
    }
}
