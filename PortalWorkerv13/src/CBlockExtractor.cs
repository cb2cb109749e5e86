/*
 * Reads an XML export of a data block and fills a CProgramBlockView with the block's identity and
 * a tree of tags. ParseDataBlock loads the file, copies the ID, instance, type, number and name
 * from the SW.DataBlock element, and finds the Interface section. It then hands each top-level
 * Member to GetTag. GetTag calls itself for nested members, so every tag's name carries the dotted
 * path of its parents. Element names for the block header are matched without a namespace, while
 * Interface elements use the default namespace read from the file.
 */
using System.Xml.Linq;
using System.Linq;
using OpennessInterface;
using OpennessInterface.ViewModel.ProgramBlock;

namespace PortalWorkerv13
{
    public class CBlockExtractor
    {
        #region private methods
        /// <summary>
        /// Builds one tag from a Member element and, when the member has nested members, builds its
        /// children by recursion. parentName must already be the parent's full dotted name, because
        /// it becomes this tag's prefix. Each child receives this tag's prefixed name in turn, so a
        /// block "DB1", member "Motor" and child "Speed" give "DB1.Motor.Speed". Description is
        /// always set, to empty when there is no text for the current culture. Offset is set only
        /// when an Offset integer attribute exists.
        /// </summary>
        private CProgramBlockTag GetTag(string parentName, XNamespace nmspce, XElement xmlElement)
        {
            Diags.WriteDiags("Enter GetTag", Diags.DiagCategory.StackTrace);

            //
            // Get list of children, if any - could be collector
            var children = xmlElement.Elements(nmspce + "Member");

            // Nested members can sit directly under the Member or under Sections/Section, and both
            // sources are merged into one list.
            var members = xmlElement.Elements(nmspce + "Sections").Elements(nmspce + "Section").Elements(nmspce + "Member");

            // The tag is a collector exactly when this merged list is non-empty, and only
            // collectors get children in the loop below.
            var aggregateList = children.Concat(members);

            //
            // Get us our tag
            var tProgramBlockTag = (aggregateList.Any()) ? new CProgramBlockCollectorTag() : new CProgramBlockTag();

            //
            // Figure out what section were in
            tProgramBlockTag.Section = xmlElement.Ancestors(nmspce + "Section").FirstOrDefault().Attribute("Name").Value;

            //
            // May have to make tag name safe
            tProgramBlockTag.Name = xmlElement.Attribute("Name").Value.Replace('.', '-').Replace('\\', '-');

            // Any '.' or '\' in the member's own name has already become '-', so after the prefix
            // is added below, a '.' in Name only separates levels of the hierarchy.
            tProgramBlockTag.DataType = xmlElement.Attribute("Datatype").Value;

            //
            // Get description
            // Culture-sensitive
            var descriptions = xmlElement.Elements(nmspce + "Comment").Elements(nmspce + "MultiLanguageText");
            // The text is taken only when its Lang attribute equals
            // CultureInfo.CurrentCulture.Name exactly. Under "en-US", an entry with Lang "en-US"
            // is used, but one with Lang "en" or "de-DE" is not, and the description becomes
            // empty.
            if (descriptions.Count() > 0)
            {
                var strDescName = System.Globalization.CultureInfo.CurrentCulture.Name;
                var xmlDesc = descriptions.FirstOrDefault((XElement a) => { return a.Attribute("Lang").Value == strDescName; });
                if (xmlDesc != null)
                {
                    tProgramBlockTag.Description = xmlDesc.Value;
                }
                else
                {
                    tProgramBlockTag.Description = string.Empty;
                }
            }
            else
            {
                tProgramBlockTag.Description = string.Empty;
            }

            //
            // Get us our userdefined attributes
            var attribute = xmlElement.Descendants(nmspce + "IntegerAttribute").FirstOrDefault((XElement a) => { return a.Attribute("Name").Value == "Offset"; });
            //
            // Setup offset for our tag
            if (attribute != null)
            {
                // The Offset attribute is searched for across all descendants, and the first match
                // in document order is used. A value that uint.TryParse rejects leaves offset at
                // 0; for example, "24" gives 24 and "x" gives 0.
                if (attribute.Value != null)
                {
                    uint offset = 0;
                    uint.TryParse(attribute.Value, out offset);
                    tProgramBlockTag.Offset = offset;
                }
            }

            //
            // Sort out the name
            if (!string.IsNullOrEmpty(parentName))
            {
                // The prefix is added after the Offset lookup and before the children are built,
                // so recursive calls see the full name.
                tProgramBlockTag.Name = parentName + "." + tProgramBlockTag.Name;
            }

            var tagCollector = tProgramBlockTag as CProgramBlockCollectorTag;
            foreach (var child in aggregateList)
            {
                //
                // Described the collector aggregate
                if (tagCollector != null)
                {
                    // Each child is built with this tag's full name as its prefix, and MemberOf
                    // records that same full name.
                    var tChildTag = GetTag(tProgramBlockTag.Name, nmspce, child);
                    tChildTag.MemberOf = tagCollector.Name;
                    // A child's ParentOffset is copied from this tag's Offset after this tag's own
                    // Offset has been resolved.
                    tChildTag.ParentOffset = tProgramBlockTag.Offset;
                    tagCollector.Tags.Add(tChildTag);
                }
            }

            Diags.WriteDiags("Exit GetTag", Diags.DiagCategory.StackTrace);    
            return tProgramBlockTag;
        }
        #endregion

        #region public methods
        /// <summary>
        /// Fills tBlockView from the exported XML file at strPath. If the file has no SW.DataBlock
        /// element, the view is left as the caller passed it, with no tags added. Only the
        /// Interface's top-level members are visited here. GetTag reaches deeper levels.
        /// </summary>
        public void ParseDataBlock(string strPath, ref CProgramBlockView tBlockView)
        {
            Diags.WriteDiags("Enter ParseDataBlock, path = " + strPath, Diags.DiagCategory.StackTrace);

            // The file name follows the last backslash or directory separator, which matches the
            // paths from Path.GetTempPath or the assembly directory on Windows and under Mono.
            string fileName = strPath.Substring(strPath.LastIndexOfAny(new[] { '\\', System.IO.Path.DirectorySeparatorChar }) + 1);

            // For "C:\Temp\DB1.xml", LastIndexOfAny finds the last '\', so fileName is "DB1.xml".
            // A path with no separator gives -1 + 1 = 0, and the whole string is used.
            var xDocument = XElement.Load(strPath);

            // These header lookups use plain element names with no namespace, and each takes the
            // first matching descendant.
            var xDataBlock = xDocument.Descendants("SW.DataBlock").FirstOrDefault();
            if (xDataBlock != null)
            {
                tBlockView.Id = xDataBlock.Attribute("ID").Value;

                var xInstanceOfName = xDataBlock.Descendants("InstanceOfName").FirstOrDefault();
                if(xInstanceOfName != null)
                {
                    // Dots and backslashes are replaced with '-' so that a '.' in tag names can
                    // mark only hierarchy levels.
                    tBlockView.InstanceOfName = xInstanceOfName.Value.Replace('.', '-').Replace('\\', '-');
                }

                var xDataBlockType = xDataBlock.Descendants("DatablockType").FirstOrDefault();
                if(xDataBlockType != null)
                {
                    tBlockView.Type = xDataBlockType.Value;
                }

                var xNumber = xDataBlock.Descendants("Number").FirstOrDefault();
                if(xNumber != null)
                {
                    tBlockView.Number = xNumber.Value;
                }

                var xDBName = xDataBlock.Descendants("Name").FirstOrDefault();
                if (xDBName != null)
                {
                    // This name overwrites any name the caller set, and it becomes the prefix for
                    // every tag in the block.
                    tBlockView.Name = xDBName.Value.Replace('.', '-').Replace('\\', '-');
                }

                if (Diags.ShowXML())
                {
                    string strDiagsPath;

                    if(Diags.SavePath() != null)
                    {
                        // SavePath is joined to the file name by plain concatenation, so it must
                        // end with a separator for the copy to land inside that directory.
                        strDiagsPath = Diags.SavePath() + fileName;
                    }
                    else
                    {
                        strDiagsPath = fileName;
                    }

                    xDocument.Save(strDiagsPath);
                }

                //
                // Get our Interface - all we need are the tags
                var xInterface = xDataBlock.Descendants("Interface").FirstOrDefault();
                if (xInterface != null)
                {
                    // The namespace is taken from the first element under Interface and is used
                    // for every Sections, Section and Member lookup below.
                    var nmspce = xInterface.Descendants().FirstOrDefault().GetDefaultNamespace();
                    //
                    // Each time through this loop is another tag in the tag table
                    var members = xInterface.Element(nmspce + "Sections").Elements(nmspce + "Section").Elements(nmspce + "Member");
                    
                    foreach(var xmlMember in members)
                    {
                        // The block name is passed as parentName, so top-level tags come out as
                        // "BlockName.Member".
                        var tProgramBlockTag = GetTag(tBlockView.Name, nmspce, xmlMember);

                        if (Diags.Initialized())
                        {
                            // The message is built only when diagnostics are initialized, so its
                            // string concatenation costs nothing otherwise.
                            Diags.WriteDiags(
                                "(" + fileName + ") Found tag:" + System.Environment.NewLine +
                                "\tName:" + tProgramBlockTag.Name + System.Environment.NewLine +
                                "\tSection: " + tProgramBlockTag.Section + System.Environment.NewLine +
                                "\tDataType: " + tProgramBlockTag.DataType + System.Environment.NewLine +
                                "\tDescription: " + tProgramBlockTag.Description,
                                Diags.DiagCategory.All
                            );
                        }
                        
                        tBlockView.Tags.Add(tProgramBlockTag);
                    }
                }
            }

            Diags.WriteDiags("Exit ParseDataBlock", Diags.DiagCategory.StackTrace);             
        }
        #endregion
    }
}
