using System;
using System.Xml.Linq;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;

using OpennessInterface;
using OpennessInterface.ViewModel.ProgramBlock;
using OpennessInterface.TIAPortalUtilities;

namespace PortalWorkerv14sp1
{
    /// <summary>
    /// Turns an exported data block XML file into a tree of program block tags, one per interface
    /// member, with nested members kept under their parent.
    /// </summary>
    public class CBlockExtractor
    {
        /// <summary>
        /// Builds one tag from a Member element and recurses into its sub-members; each child's
        /// name is prefixed with this tag's full dotted name.
        /// </summary>
        private CProgramBlockTag GetTag(string parentName, XNamespace nmspce, XElement xmlElement, string refCulture)
        {
            Diags.WriteDiags("Enter GetTag", Diags.DiagCategory.StackTrace);

            IEnumerable<XElement> directMemberElements = xmlElement.Elements(nmspce + "Member");
            // Members can sit directly under a Member or inside its own Sections/Section, so both
            // places are gathered before deciding the tag kind.
            IEnumerable<XElement> subMemberElements = xmlElement.Elements(nmspce + "Sections").Elements(nmspce + "Section").Elements(nmspce + "Member");

            // Concat both the above collections providing enumerables in order to parse all the sub-elements
            IEnumerable<XElement> allSubMemberElements = directMemberElements.Concat(subMemberElements);

            // May or may not contain members...
            CProgramBlockTag tag = (allSubMemberElements.Any()) ? new CProgramBlockCollectorTag() : new CProgramBlockTag();

            // Throws if the element has no Section ancestor or the section has no Name attribute;
            // the nearest enclosing section gives the name.
            tag.Section = xmlElement.Ancestors(nmspce + "Section").FirstOrDefault().Attribute("Name").Value;
            // Dots inside a member name become dashes so that the dot stays free as the
            // parent/child separator added below.
            tag.Name = xmlElement.Attribute("Name").Value.Replace('.', '-');
            tag.DataType = xmlElement.Attribute("Datatype").Value;

            IEnumerable<XElement> xmlDescriptions = xmlElement.Elements(nmspce + "Comment").Elements(nmspce + "MultiLanguageText");
            if (xmlDescriptions.Count() > 0)
            {
                // Only the text in the reference culture is taken; any element without a Lang
                // attribute makes this lookup throw.
                XElement xmlDescription = xmlDescriptions.FirstOrDefault(a => a.Attribute("Lang").Value == refCulture);

                if (xmlDescription != null)
                {
                    tag.Description = xmlDescription.Value;
                }
                else
                {
                    tag.Description = string.Empty;
                }
            }
            else
            {
                tag.Description = string.Empty;
            }

            /* Offset calculation for V14 and above*/
            XElement xmlOffsetValue = xmlElement.Descendants(nmspce + "IntegerAttribute")
                .FirstOrDefault(a => a.Attribute("Name").Value == "Offset");
            // Offset stays at its default when no Offset attribute exists; an unparsable value
            // gives zero, since TryParse sets the out value to zero on failure.
            if (xmlOffsetValue != null && xmlOffsetValue.Value != null)
            {
                uint nOffsetValue = 0;
                UInt32.TryParse(xmlOffsetValue.Value, out nOffsetValue);
                tag.Offset = nOffsetValue;
            }

            // The prefix is added after the dash replacement, so a parent "DB1" and member "a.b"
            // give "DB1.a-b".
            if (!String.IsNullOrEmpty(parentName))
            {
                tag.Name = parentName + "." + tag.Name;
            }

            CProgramBlockCollectorTag tagCollector = (tag as CProgramBlockCollectorTag);

            // Same way as above, the next call is also to GetTag but uses the above concated collections.
            // The if statement is there just to be safe, should not happen that we are here and the section member element collections are types of CProgramBlockCollectorTag or not.
            foreach (XElement element in allSubMemberElements)
            {
                // Holds for every child, because a tag with sub-members is always created as a
                // collector tag above.
                if (tagCollector != null)
                {
                    // Recursion depth follows the nesting of structures in the block interface.
                    CProgramBlockTag childTag = GetTag(tag.Name, nmspce, element, refCulture);
                    childTag.MemberOf = tagCollector.Name;
                    // Each child records the offset of its direct parent, read after the parent's
                    // own offset is set.
                    childTag.ParentOffset = tag.Offset;
                    tagCollector.Tags.Add(childTag);
                }
            }
            Diags.WriteDiags("Exit GetTag", Diags.DiagCategory.StackTrace);
            return tag;
        }

        /// <summary>
        /// Parses the Datablock XML file
        /// </summary>
        /// <param name="strPath">The Datablock XML file path</param>
        /// <param name="tBlockView">The Block View containing the returned result of the parsing</param>
        public void ParseDataBlock(string strPath, ref CProgramBlockView tBlockView, string refCulture)
        {
            // Reads one exported data block file and fills the given view with its id, number,
            // name and interface tags.
            Diags.WriteDiags("Enter ParseDataBlock, path = " + strPath, Diags.DiagCategory.StackTrace);
            // Will return the XMl doc element
            XElement xDoc = XElement.Load(strPath);
            // The file name follows the last backslash or directory separator, so it is taken from
            // a Windows-style path and from a Mono one.
            string fileName = strPath.Substring(strPath.LastIndexOfAny(new[] { '\\', System.IO.Path.DirectorySeparatorChar }) + 1);

            // first get SW.Blocks.InstanceDB from the first config element
            // There is not way to handle the fact that some items may have SW.Blocks.GlobalDB, so if InstanceDB is not found, re-try using GlobalDB
            XElement xDataBlock = xDoc.Descendants("SW.Blocks.InstanceDB").FirstOrDefault();
            if (xDataBlock == null)
            {
                // Global blocks use a different element name but the same layout, so the rest of
                // the parsing serves both.
                xDataBlock = xDoc.Descendants("SW.Blocks.GlobalDB").FirstOrDefault();
            }
            if (xDataBlock != null)
            {
                // Throws if the block element carries no ID attribute.
                tBlockView.Id = xDataBlock.Attribute("ID").Value;

                XElement xInstanceOfName = xDataBlock.Descendants("InstanceOfName").FirstOrDefault();
                if (xInstanceOfName != null)
                {
                    tBlockView.InstanceOfName = xInstanceOfName.Value;
                }

                XElement xNumber = xDataBlock.Descendants("Number").FirstOrDefault();
                if (xNumber != null)
                {
                    tBlockView.Number = xNumber.Value;
                }

                // get the name of the block (not including the .xml)
                XElement xName = xDataBlock.Descendants("Name").FirstOrDefault();
                if (xName != null)
                {
                    tBlockView.Name = xName.Value;
                }

                // Save it out for testing if desired
                if (Diags.ShowXML())
                {
                    string fileout;
                    if (Diags.SavePath() != null)
                    {
                        // SavePath is joined without a separator, so it must end in one to land
                        // inside that folder.
                        fileout = Diags.SavePath() + fileName;
                    }
                    else
                    {
                        fileout = fileName;
                    }
                    xDoc.Save(fileout);
                }


                // Use this xml file to get all the tags
                XElement xmlInterface = xDataBlock.Descendants("Interface").FirstOrDefault();

                if (xmlInterface != null)
                {
                    // The namespace is taken from the first descendant, so every member lookup
                    // below uses the namespace of the interface's first child.
                    XNamespace nmspce = xmlInterface.Descendants().FirstOrDefault().GetDefaultNamespace();

                    // Throws if the interface has no Sections element in that namespace.
                    IEnumerable<XElement> sectionMemberElements =
                            xmlInterface.Element(nmspce + "Sections").Elements(nmspce + "Section").Elements(nmspce + "Member");

                    foreach (XElement xmlElement in sectionMemberElements)
                    {
                        // The block name read above becomes the prefix of every top-level tag, so
                        // it must be set before this loop.
                        CProgramBlockTag tag = GetTag(tBlockView.Name, nmspce, xmlElement, refCulture);

                        // The check avoids building the long diagnostic string when diagnostics
                        // are off.
                        if (Diags.Initialized())
                        {
                            Diags.WriteDiags("(" + fileName + ") Found tag:"
                            + Environment.NewLine + "\tName:" + tag.Name
                            + Environment.NewLine + "\tSection: " + tag.Section
                            + Environment.NewLine + "\tDataType: " + tag.DataType
                            + Environment.NewLine + "\tDescription: " + tag.Description
                            , Diags.DiagCategory.All);
                        }
                        tBlockView.Tags.Add(tag);
                    }
                }
            }
            Diags.WriteDiags("Exit ParseDataBlock", Diags.DiagCategory.StackTrace);
        }

    }
}
