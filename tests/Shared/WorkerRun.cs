using System;
using System.Diagnostics;
using System.IO;
using System.Linq;

namespace WorkerTestSupport
{
    /// <summary>
    /// Runs a worker as its start command does (mono &lt;worker&gt;.exe ..., in the en-US culture) in a
    /// folder of its own, on a project file written there. Both workers' test projects link it.
    /// </summary>
    public abstract class WorkerRun : IDisposable
    {
        private readonly string m_strExe;
        private readonly string m_dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));

        protected WorkerRun(string strExe, string strProjectFile, string strProject)
        {
            m_strExe = strExe;
            Directory.CreateDirectory(m_dir);
            File.WriteAllText(At(strProjectFile), strProject);
        }

        public void Dispose() => Directory.Delete(m_dir, true);

        protected string At(string name) => Path.Combine(m_dir, name);

        protected (int code, string output) Run(params string[] args)
        {
            var start = new ProcessStartInfo("mono", "\"" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, m_strExe) + "\" " +
                string.Join(" ", args.Select(a => "\"" + a + "\"")))
            {
                WorkingDirectory = m_dir, UseShellExecute = false, RedirectStandardOutput = true
            };
            start.EnvironmentVariables["MONO_IOMAP"] = "all";
            start.EnvironmentVariables["LANG"] = "en_US.UTF-8";
            using (var process = Process.Start(start))
            {
                string output = process.StandardOutput.ReadToEnd();
                process.WaitForExit();
                return (process.ExitCode, output);
            }
        }
    }
}
