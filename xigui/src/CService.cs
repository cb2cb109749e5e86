/*
 * Wraps a Windows service controller for the service named by COEMInfo and exposes one shared
 * instance, created on first use. The constructor binds to the service and reads its status once;
 * if that read throws InvalidOperationException, the controller is dropped and every later call
 * treats the service as not installed. The status queries refresh before reading, and Start and
 * Stop wait up to five seconds for the target state.
 */
using System;
using System.ServiceProcess;
using Xi.Common.Support;

namespace xi_gui
{
    class CService
    {
        ServiceController m_cService;
        #region Singleton stuff
        CService()
        {
            try
            {
                m_cService = new System.ServiceProcess.ServiceController(COEMInfo.Instance.ServiceName);                
                // Reading the status throws InvalidOperationException when no such service exists,
                // so this call is how a missing service is detected; its result is discarded.
                IsRunning();
            }
            catch (System.InvalidOperationException)
            {
                m_cService = null;
            }
        }
        private class _Singleton
        {
            /// <summary>
            /// An explicit static constructor keeps the runtime from creating m_sInstance before
            /// the first access to Instance.
            /// </summary>
            static _Singleton()
            {

            }
            internal static readonly CService m_sInstance = new CService();
        }
        public static CService Instance
        {
            get { return _Singleton.m_sInstance; }
        }
        #endregion Singleton stuff
        public bool IsInstalled()
        {
            return null != m_cService;
        }
        public bool IsRunning()
        {
            if ( true == IsInstalled() )
            {
                // ServiceController caches Status, so without Refresh repeated calls would keep
                // reporting the first state they saw.
                m_cService.Refresh();                
                return m_cService.Status == ServiceControllerStatus.Running;
            }            
            else
                return false;
        }
        public bool IsStarting()
        {
            if ( true == IsInstalled() )
            {
                m_cService.Refresh();
                return m_cService.Status == ServiceControllerStatus.StartPending;
            }
            else
                return false;
        }
        public bool IsStopped()
        {
            if (true == IsInstalled())
            {
                m_cService.Refresh();
                return m_cService.Status == ServiceControllerStatus.Stopped;
            }
            else
                return false;
        }
        public bool IsStopping()
        {
            if ( true == IsInstalled() )
            {
                m_cService.Refresh();
                return m_cService.Status == ServiceControllerStatus.StopPending;
            }
            else
                return false;
        }        
        public void Start()
        {
            if (null == m_cService)
                throw new Exception("The service is not installed.");
            try
            {
                m_cService.Start();
                TimeSpan timeout = TimeSpan.FromMilliseconds(5 * 1000);
                // If Running is not reached within five seconds, WaitForStatus throws
                // System.ServiceProcess.TimeoutException, which is not caught here and reaches the
                // caller.
                m_cService.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Running, timeout);                
            }
            catch (System.InvalidOperationException)
            {
                throw new Exception("The service is not installed OR the application does not have admin privileges to start the service.");
            }            
        }
        public void Stop()
        {
            if (null == m_cService)
                throw new Exception("The service is not installed.");
            try
            {
                m_cService.Stop();
                TimeSpan timeout = TimeSpan.FromMilliseconds(5 * 1000);
                m_cService.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Stopped, timeout);
            }
            catch (System.InvalidOperationException)
            {
                throw new Exception("The service is not installed OR the application does not have admin privileges to stop the service.");
            }                        
        }
        public void Restart()
        {
            // Stop blocks until the service reports Stopped, so Start is not issued while it is
            // still stopping; if Stop throws, for example because the service is already stopped,
            // Start is never reached.
            Stop();
            Start();
        }
    }
}
