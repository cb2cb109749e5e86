/*
 * Holds the server's endpoint settings and moves them between these properties and an appSettings
 * section: the DAEnabled and AEEnabled switches, which of named pipe, TCP, basic HTTP and WS-HTTP
 * are on, and their ports, security levels and authentication modes. Load reads each key with a
 * fallback default and then applies rules between fields. Save writes every key back, turning
 * enums into text through the lookup maps. Certificates travel as thumbprints: Load finds them in
 * the local machine personal store, while Save installs new ones, removes replaced ones and, on
 * Windows, binds the SSL certificate to the HTTPS port with a command-line tool. Config must be
 * set before Load or Save, which otherwise return false, and the _Old properties record what was
 * last loaded or installed so Save can tell what changed.
 */
using System.Configuration;
using System.Security.Cryptography.X509Certificates;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Net.Cache;
using System.Net.NetworkInformation;
using Xi.Common.Support;

namespace xi_gui
{
    public sealed class CAppConfig
    {
        /// <summary>
        /// These are the appSettings keys, one per stored setting. Load and Save must use the same
        /// key for a property, or a saved value is never read back.
        /// </summary>
        private static readonly string enableda = "enableda";
        private static readonly string enableae = "enableae";
        private static readonly string enablebasichttp = "enablebasichttp";
        private static readonly string enablewshttp = "enablewshttp";
        private static readonly string enabletcp = "enabletcp";
        private static readonly string enablenamedpipe = "enablenamedpipe";
        private static readonly string tcpport = "tcpport";
        private static readonly string httpport = "httpport";
        private static readonly string httpsport = "httpsport";

        private static readonly string basichttplevel = "basichttplevel";
        private static readonly string wshttplevel = "wshttplevel";
        private static readonly string tcplevel = "tcplevel";
        private static readonly string namedpipelevel = "namedpipelevel";

        private static readonly string basichttpauth = "basichttpauth";
        private static readonly string wshttpauth = "wshttpauth";
        private static readonly string tcpauth = "tcpauth";

        private static readonly string servercertificate = "servercertificate";
        private static readonly string sslcertificate = "sslcertificate";

        /// <summary>
        /// These are the base ports. Every default adds COEMInfo.Instance.OemID to them, so an
        /// OemID of 3 gives TCP 63403, HTTP 64403 and HTTPS 65403.
        /// </summary>
        private static readonly uint DefTCPPort  = 63400;
        private static readonly uint DefHttpPort = 64400;
        private static readonly uint DefHttpsPort = 65400;

        /// <summary>
        /// Holds only the AppSettings section of the configuration given to Config. It stays null
        /// until Config is set, which makes Load and Save return false.
        /// </summary>
        private System.Configuration.AppSettingsSection m_cAppConfig;

        /// <summary>
        /// Each map pairs an enum value with the text stored in the configuration and is used in
        /// both directions. Save turns an enum into text with the indexer, and Load turns text back
        /// with ContainsValue and ReverseLookup. Changing a string here changes which stored values
        /// Load accepts.
        /// </summary>
        public static readonly CMultiLookup<security_levels, string> SecurityLevelMap = new CMultiLookup<security_levels, string>()
        {
            {security_levels.None, "None"},
            {security_levels.Transport, "Transport"},
            {security_levels.TransportAndMessage, "Transport And Message"}
        };

        /// <summary>
        /// WS-HTTP is the only binding that accepts all three authentication modes.
        /// </summary>
        public static readonly CMultiLookup<http_authentication, string> WsHttpAuthMap = new CMultiLookup<http_authentication, string>()
        {
            {http_authentication.Basic, "Basic"},
            {http_authentication.Certificate, "Certificate"},
            {http_authentication.Windows, "Windows"}
        };

        /// <summary>
        /// There is no Windows entry, so a stored basichttpauth of Windows is not accepted by Load
        /// and falls back to Basic.
        /// </summary>
        public static readonly CMultiLookup<http_authentication, string> BasicHttpAuthMap = new CMultiLookup<http_authentication, string>()
        {
            {http_authentication.Basic, "Basic"},
            {http_authentication.Certificate, "Certificate"}
        };

        /// <summary>
        /// TCP offers only Windows and Certificate authentication, and Windows is the default.
        /// </summary>
        public static readonly CMultiLookup<tcp_authentication, string> TCPAuthMap = new CMultiLookup<tcp_authentication, string>()
        {
            {tcp_authentication.Certificate, "Certificate"},
            {tcp_authentication.Windows, "Windows"}
        };

        /// <summary>
        /// Pairs the SSL certificate with the HTTPS port it was bound to. UninstallSSLCertificate
        /// can then delete the binding on that port even after HttpsPort has changed.
        /// </summary>
        public class ssl_certificate_info
        {
            public string strPort;
            public X509Certificate2 cCertificate;

            /// <summary>
            /// Produces the text Load splits on '|': the thumbprint, then '|' and the port, e.g. a
            /// thumbprint followed by "|65400". With no certificate it yields an empty string, but
            /// Save never stores that case because it requires a certificate.
            /// </summary>
            public override string ToString()
            {
                if (cCertificate != null)
                {
                    return cCertificate.Thumbprint + "|" + strPort;
                }
                return string.Empty;
            }
        }
        /// <summary>
        /// Load never leaves NamedPipeLevel at TransportAndMessage and turns it into Transport.
        /// HTTP and TCP may keep all three levels.
        /// </summary>
        public enum security_levels
        {
            None      = 0,
            Transport = 1,
            TransportAndMessage = 2
        }
        public enum http_authentication
        {
            Basic = 0,
            Windows = 1,
            Certificate = 2
        }
        public enum tcp_authentication
        {
            Windows = 0,
            Certificate = 1
        }

        /// <summary>
        /// Starts from the defaults with no certificates, so Save adds nothing to the store until a
        /// certificate is assigned or loaded.
        /// </summary>
        public CAppConfig()
        {
            _ResetDefaults();

            ServerCertificate    = null;
            _ServerCertificateOld= null;
            SSLCertificate       = null;
            _SSLCertificateOld   = null;
        }

        public bool DAEnabled { get; set; }
        public bool AEEnabled { get; set; }
        public bool IsBasicHttp { get; set; }
        public bool IsWsHttp { get; set; }
        public bool IsNamedPipe { get; set; }
        public bool IsTCP { get; set; }
        /// <summary>
        /// True when either HTTP binding is enabled with a level other than None, e.g. IsBasicHttp
        /// with Transport. TCP and named pipe settings do not affect it.
        /// </summary>
        public bool IsHTTPS 
        {
            get
            {
                return (IsBasicHttp && BasicHttpLevel != security_levels.None) ||
                       (IsWsHttp    && WsHttpLevel   != security_levels.None);
            }
        }

        public security_levels BasicHttpLevel  { get; set; }
        public security_levels WsHttpLevel     { get; set; }
        public security_levels TCPLevel        { get; set; }
        public security_levels NamedPipeLevel  { get; set; }

        public http_authentication BasicHttpAuth { get; set; }
        public http_authentication WsHttpAuth    { get; set; }
        public tcp_authentication TCPAuth        { get; set; }

        uint m_uHttpPort;
        public uint HttpPort
        {
            get
            {
                return m_uHttpPort;
            }
            set
            {
                // A value outside 1..65535, including 0, is not rejected but replaced by the
                // default. With OemID 0, setting 0 stores 64400.
                m_uHttpPort = _VerifyPort(value) ? value : (DefHttpPort + (uint)COEMInfo.Instance.OemID);
            }
        }

        uint m_uHttpsPort;
        public uint HttpsPort
        {
            get
            {
                return m_uHttpsPort;
            }
            set
            {
                // Applies the same range check, with the HTTPS fallback of 65400 plus OemID.
                m_uHttpsPort = _VerifyPort(value) ? value : (DefHttpsPort + (uint)COEMInfo.Instance.OemID);
            }
        }

        uint m_uTCPPort; 
        public uint TCPPort
        {
            get
            {
                return m_uTCPPort;
            }
            set
            {
                // Applies the same range check, with the TCP fallback of 63400 plus OemID.
                m_uTCPPort = _VerifyPort(value) ? value : (DefTCPPort + (uint)COEMInfo.Instance.OemID);
            }
        }

        /// <summary>
        /// Set by SetSSLCertificate or by Load. Save compares it with _SSLCertificateOld by
        /// reference to decide whether the old binding must go.
        /// </summary>
        public ssl_certificate_info SSLCertificate { get; set; }
        private ssl_certificate_info _SSLCertificateOld { get; set; }

        public X509Certificate2 ServerCertificate { get; set; }
        /// <summary>
        /// Save compares ServerCertificate with this property by reference. A different object
        /// counts as a replacement even for the same certificate.
        /// </summary>
        public X509Certificate2 _ServerCertificateOld { get; set; }

        /// <summary>
        /// Keeps only AppSettings and must be set before Load or Save. Passing null throws when
        /// AppSettings is read.
        /// </summary>
        public System.Configuration.Configuration Config { set { m_cAppConfig = value.AppSettings; } }

        /// <summary>
        /// Restores the transport, port, level and authentication defaults only. Certificates and
        /// their _Old copies are left as they are.
        /// </summary>
        public void Reset()
        {
            _ResetDefaults();
        }

        /// <summary>
        /// Builds a self-signed certificate valid for ten years from now. Its subject has CN set to
        /// the company name plus "/OPC NET", O set to the company name and DC set to the machine's
        /// DNS name. The PFX is opened with an empty password into the machine key set with
        /// PersistKeySet, so the private key outlives this object. Nothing is added to a store
        /// here; Save does that.
        /// </summary>
        public static System.Security.Cryptography.X509Certificates.X509Certificate2 CreateServerCertificate()
        {
            DateTime before = DateTime.Now;
            DateTime after = before.AddYears(10);
            string   strDomain =  System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName;

            // Adds a leading dot only when there is a domain. Machine HOST in domain corp.local
            // gives HOST.corp.local, and with no domain the result is just HOST.
            if (strDomain.Length != 0) strDomain = strDomain.Insert(0, ".");
            strDomain = strDomain.Insert(0, System.Environment.MachineName);

            string strSubject = "CN = " + COEMInfo.Instance.CompanyName + "/OPC NET;" +
                                 "O = "  + COEMInfo.Instance.CompanyName + ";" +
                                 "DC = " + strDomain;

            byte[] rawCert   = CCertificate.CreateSelfSignCertificatePfx(strSubject, before, after);
            var cert = new System.Security.Cryptography.X509Certificates.X509Certificate2(rawCert, "", System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.MachineKeySet | System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.PersistKeySet);

            // Only Windows stores a friendly name; Mono on Unix throws when it is set.
            if (System.Environment.OSVersion.Platform == System.PlatformID.Win32NT)
                cert.FriendlyName = COEMInfo.Instance.CompanyName + "/" + System.Environment.UserDomainName;
            return cert;
        }

        /// <summary>
        /// Works like CreateServerCertificate, except the common name is the given host name and
        /// the friendly name ends in "SSL". _InstallSSL reports a 10022 exit code as a common name
        /// that does not match the machine.
        /// </summary>
        public static System.Security.Cryptography.X509Certificates.X509Certificate2 CreateSSLCertificate(string strHostname)
        {
            DateTime before = DateTime.Now;
            DateTime after = before.AddYears(10);
            string strDomain =  System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName;

            if (strDomain.Length != 0) strDomain = strDomain.Insert(0, ".");
            strDomain = strDomain.Insert(0, System.Environment.MachineName);

            string strSubject = "CN = " + strHostname + ";" +
                                 "O = "  + COEMInfo.Instance.CompanyName + ";" +
                                 "DC = " + strDomain;

            byte[] rawCert   = CCertificate.CreateSelfSignCertificatePfx(strSubject, before, after);
            var cert = new System.Security.Cryptography.X509Certificates.X509Certificate2(rawCert, "", System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.MachineKeySet | System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.PersistKeySet);

            // Only Windows stores a friendly name; Mono on Unix throws when it is set.
            if (System.Environment.OSVersion.Platform == System.PlatformID.Win32NT)
                cert.FriendlyName = COEMInfo.Instance.CompanyName + "/" + System.Environment.UserDomainName + "SSL";
            return cert;
        }

        /// <summary>
        /// Captures HttpsPort at call time, so set HttpsPort before calling this; the captured port
        /// is the one later deleted on uninstall. Each call makes a new wrapper, so the next Save
        /// treats it as changed even for the same certificate and removes the old binding.
        /// </summary>
        public void SetSSLCertificate(X509Certificate2 cCert )
        {
            ssl_certificate_info cSSLInfo = new ssl_certificate_info();

            cSSLInfo.cCertificate = cCert;
            cSSLInfo.strPort      = Convert.ToString(HttpsPort);

            SSLCertificate = cSSLInfo;
        }

        /// <summary>
        /// Removes the certificate from the local machine personal store by thumbprint, and only
        /// when exactly one match is found. A null argument does nothing. The store is opened with
        /// write access.
        /// </summary>
        public void UninstallServerCertificate(X509Certificate2 cCert)
        {
            if(cCert == null) return;

            X509Store cStore = new X509Store(StoreName.My, StoreLocation.LocalMachine);

            cStore.Open(OpenFlags.ReadWrite);
            X509Certificate2Collection cCertList = cStore.Certificates.Find(X509FindType.FindByThumbprint, cCert.Thumbprint, false);

            if (cCertList.Count == 1)
            {
                cStore.Remove(cCertList[0]);
            }
        }

        /// <summary>
        /// Removes the certificate from the store, then deletes the HTTPS binding on the port kept
        /// in the info, not the current HttpsPort. The success flag from _UninstallSSL is not
        /// checked. cCertificate must not be null because its thumbprint is read.
        /// </summary>
        public void UninstallSSLCertificate(ssl_certificate_info cSSLCert)
        {
            if (cSSLCert == null) return;
            X509Store cStore = new X509Store(StoreName.My, StoreLocation.LocalMachine);

            cStore.Open(OpenFlags.ReadWrite);
            X509Certificate2Collection cCertList = cStore.Certificates.Find(X509FindType.FindByThumbprint, cSSLCert.cCertificate.Thumbprint, false);

            if (cCertList.Count == 1)
            {
                cStore.Remove(cCertList[0]);
            }
            _UninstallSSL(cSSLCert.cCertificate.Thumbprint, cSSLCert.strPort);
        }

        /// <summary>
        /// Returns false only when Config was never set. A malformed boolean or number makes
        /// Convert throw partway through, leaving earlier properties already updated. An unknown
        /// level or authentication text quietly takes the default instead.
        /// </summary>
        public bool Load()
        {
            if (m_cAppConfig == null) return false;

            System.Configuration.KeyValueConfigurationElement cElement;

            cElement   = m_cAppConfig.Settings[enableda];
            // Convert.ToBoolean accepts "True" or "False" in any case. A missing key means enabled
            // for DAEnabled, AEEnabled, named pipe and TCP, and disabled for both HTTP bindings.
            DAEnabled = (cElement != null) ? Convert.ToBoolean(cElement.Value) : true;

            cElement   = m_cAppConfig.Settings[enableae];
            AEEnabled = (cElement != null) ? Convert.ToBoolean(cElement.Value) : true;

            cElement    = m_cAppConfig.Settings[enablenamedpipe];
            IsNamedPipe = (cElement != null) ? Convert.ToBoolean(cElement.Value) : true;
            
            cElement = m_cAppConfig.Settings[enabletcp];
            IsTCP = (cElement != null) ? Convert.ToBoolean(cElement.Value) : true;
            
            cElement = m_cAppConfig.Settings[enablebasichttp];
            IsBasicHttp = (cElement != null) ? Convert.ToBoolean(cElement.Value) : false;
            
            cElement = m_cAppConfig.Settings[enablewshttp];
            IsWsHttp = (cElement != null) ? Convert.ToBoolean(cElement.Value) : false;

            // At least one transport must stay on. If the file disables all four, named pipe is
            // turned back on.
            if (!IsNamedPipe && !IsTCP && !IsWsHttp && !IsBasicHttp)
            {
                IsNamedPipe = true;
            }

            cElement = m_cAppConfig.Settings[httpport];
            // A value that is present but not numeric, or negative, throws. A number outside
            // 1..65535, such as 70000, is replaced by the setter, giving 64400 plus OemID for
            // HTTP.
            HttpPort  = (cElement != null) ? Convert.ToUInt32(cElement.Value) : (uint)Xi.Common.Support.COEMInfo.Instance.OemID + DefHttpPort;

            cElement = m_cAppConfig.Settings[httpsport];
            HttpsPort = (cElement != null) ? Convert.ToUInt32(cElement.Value) : (uint)Xi.Common.Support.COEMInfo.Instance.OemID + DefHttpsPort;

            cElement = m_cAppConfig.Settings[tcpport];
            TCPPort   = (cElement != null) ? Convert.ToUInt32(cElement.Value) : (uint)Xi.Common.Support.COEMInfo.Instance.OemID + DefTCPPort;

            cElement = m_cAppConfig.Settings[basichttplevel]; 
            // Accepts only text present in SecurityLevelMap, compared as the map compares it. A
            // missing or unknown value falls back to Transport.
            if((cElement != null) && SecurityLevelMap.ContainsValue(cElement.Value))
            {
                BasicHttpLevel = SecurityLevelMap.ReverseLookup(cElement.Value);
            }
            else 
            {
                BasicHttpLevel = security_levels.Transport;
            }
            
            cElement = m_cAppConfig.Settings[wshttplevel];
            if ((cElement != null) && SecurityLevelMap.ContainsValue(cElement.Value))
            {
                WsHttpLevel = SecurityLevelMap.ReverseLookup(cElement.Value);
            }
            else 
            {
                WsHttpLevel = security_levels.Transport;
            }
            
            cElement = m_cAppConfig.Settings[tcplevel];
            if ((cElement != null) && SecurityLevelMap.ContainsValue(cElement.Value))
            {                
                TCPLevel       = SecurityLevelMap.ReverseLookup(cElement.Value);
            }
            else 
            {
                TCPLevel       = security_levels.Transport;
            }
            
            cElement = m_cAppConfig.Settings[namedpipelevel];
            if ((cElement != null) && SecurityLevelMap.ContainsValue(cElement.Value))
            {
                security_levels eNamedPipeLevel = SecurityLevelMap.ReverseLookup(cElement.Value);
                // Named pipes accept at most Transport, so a stored TransportAndMessage becomes
                // Transport.
                if (eNamedPipeLevel != security_levels.TransportAndMessage)
                {
                    NamedPipeLevel = eNamedPipeLevel;
                }
                else
                {
                    NamedPipeLevel = security_levels.Transport;
                }
            }
            else 
            {
                NamedPipeLevel = security_levels.Transport;
            }
            
            // Only values in BasicHttpAuthMap are accepted. Anything else, or a missing key, gives
            // Basic.
            cElement = m_cAppConfig.Settings[basichttpauth];
            if ((cElement != null) && BasicHttpAuthMap.ContainsValue(cElement.Value))
            {
                BasicHttpAuth = BasicHttpAuthMap.ReverseLookup(cElement.Value);
            }
            else 
            {
                BasicHttpAuth = http_authentication.Basic;
            }

            // With no security on basic HTTP, authentication is forced to Basic, overriding a
            // stored Certificate.
            if(BasicHttpLevel == security_levels.None)
            {
                BasicHttpAuth = http_authentication.Basic;
            }

            cElement = m_cAppConfig.Settings[wshttpauth];
            if ((cElement != null) && WsHttpAuthMap.ContainsValue(cElement.Value))
            {
                WsHttpAuth = WsHttpAuthMap.ReverseLookup(cElement.Value);
            }
            else 
            {
                WsHttpAuth = http_authentication.Windows;
            }

            // With no security on WS-HTTP, a stored Basic becomes Windows, while Certificate and
            // Windows are kept.
            if(WsHttpLevel == security_levels.None && WsHttpAuth == http_authentication.Basic)
            {
                WsHttpAuth = http_authentication.Windows;
            }

            cElement = m_cAppConfig.Settings[tcpauth];
            if ((cElement != null) && TCPAuthMap.ContainsValue(cElement.Value))
            {
                TCPAuth = TCPAuthMap.ReverseLookup(cElement.Value);
            }
            else 
            {
                TCPAuth = tcp_authentication.Windows;
            }
            
            // The setting holds a thumbprint. If that certificate is not found exactly once in the
            // machine store, both properties become null. Copying it to _ServerCertificateOld
            // marks it as installed, so the next Save does not uninstall it. A missing key leaves
            // both properties unchanged.
            cElement = m_cAppConfig.Settings[servercertificate];
            if (cElement != null)
            {
                ServerCertificate    = _LoadCertificate(cElement.Value);
                _ServerCertificateOld = ServerCertificate;
            }
            
            ssl_certificate_info cSSLInfo;
            X509Certificate2 cSSLCert;

            cElement = m_cAppConfig.Settings[sslcertificate];
            if (cElement != null)
            {
                string strInfo  = cElement.Value;
                // Expects exactly two parts, the thumbprint and the port, as written by
                // ssl_certificate_info.ToString. Any other shape, or a thumbprint not in the
                // store, leaves SSLCertificate and _SSLCertificateOld unchanged.
                string[] strVal = strInfo.Split(new char[] { '|' });

                if (strVal.Length == 2)
                {
                    cSSLInfo = new ssl_certificate_info();

                    cSSLCert = _LoadCertificate( strVal[0] );
                    if (cSSLCert != null)
                    {
                        cSSLInfo.cCertificate = cSSLCert;
                        cSSLInfo.strPort      = strVal[1];

                        SSLCertificate       = cSSLInfo;
                        _SSLCertificateOld   = SSLCertificate;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Writes every setting back, adding the key when it is missing and overwriting it
        /// otherwise, then syncs certificates with the machine store. Returns false only when
        /// Config was never set. Only the in-memory section and the store change; nothing in this
        /// class writes the configuration file itself.
        /// </summary>
        public bool Save()
        {
            if (m_cAppConfig == null) return false;

            System.Configuration.KeyValueConfigurationElement cElement;

            cElement = m_cAppConfig.Settings[enableda];
            if (cElement == null)
            {
                // Convert.ToString of a bool writes "True" or "False", which Load's
                // Convert.ToBoolean reads back.
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(enableda, Convert.ToString(DAEnabled)));
            }
            else
            {
                cElement.Value = Convert.ToString(DAEnabled);
            }

            cElement = m_cAppConfig.Settings[enableae];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(enableae, Convert.ToString(AEEnabled)));
            }
            else
            {
                cElement.Value = Convert.ToString(AEEnabled);
            }

            cElement = m_cAppConfig.Settings[enablenamedpipe];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(enablenamedpipe, Convert.ToString(IsNamedPipe)));
            }
            else
            {
                cElement.Value = Convert.ToString(IsNamedPipe);
            }

            cElement = m_cAppConfig.Settings[enabletcp];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(enabletcp, Convert.ToString(IsTCP)));
            }
            else
            {
                cElement.Value = Convert.ToString(IsTCP);
            }

            cElement = m_cAppConfig.Settings[enablebasichttp];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(enablebasichttp, Convert.ToString(IsBasicHttp)));
            }
            else
            {
                cElement.Value = Convert.ToString(IsBasicHttp);
            }

            cElement = m_cAppConfig.Settings[enablewshttp];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(enablewshttp, Convert.ToString(IsWsHttp)));
            }
            else
            {
                cElement.Value = Convert.ToString(IsWsHttp);
            }

            cElement = m_cAppConfig.Settings[httpport];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(httpport, Convert.ToString(HttpPort)));
            }
            else
            {
                cElement.Value = Convert.ToString(HttpPort);
            }

            cElement = m_cAppConfig.Settings[httpsport];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(httpsport, Convert.ToString(HttpsPort)));
            }
            else
            {
                cElement.Value = Convert.ToString(HttpsPort);
            }

            cElement = m_cAppConfig.Settings[tcpport];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(tcpport, Convert.ToString(TCPPort)));
            }
            else
            {
                cElement.Value = Convert.ToString(TCPPort);
            }

            cElement = m_cAppConfig.Settings[basichttplevel];
            if (cElement == null)
            {
                // Enums are written as their map text, e.g. TransportAndMessage as "Transport And
                // Message", which is exactly what Load looks up.
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(basichttplevel, SecurityLevelMap[BasicHttpLevel]));
            }
            else
            {
                cElement.Value = SecurityLevelMap[BasicHttpLevel];
            }

            cElement = m_cAppConfig.Settings[wshttplevel];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(wshttplevel, SecurityLevelMap[WsHttpLevel]));
            }
            else
            {
                cElement.Value = SecurityLevelMap[WsHttpLevel];
            }

            cElement = m_cAppConfig.Settings[tcplevel];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(tcplevel, SecurityLevelMap[TCPLevel]));
            }
            else
            {
                cElement.Value = SecurityLevelMap[TCPLevel];
            }

            cElement = m_cAppConfig.Settings[namedpipelevel];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(namedpipelevel, SecurityLevelMap[NamedPipeLevel]));
            }
            else
            {
                cElement.Value = SecurityLevelMap[NamedPipeLevel];
            }

            cElement = m_cAppConfig.Settings[basichttpauth];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(basichttpauth, BasicHttpAuthMap[BasicHttpAuth]));
            }
            else
            {
                cElement.Value = BasicHttpAuthMap[BasicHttpAuth];
            }

            cElement = m_cAppConfig.Settings[wshttpauth];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(wshttpauth, WsHttpAuthMap[WsHttpAuth]));
            }
            else
            {
                cElement.Value = WsHttpAuthMap[WsHttpAuth];
            }

            cElement = m_cAppConfig.Settings[tcpauth];
            if (cElement == null)
            {
                m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(tcpauth, TCPAuthMap[TCPAuth]));
            }
            else
            {
                cElement.Value = TCPAuthMap[TCPAuth];
            }

            if (ServerCertificate != null)
            {
                // A replaced certificate, meaning a different object from the one loaded or last
                // saved, is removed from the store first. UninstallServerCertificate ignores a
                // null old value.
                if (_ServerCertificateOld != ServerCertificate)
                {
                    UninstallServerCertificate(_ServerCertificateOld);
                }

                // Only a certificate not already in the store is added and recorded. If it is
                // already installed, the servercertificate key and _ServerCertificateOld stay as
                // they were.
                if (_LoadCertificate(ServerCertificate.Thumbprint) == null)
                {
                    X509Store cStore = new X509Store(StoreName.My, StoreLocation.LocalMachine);
                    cStore.Open(OpenFlags.ReadWrite);
                    cStore.Add(ServerCertificate);

                    cStore.Close();

                    cElement = m_cAppConfig.Settings[servercertificate];
                    if (cElement == null)
                    {
                        m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(servercertificate, ServerCertificate.Thumbprint));
                    }
                    else
                    {
                        cElement.Value = ServerCertificate.Thumbprint;
                    }

                    _ServerCertificateOld = ServerCertificate;
                }
            }

            // Follows the same pattern for SSL, plus the port binding. The old certificate and its
            // binding are removed before the new certificate is added.
            if (SSLCertificate != null && SSLCertificate.cCertificate != null)
            {
                if (_SSLCertificateOld != SSLCertificate)
                {
                    UninstallSSLCertificate(_SSLCertificateOld);
                }
                if (_LoadCertificate(SSLCertificate.cCertificate.Thumbprint) == null)
                {
                    X509Store cStore = new X509Store(StoreName.My, StoreLocation.LocalMachine);
                    cStore.Open(OpenFlags.ReadWrite);
                    cStore.Add(SSLCertificate.cCertificate);

                    // If the binding fails, the certificate just added is taken out of the store
                    // before the error is passed on. The sslcertificate key and _SSLCertificateOld
                    // then keep their previous values.
                    try
                    {
                        _InstallSSL(SSLCertificate.cCertificate);
                    }
                    catch (Exception cAppException)
                    {
                        cStore.Remove(SSLCertificate.cCertificate);
                        cStore.Close();
                        throw(cAppException);
                    }
                    cStore.Close();

                    cElement = m_cAppConfig.Settings[sslcertificate];
                    if (cElement == null)
                    {
                        // Stores the thumbprint|port text so Load can rebuild the pair.
                        m_cAppConfig.Settings.Add(new System.Configuration.KeyValueConfigurationElement(sslcertificate, SSLCertificate.ToString()));
                    }
                    else
                    {
                        cElement.Value = SSLCertificate.ToString();
                    }

                    _SSLCertificateOld = SSLCertificate;
                }
            }
            return true;
        }

        /// <summary>
        /// Sets DAEnabled, AEEnabled, named pipe and TCP on and both HTTP bindings off. Ports are
        /// the bases plus OemID and every level is Transport. TCP and WS-HTTP get Windows
        /// authentication and basic HTTP gets Basic. Load falls back to these same values for
        /// missing keys.
        /// </summary>
        private void _ResetDefaults()
        {
            AEEnabled      = true;
            DAEnabled      = true;
            IsNamedPipe    = true;
            IsTCP          = true;
            IsBasicHttp    = false;
            IsWsHttp       = false;
            TCPPort        = (uint)Xi.Common.Support.COEMInfo.Instance.OemID + DefTCPPort;
            HttpPort       = (uint)Xi.Common.Support.COEMInfo.Instance.OemID + DefHttpPort;
            HttpsPort      = (uint)Xi.Common.Support.COEMInfo.Instance.OemID + DefHttpsPort;
            NamedPipeLevel = security_levels.Transport;
            TCPLevel       = security_levels.Transport;
            BasicHttpLevel = security_levels.Transport;
            WsHttpLevel    = security_levels.Transport;
            TCPAuth        = tcp_authentication.Windows;
            BasicHttpAuth  = http_authentication.Basic;
            WsHttpAuth     = http_authentication.Windows;
        }

        private bool _VerifyPort(uint uPort)
        {
            // Accepts 1 through IPEndPoint.MaxPort (65535) inclusive, so 0 is rejected.
            return ((uPort <= System.Net.IPEndPoint.MaxPort) && (uPort >= 1));
        }

        /// <summary>
        /// Binds the certificate to all IPv4 addresses on HttpsPort by running a Windows tool
        /// hidden and waiting for it to finish. On other platforms it does nothing. Windows major
        /// version 6 and later use netsh with a newly generated application id, and older versions
        /// use httpcfg.
        /// </summary>
        private void _InstallSSL(System.Security.Cryptography.X509Certificates.X509Certificate2 cCert)
        {
            if (System.Environment.OSVersion.Platform == System.PlatformID.Win32NT)
            {
                System.Diagnostics.Process cProcSSL = new System.Diagnostics.Process();

                if (System.Environment.OSVersion.Version.Major >= 6)
                {
                    cProcSSL.StartInfo.FileName   = "netsh.exe";
                    cProcSSL.StartInfo.Arguments  = "http add sslcert ipport=0.0.0.0:";
                    // Uses HttpsPort as it is when Save runs, which can differ from the strPort
                    // kept in SSLCertificate.
                    cProcSSL.StartInfo.Arguments += HttpsPort;
                    cProcSSL.StartInfo.Arguments += " certhash=" + cCert.Thumbprint;
                    cProcSSL.StartInfo.Arguments += " appid={" + Guid.NewGuid().ToString() + "}";
                }
                else
                {
                    cProcSSL.StartInfo.FileName   = "httpcfg.exe";
                    cProcSSL.StartInfo.Arguments  = "set ssl -i 0.0.0.0:";
                    cProcSSL.StartInfo.Arguments += HttpsPort;
                    cProcSSL.StartInfo.Arguments += " -h " + cCert.Thumbprint;
                }

                cProcSSL.StartInfo.UseShellExecute = true;
                cProcSSL.StartInfo.WindowStyle     = System.Diagnostics.ProcessWindowStyle.Hidden;

                try
                {
                    cProcSSL.Start();
                    cProcSSL.WaitForExit();
                    // Only exit code 0 counts as success. Codes 1 and 183, code 10022, and any
                    // other code each become an exception with the message below.
                    switch (cProcSSL.ExitCode)
                    {
                        case 0:
                        {
                            break;
                        }
                        case 1:
                        case 183:
                        {
                            throw (new System.Exception("Error installing the SSL certificate. A SSL certificate may already be registered for port  '" + HttpsPort + "'."));
                        }
                        case 10022:
                        {
                            throw (new System.Exception("The SSL certificate common name is invalid. The common name must match an IP or hostname assigned to the machine."));
                        }
                        default:
                        {
                            throw (new System.Exception("Error installing the SSL certificate (error code " + cProcSSL.ExitCode + ")."));
                        }
                    }
                }
                catch(System.ComponentModel.Win32Exception)
                {
                    throw (new System.Exception("Failed to run '" + cProcSSL.StartInfo.FileName + "'. This utility is required to install the SSL certificate. Please see the help file for more information."));
                }
                catch(System.Exception cException)
                {
                    throw cException;
                }
            }
        }

        /// <summary>
        /// Deletes the SSL binding on the given port and returns true only when the tool exits with
        /// 0. On non-Windows platforms it returns false without running anything. netsh deletes by
        /// port alone, while httpcfg is also given the thumbprint.
        /// </summary>
        private bool _UninstallSSL(string strThumb, string strPort)
        {
            bool bSuccess = false;

            if (System.Environment.OSVersion.Platform == System.PlatformID.Win32NT)
            {
                System.Diagnostics.Process cProcSSL = new System.Diagnostics.Process();

                if (System.Environment.OSVersion.Version.Major >= 6)
                {
                    cProcSSL.StartInfo.FileName   = "netsh.exe";
                    cProcSSL.StartInfo.Arguments  = "http delete sslcert ipport=0.0.0.0:" + strPort;
                }
                else
                {
                    cProcSSL.StartInfo.FileName   = "httpcfg.exe";
                    cProcSSL.StartInfo.Arguments  = "delete ssl -i 0.0.0.0:" + strPort;
                    cProcSSL.StartInfo.Arguments += " -h " + strThumb;
                }

                cProcSSL.StartInfo.UseShellExecute = true;
                cProcSSL.StartInfo.WindowStyle     = System.Diagnostics.ProcessWindowStyle.Hidden;

                try
                {
                    cProcSSL.Start();
                    cProcSSL.WaitForExit();

                    bSuccess = cProcSSL.ExitCode == 0;
                }
                catch(System.ComponentModel.Win32Exception)
                {
                    throw (new System.Exception("Failed to run '" + cProcSSL.StartInfo.FileName + "'. Please see the help file for more information."));
                }
                catch(System.Exception cException)
                {
                    throw cException;
                }
            }
            return bSuccess;
        }

        /// <summary>
        /// Returns the text after the first "CN=" up to the next comma or the end of the string, or
        /// an empty string when there is no "CN=". For example, "CN=host, O=org" gives "host". The
        /// search is exact, so "CN = host" is not matched.
        /// </summary>
        private string _ParseCN(string strDN)
        {
            string strCN = string.Empty;

            int iCNStart = strDN.IndexOf("CN=", 0);
            if (iCNStart != -1)
            {
                int iCNEnd  = strDN.IndexOf(",", iCNStart);
                if (iCNEnd == -1)
                    iCNEnd = strDN.Length;

                strCN = strDN.Substring(iCNStart + 3, iCNEnd - iCNStart - 3);
            }
            return strCN;
        }

        /// <summary>
        /// Looks up a thumbprint read-only in the local machine personal store, including expired
        /// or untrusted certificates. It returns a certificate only when exactly one matches; an
        /// empty thumbprint, no match, several matches or any store error give null. Save treats
        /// null as not yet installed. A null argument throws at the Length check, which sits
        /// outside the try.
        /// </summary>
        private System.Security.Cryptography.X509Certificates.X509Certificate2 _LoadCertificate(string strThumb)
        {
            if (strThumb.Length == 0)
                return null;

            try
            {
                X509Store cStore = new X509Store(StoreName.My, StoreLocation.LocalMachine);

                cStore.Open(OpenFlags.ReadOnly);
                X509Certificate2Collection cCertList = cStore.Certificates.Find(X509FindType.FindByThumbprint, strThumb, false);
                if (cCertList.Count == 1)
                {
                    return cCertList[0];
                }
            }
            catch (System.Exception)
            {
                return null;
            }
            return null;
        }
    }
}
