/*
 * Reads the worker's command line in one pass and answers with a parser object. Each flag is
 * matched without regard to case; a value flag takes the next argument as its value. Errors and
 * warnings are collected as parsing goes, and IsValid reports them only after
 * ParseCommandLineArguments has finished. ShowUsage builds the help text separately.
 */
using System;
using System.Collections.Generic;

namespace OpennessInterface
{
    /// <summary>
    /// The worker's command line:
    ///   -input &lt;project file&gt; -output &lt;output file URI&gt; [-standalone] [-keep] [-internal]
    /// Flags are not case sensitive. Unknown arguments are ignored with a warning.
    /// </summary>
    public class CCommandLineParser
    {
        public string InputFile { get; private set; }
        public string OutputFile { get; private set; }
        public bool Standalone { get; private set; }
        public bool SaveIntermediateFiles { get; private set; }
        public bool InternalBuild { get; private set; }

        private readonly List<string> m_errors = new List<string>();
        private readonly List<string> m_warnings = new List<string>();

        /// <summary>
        /// bInternalBuild marks a build that shows the usage on a bad command line; the -internal
        /// flag does the same.
        /// </summary>
        public static CCommandLineParser ParseCommandLineArguments(string[] args, bool bInternalBuild)
        {
            // bInternalBuild is only the starting value; -internal can turn InternalBuild on but
            // never off.
            CCommandLineParser parser = new CCommandLineParser() { InternalBuild = bInternalBuild };
            for (int i = 0; i < args.Length; i++)
            {
                // Only the flag is lowercased; GetValue reads values straight from args, so paths
                // keep their case.
                switch (args[i].ToLowerInvariant())
                {
                    case "-input":
                        // GetValue moves i onto the value, so the loop's own increment goes past
                        // it. For "-input p -output o", i goes 0 to 1, then 2 to 3. A repeated
                        // flag overwrites the earlier value.
                        parser.InputFile = parser.GetValue(args, ref i);
                        break;
                    case "-output":
                        parser.OutputFile = parser.GetValue(args, ref i);
                        break;
                    case "-standalone":
                        parser.Standalone = true;
                        break;
                    case "-keep":
                        parser.SaveIntermediateFiles = true;
                        break;
                    case "-internal":
                        parser.InternalBuild = true;
                        break;
                    default:
                        parser.m_warnings.Add("Ignoring unknown argument: " + args[i]);
                        break;
                }
            }
            // These checks run after the loop, so flag order does not matter. A flag that lacked
            // its value (null) also adds this error, on top of the "Missing value" error.
            if (string.IsNullOrEmpty(parser.InputFile))
                parser.m_errors.Add("No input project file given (-input)");
            if (string.IsNullOrEmpty(parser.OutputFile))
                parser.m_errors.Add("No output file given (-output)");
            return parser;
        }

        private string GetValue(string[] args, ref int i)
        {
            // A flag-looking next argument is still taken as the value. "-input -output o" sets
            // InputFile to "-output", warns about "o", and reports OutputFile as missing.
            if (i + 1 < args.Length)
                return args[++i];
            m_errors.Add("Missing value for " + args[i]);
            return null;
        }

        /// <summary>
        /// False when the command line cannot be run; strError then holds the errors, otherwise
        /// any warnings.
        /// </summary>
        public bool IsValid(ref string strError)
        {
            // Warnings are returned only when there are no errors; with errors they are dropped.
            // Empty lists join to an empty string.
            List<string> messages = (m_errors.Count > 0) ? m_errors : m_warnings;
            strError = string.Join(Environment.NewLine, messages);
            return m_errors.Count == 0;
        }

        public string ShowUsage(string exeName, string version)
        {
            return exeName + " " + version + Environment.NewLine +
                "Usage: " + exeName + " -input <project file> -output <output file> [-standalone] [-keep] [-internal]" + Environment.NewLine +
                "  -input <project file>   the project to extract the tags of" + Environment.NewLine +
                "  -output <output file>   the file the tags are written to, as a URI or an absolute path" + Environment.NewLine +
                "  -standalone             print errors on the console" + Environment.NewLine +
                "  -keep                   keep the exported block files beside the program" + Environment.NewLine +
                "  -internal               print the errors and this usage on a bad command line";
        }
    }
}
