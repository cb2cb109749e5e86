/*
 * Opens the OPC example window, lets it lay itself out, and checks its caption, where the Quit
 * button and the group frame sit, which frame holds which field, the tab order of two controls,
 * and the ten item rows with their write boxes and buttons.
 */
using System.Linq;
using System.Windows.Forms;
using Simple_VS2008_VB_.NET_OPC_Example;
using Xunit;

namespace SimpleVS2008VBNETOPCExample.Tests
{
    public class SimpleOPCInterfaceTests
    {
        [Fact]
        public void The_window_shows_its_whole_layout_as_the_designer_places_it()
        {
            using (var form = new SimpleOPCInterface())
            {
                // Show plus one DoEvents pass creates the window and its controls, so their
                // positions and visibility can be read.
                form.Show();
                Application.DoEvents();

                Assert.True(form.Visible);
                Assert.Equal("VS2008 SimpleOPCInterface V1.0.0.3", form.Text);

                // Controls.Find searches nested containers too, and Single fails the test if a
                // name is missing or repeated.
                Control Find(string name) => form.Controls.Find(name, true).Single();
                // Quit stands right of the group frame at the top; Mono scales widths, not heights.
                Assert.Equal(11, Find("ExitExample").Top);
                Assert.True(Find("ExitExample").Left > Find("OPCGroupFrame").Right);
                Assert.Equal("Quit", Find("ExitExample").Text);
                Assert.Same(Find("Frame1"), Find("OPCNodeName").Parent);
                Assert.Same(Find("OPCGroupFrame"), Find("GroupUpdateRate").Parent);
                Assert.Equal(11, Find("GroupUpdateRate").TabIndex);
                Assert.Equal(10, Find("Label5").TabIndex);
                // Ten item rows stand one under the other, the first row's value inside the "OPC Items" frame.
                Assert.Same(Find("Frame2"), Find("_OPCItemValue_0").Parent);
                // The rows may sit in different containers, so each name box's top is turned into
                // screen coordinates before the rows are compared.
                var screen = Enumerable.Range(0, 10)
                    .Select(i => Find("_OPCItemName_" + i))
                    .Select(c => c.Parent.PointToScreen(c.Location).Y).ToList();
                // Being already sorted and having ten distinct values means each row lies strictly
                // below the one before it.
                Assert.Equal(screen.OrderBy(y => y), screen);
                Assert.Equal(10, screen.Distinct().Count());
                for (int i = 0; i < 10; i++)
                {
                    Assert.True(Find("_OPCItemValueToWrite_" + i).Visible);
                    Assert.Equal("Write Value", Find("_OPCItemWriteButton_" + i).Text);
                }
                form.Close();
            }
        }
    }
}
