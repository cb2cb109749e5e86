/*
 * Tests the v13 block extractor on one SW.DataBlock export. ParseDataBlock fills the
 * CProgramBlockView it is handed and picks comments by the thread's current culture. Parse writes
 * the document to a unique temp file and sets that culture. In finally it restores the culture and
 * deletes the file, so a failed parse leaks neither into later tests.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using OpennessInterface.ViewModel.ProgramBlock;
using Xunit;

namespace PortalWorkerv13.Tests
{
    public class BlockExtractorTests
    {
        /// <summary>
        /// Sections uses the namespace urn:x, and the expected tags show its members are still
        /// read. The member u has no Offset attribute.
        /// </summary>
        private const string Document = @"<Document><SW.DataBlock ID='5'><AttributeList>
  <DatablockType>InstanceDB</DatablockType><InstanceOfName>Lib.FB\x</InstanceOfName>
  <Interface><Sections xmlns='urn:x'><Section Name='Static'>
    <Member Name='a.b\c' Datatype='Int'><AttributeList><IntegerAttribute Name='Offset'>8</IntegerAttribute></AttributeList>
      <Comment><MultiLanguageText Lang='en-US'>english</MultiLanguageText><MultiLanguageText Lang='de-DE'>deutsch</MultiLanguageText></Comment></Member>
    <Member Name='S' Datatype='Struct'><AttributeList><IntegerAttribute Name='Offset'>24</IntegerAttribute></AttributeList>
      <Member Name='x' Datatype='Bool'><AttributeList><IntegerAttribute Name='Offset'>2</IntegerAttribute></AttributeList>
        <Comment><MultiLanguageText Lang='de-DE'>bit</MultiLanguageText></Comment></Member>
      <Sections><Section Name='None'><Member Name='u' Datatype='Word' /></Section></Sections>
    </Member></Section></Sections></Interface>
  <Name>DB.One</Name><Number>9</Number></AttributeList></SW.DataBlock></Document>";

        private static CProgramBlockView Parse(string culture)
        {
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".xml");
            File.WriteAllText(file, Document);
            CultureInfo saved = Thread.CurrentThread.CurrentCulture;
            try
            {
                Thread.CurrentThread.CurrentCulture = new CultureInfo(culture);
                // The preset name caller is expected to be replaced by the block's own name, made
                // safe as DB-One.
                var view = new CProgramBlockView { Name = "caller" };
                new CBlockExtractor().ParseDataBlock(file, ref view);
                return view;
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = saved;
                File.Delete(file);
            }
        }

        [Fact]
        public void An_export_gives_safe_dotted_names_collectors_offsets_and_current_culture_comments()
        {
            var view = Parse("de-DE");

            Assert.Equal(("5", "DB-One", "9", "InstanceDB", "Lib-FB-x"), (view.Id, view.Name, view.Number, view.Type, view.InstanceOfName));
            var first = view.Tags[0];
            Assert.Equal(("DB-One.a-b-c", "Static", "Int", "deutsch", 8u), (first.Name, first.Section, first.DataType, first.Description, first.Offset));
            var s = Assert.IsType<CProgramBlockCollectorTag>(view.Tags[1]);
            Assert.Equal(new[] { "DB-One.S.x", "DB-One.S.u" }, s.Tags.Select(t => t.Name));
            // A struct without a comment of its own does not take its member's.
            Assert.Equal(("", "bit"), (s.Description, s.Tags[0].Description));
            // Both x and u, though nested in different ways, carry the safe struct name and S's
            // Offset 24 as ParentOffset. u, lacking an Offset, reads 0.
            Assert.All(s.Tags, t => Assert.Equal(("DB-One.S", 24u), (t.MemberOf, t.ParentOffset)));
            Assert.Equal((2u, 0u, "None"), (s.Tags[0].Offset, s.Tags[1].Offset, s.Tags[1].Section));
        }

        [Fact]
        public void A_comment_missing_in_the_current_culture_gives_an_empty_description()
        {
            // The comments exist only in en-US and de-DE, so fr-FR matches neither and no other
            // language is used instead.
            Assert.Equal("", Parse("fr-FR").Tags[0].Description);
        }
    }
}
