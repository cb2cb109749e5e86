using OpennessInterface.ViewModel.ProgramBlock;

namespace OpennessInterface.TIAPortalUtilities
{
    /// <summary>
    /// Absolute addresses of data block members, e.g. "%DB3.DBX2.1", "%DB3.DBW4", "%DB3.DBD8".
    /// </summary>
    public static class AddressHelper
    {
        /// <summary>
        /// Sets each tag's Address from the block number and the offsets read from the export: a
        /// member starts at its parent's start (found through ParentOffset) plus its own Offset.
        /// bOffsetsInBits tells whether the offsets count bits (as the exports give them) or bytes.
        /// </summary>
        public static void CalculateBlockTagAddresses(ref CProgramBlockView tBlockView, bool bOffsetsInBits)
        {
            CalculateTagAddresses(tBlockView.Number, tBlockView.Tags, 0, bOffsetsInBits ? 1u : 8u);
        }

        private static void CalculateTagAddresses(string strNumber, System.Collections.Generic.List<CProgramBlockTag> tags, uint nOuterStart, uint nBitsPerUnit)
        {
            foreach (CProgramBlockTag tag in tags)
            {
                uint nParentStart = nOuterStart + tag.ParentOffset * nBitsPerUnit;
                uint nBit = nParentStart + tag.Offset * nBitsPerUnit;
                tag.Address = "%DB" + strNumber + ".DB" + AreaOf(tag.DataType, nBit);
                CProgramBlockCollectorTag collector = tag as CProgramBlockCollectorTag;
                if (collector != null)
                {
                    CalculateTagAddresses(strNumber, collector.Tags, nParentStart, nBitsPerUnit);
                }
            }
        }

        /// <summary>
        /// The access width by data type: B, W, D for 1, 2, 4 byte types; X with the bit for Bool
        /// and for every other type (its start).
        /// </summary>
        private static string AreaOf(string strDataType, uint nBit)
        {
            switch ((strDataType ?? "").ToLowerInvariant())
            {
                case "byte": case "char": case "sint": case "usint":
                    return "B" + (nBit / 8);
                case "int": case "uint": case "word": case "wchar": case "date": case "s5time":
                    return "W" + (nBit / 8);
                case "dint": case "udint": case "dword": case "real": case "time": case "time_of_day": case "tod":
                    return "D" + (nBit / 8);
                default:
                    return "X" + (nBit / 8) + "." + (nBit % 8);
            }
        }
    }
}
