// Stands in for the Windows service controller (System.ServiceProcess.ServiceController of
// System.ServiceProcess.dll), which Mono does not implement. Only the members that xigui's CService
// calls are here. A service is installed when a file named after it exists in the folder named by
// the SERVICES_DIR environment variable (default: "services" in the temp folder); the file holds
// the service's status word (Stopped, Running, ...), which Start and Stop change.
using System;
using System.IO;
using System.Threading;

namespace System.ServiceProcess
{
    public enum ServiceControllerStatus
    {
        Stopped = 1,
        StartPending = 2,
        StopPending = 3,
        Running = 4
    }

    /// <summary>
    /// What WaitForStatus throws when the status is not reached in time.
    /// </summary>
    public class TimeoutException : SystemException
    {
        public TimeoutException(string message) : base(message) { }
    }

    public class ServiceController
    {
        private readonly string m_strName;
        private ServiceControllerStatus? m_eStatus;

        public ServiceController(string name)
        {
            m_strName = name;
        }

        /// <summary>
        /// The folder holding one state file per installed service.
        /// </summary>
        private static string ServicesDirectory
        {
            get
            {
                string strDir = Environment.GetEnvironmentVariable("SERVICES_DIR");
                return string.IsNullOrEmpty(strDir) ? Path.Combine(Path.GetTempPath(), "services") : strDir;
            }
        }

        private string StateFile
        {
            get { return Path.Combine(ServicesDirectory, m_strName); }
        }

        /// <summary>
        /// Read once and kept until Refresh, as the real controller does. A service that is not
        /// installed throws InvalidOperationException.
        /// </summary>
        public ServiceControllerStatus Status
        {
            get
            {
                if (m_eStatus == null)
                {
                    m_eStatus = _ReadStatus();
                }
                return m_eStatus.Value;
            }
        }

        public void Refresh()
        {
            m_eStatus = null;
        }

        public void Start()
        {
            if (_ReadStatus() != ServiceControllerStatus.Stopped)
            {
                throw new InvalidOperationException("Cannot start service " + m_strName + ": it is not stopped.");
            }
            File.WriteAllText(StateFile, ServiceControllerStatus.Running.ToString());
            Refresh();
        }

        public void Stop()
        {
            if (_ReadStatus() == ServiceControllerStatus.Stopped)
            {
                throw new InvalidOperationException("Cannot stop service " + m_strName + ": it is not started.");
            }
            File.WriteAllText(StateFile, ServiceControllerStatus.Stopped.ToString());
            Refresh();
        }

        public void WaitForStatus(ServiceControllerStatus desiredStatus, TimeSpan timeout)
        {
            DateTime end = DateTime.UtcNow + timeout;
            while (true)
            {
                Refresh();
                if (Status == desiredStatus)
                {
                    return;
                }
                if (DateTime.UtcNow >= end)
                {
                    throw new TimeoutException("Time out has expired and the operation has not been completed.");
                }
                Thread.Sleep(250);
            }
        }

        private ServiceControllerStatus _ReadStatus()
        {
            if (!File.Exists(StateFile))
            {
                throw new InvalidOperationException("Service " + m_strName + " was not found on computer '.'.");
            }
            return (ServiceControllerStatus)Enum.Parse(typeof(ServiceControllerStatus), File.ReadAllText(StateFile).Trim(), true);
        }
    }
}
