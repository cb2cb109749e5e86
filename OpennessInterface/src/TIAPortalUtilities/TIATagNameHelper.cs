namespace OpennessInterface.TIAPortalUtilities
{
    /// <summary>
    /// Builds tag names: parts are joined with '.', so a name part may hold no '.' or '\' (they
    /// become '-') and no space (it becomes '_').
    /// </summary>
    public static class TIATagNameHelper
    {
        public static string MakeSafeTagName(string strName)
        {
            return strName.Replace('.', '-').Replace('\\', '-').Replace(' ', '_');
        }

        /// <summary>
        /// The path is taken as already safe (it holds the '.' separators); only the name is made
        /// safe.
        /// </summary>
        public static string MakeSafeTagName(string strPath, string strName)
        {
            return strPath + "." + MakeSafeTagName(strName);
        }
    }
}
