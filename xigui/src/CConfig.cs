using System;
using System.Configuration;
using System.IO;
using System.ServiceModel.Configuration;
using Xi.Common.Support;

namespace xi_gui
{
    /// <summary>
    /// Holds the server's configuration file and the settings loaded from it. The file is
    /// ServiceName + ".exe.config" beside the program. A missing file is created by the first Save.
    /// </summary>
    public sealed class CConfig
    {
        private static CConfig sm_cInstance;
        private System.Configuration.Configuration m_cConfig;

        private CConfig()
        {
            AppConfig = new CAppConfig();
            Load();
        }

        public static CConfig Instance
        {
            get
            {
                if (sm_cInstance == null)
                {
                    sm_cInstance = new CConfig();
                }
                return sm_cInstance;
            }
        }

        public CAppConfig AppConfig { get; private set; }

        public static string FileName
        {
            get
            {
                return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, COEMInfo.Instance.ServiceName + ".exe.config");
            }
        }

        /// <summary>
        /// Opens the file again and loads the settings from it.
        /// </summary>
        public bool Load()
        {
            ExeConfigurationFileMap cMap = new ExeConfigurationFileMap();
            cMap.ExeConfigFilename = FileName;
            m_cConfig = ConfigurationManager.OpenMappedExeConfiguration(cMap, ConfigurationUserLevel.None);
            AppConfig.Config = m_cConfig;
            return AppConfig.Load();
        }

        /// <summary>
        /// Writes appSettings, replaces the named pipe and basic HTTP bindings and endpoints with
        /// those of the enabled transports, and writes the file.
        /// </summary>
        public bool Save()
        {
            if (!AppConfig.Save())
            {
                return false;
            }

            ServiceModelSectionGroup cServiceModel = ServiceModelSectionGroup.GetSectionGroup(m_cConfig);
            ServiceElement cService = _GetService(cServiceModel);

            cServiceModel.Bindings.NetNamedPipeBinding.Bindings.Clear();
            cServiceModel.Bindings.BasicHttpBinding.Bindings.Clear();
            for (int i = cService.Endpoints.Count - 1; i >= 0; i--)
            {
                string strBinding = cService.Endpoints[i].Binding;
                if (strBinding == "netNamedPipeBinding" || strBinding == "basicHttpBinding")
                {
                    cService.Endpoints.RemoveAt(i);
                }
            }

            if (AppConfig.IsNamedPipe)
            {
                new CNamedPipeConfig().Save(cServiceModel, cService);
            }
            if (AppConfig.IsBasicHttp)
            {
                new CBasicHttpConfig().Save(cServiceModel, cService);
            }

            m_cConfig.Save(ConfigurationSaveMode.Modified);
            return true;
        }

        /// <summary>
        /// The file's first service element; a file without one gets one named after the service.
        /// </summary>
        private static ServiceElement _GetService(ServiceModelSectionGroup cServiceModel)
        {
            ServicesSection cServices = cServiceModel.Services;
            if (cServices.Services.Count == 0)
            {
                ServiceElement cService = new ServiceElement();
                cService.Name = COEMInfo.Instance.ServiceName;
                cServices.Services.Add(cService);
            }
            return cServices.Services[0];
        }
    }
}
