/*
 * Checks how CConfig reads the server's configuration file and writes it back. It covers the
 * defaults and fallbacks applied on load, the WCF bindings and endpoints a save writes for the
 * named pipe and basic HTTP settings, how a second save replaces them, and the certificates
 * CAppConfig creates. SaveWith and the two lookups turn a saved file into the binding name or
 * credential type that an assertion needs.
 */
using System.Linq;
using System.Xml.Linq;
using xi_gui;
using Xunit;
using static xigui.Tests.Ui;

namespace xigui.Tests
{
    public class RulesTests
    {
        [Fact]
        public void Load_takes_defaults_for_missing_keys_and_falls_back_on_unknown_or_refused_values()
        {
            // Httpport is missing and httpsport 70000 is past 65535, so both load their defaults,
            // 64400 and 65400; Bogus and Transport And Message both end up as Transport, and the
            // authentications given with level None come back as Basic and Windows.
            WriteConfig("enablenamedpipe=False", "enabletcp=False", "tcplevel=Bogus", "namedpipelevel=Transport And Message",
                        "basichttplevel=None", "basichttpauth=Certificate", "wshttplevel=None", "wshttpauth=Basic",
                        "servercertificate=00112233445566778899AABBCCDDEEFF00112233", "httpsport=70000");
            var app = CConfig.Instance.AppConfig;
            // The file turns both the named pipe and TCP off, yet the named pipe is on after
            // loading.
            Assert.True(app.IsNamedPipe);
            Assert.False(app.IsTCP);
            Assert.True(app.DAEnabled && app.AEEnabled);
            Assert.Equal(CAppConfig.security_levels.Transport, app.TCPLevel);
            Assert.Equal(CAppConfig.security_levels.Transport, app.NamedPipeLevel);
            Assert.Equal(CAppConfig.http_authentication.Basic, app.BasicHttpAuth);
            Assert.Equal(CAppConfig.http_authentication.Windows, app.WsHttpAuth);
            Assert.Equal(CAppConfig.tcp_authentication.Windows, app.TCPAuth);
            Assert.Equal(64400u, app.HttpPort);
            Assert.Equal(65400u, app.HttpsPort);
            // The servercertificate value given here still loads no certificate.
            Assert.Null(app.ServerCertificate);
        }

        static XDocument SaveWith(params string[] settings)
        {
            WriteConfig(settings);
            // Save must report success before the file on disk is read back.
            Assert.True(CConfig.Instance.Save());
            return Saved();
        }

        /// <summary>
        /// The ?. yields null when no endpoint has the name, which is how an endpoint of a disabled
        /// transport shows up.
        /// </summary>
        static string Endpoint(XDocument x, string name) => (string)x.Named("endpoint", name)?.Attribute("bindingConfiguration");

        /// <summary>
        /// The security element must exist; only the transport or message part may be missing, in
        /// which case the result is null.
        /// </summary>
        static string Credential(XDocument x, string binding, string part) =>
            (string)x.Named("binding", binding).Element("security").Element(part)?.Attribute("clientCredentialType");

        [Theory]
        [InlineData("None", "netPipe")]
        [InlineData("Transport", "netPipeSecure")]
        public void Named_pipe_endpoints_follow_the_security_level_but_resource_management_stays_secure(string level, string binding)
        {
            var x = SaveWith("enablenamedpipe=True", "namedpipelevel=" + level);
            // Both named-pipe bindings are written whatever the level; the level only picks which
            // one the four data endpoints use.
            Assert.Equal("Transport", (string)x.Named("binding", "netPipeSecure").Element("security").Attribute("mode"));
            Assert.Equal("None", (string)x.Named("binding", "netPipe").Element("security").Attribute("mode"));
            Assert.Equal("netPipeSecure", Endpoint(x, "namedPipeResourceManagement"));
            foreach (var e in new[] { "namedPipeRead", "namedPipeWrite", "namedPipeRegisterForCallback", "namedPipePoll" })
                Assert.Equal(binding, Endpoint(x, e));
            // Basic HTTP is not enabled here, so it gets no endpoints.
            Assert.Null(Endpoint(x, "basicHttpRead"));
        }

        [Theory]
        [InlineData("None", "Certificate", "basicHttp1", "basicHttp2", "Basic", "UserName")]
        [InlineData("Transport", "Basic", "basicHttpSecure1", "basicHttpSecure1", "Basic", "UserName")]
        [InlineData("Transport", "Certificate", "basicHttpSecure1", "basicHttpSecure1", "Certificate", "Certificate")]
        [InlineData("Transport And Message", "Certificate", "basicHttpSecure2", "basicHttpSecure2", "Certificate", "Certificate")]
        public void Basic_http_endpoints_and_credentials_follow_the_security_level_and_authentication(
            string level, string auth, string data, string management, string transport, string message)
        {
            // Level None puts the data endpoints on basicHttp1 and management on basicHttp2, while
            // the secure levels put both on basicHttpSecure1 or basicHttpSecure2. Basic
            // authentication gives Basic on transport and UserName on message; Certificate gives
            // Certificate on both.
            var x = SaveWith("enablenamedpipe=False", "enablebasichttp=True", "basichttplevel=" + level, "basichttpauth=" + auth);
            foreach (var e in new[] { "basicHttpRead", "basicHttpWrite", "basicHttpPoll" })
                Assert.Equal(data, Endpoint(x, e));
            Assert.Equal(management, Endpoint(x, "basicHttpResourceManagement"));
            Assert.Equal(transport, Credential(x, "basicHttpSecure1", "transport"));
            Assert.Equal(transport, Credential(x, "basicHttpSecure2", "transport"));
            Assert.Equal(message, Credential(x, "basicHttpSecure2", "message"));
            // basicHttp2 keeps Basic transport credentials at every level and authentication.
            Assert.Equal("Basic", Credential(x, "basicHttp2", "transport"));
            Assert.Null(Endpoint(x, "namedPipeRead"));
        }

        [Fact]
        public void Saving_again_replaces_the_written_bindings_drops_a_disabled_transport_and_keeps_other_endpoints()
        {
            SaveWith("enablenamedpipe=True", "enablebasichttp=True");
            CConfig.Instance.AppConfig.IsBasicHttp = false;
            Assert.True(CConfig.Instance.Save());
            var x = Saved();
            // The basic HTTP bindings from the first save are gone rather than left beside the new
            // ones.
            Assert.Equal(new[] { "netPipe", "netPipeSecure" }, x.Descendants("binding").Select(b => (string)b.Attribute("name")).OrderBy(n => n));
            // Five named-pipe endpoints (read, write, register for callback, poll and resource
            // management) plus the mex endpoint from the written file make six.
            Assert.Equal(6, x.Descendants("endpoint").Count());
            Assert.Single(x.Descendants("endpoint"), e => (string)e.Attribute("binding") == "mexHttpBinding");
            Assert.Equal("False", x.Setting("enablebasichttp"));
        }

        [Fact]
        public void The_server_certificate_is_self_signed_for_ten_years_with_its_private_key()
        {
            var cert = CAppConfig.CreateServerCertificate();
            Assert.Contains("CN=Xi Server/OPC NET", cert.Subject);
            Assert.Contains("O=Xi Server", cert.Subject);
            Assert.StartsWith("DC=" + System.Environment.MachineName, cert.Subject);
            Assert.Equal(cert.Subject, cert.Issuer);
            Assert.True(cert.HasPrivateKey);
            // The issuer equals the subject because the certificate signs itself, and its validity
            // spans exactly ten years.
            Assert.Equal(cert.NotBefore.AddYears(10), cert.NotAfter);
            Assert.Contains("CN=host.test", CAppConfig.CreateSSLCertificate("host.test").Subject);
        }
    }
}
