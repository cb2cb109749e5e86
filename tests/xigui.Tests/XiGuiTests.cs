/*
 * Drives the configuration dialog end to end. It loads a written configuration file, edits the
 * property grid, and answers message boxes and the file, password and certificate dialogs through
 * Modal. It then checks the saved file, the local machine's certificate stores, a file holding the
 * service's state and a log of help requests. The static constructor prepares the folder, the
 * state file and a help viewer script once for all tests, and each test writes its own
 * configuration first because CConfig's instance is shared. Certificates that a test installs are
 * removed in finally blocks, so a failed test leaves the stores as they were.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Threading;
using System.Windows.Forms;
using Org.BouncyCastle.Pkcs;
using Org.BouncyCastle.Security;
using Xi.Common.Support;
using xi_gui;
using Xunit;
using static xigui.Tests.Ui;

namespace xigui.Tests
{
    public class XiGuiTests
    {
        /// <summary>
        /// One folder serves the whole run; every test in the class shares it, and it is deleted
        /// when the app domain unloads.
        /// </summary>
        static readonly string s_dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
        static readonly string s_service = Path.Combine(s_dir, "XiServer");
        static readonly string s_helpLog = Path.Combine(s_dir, "help.log");

        /// <summary>
        /// The service stand-in keeps its state in a folder of the test's own; the help viewer
        /// records the topics it is asked for.
        /// </summary>
        static XiGuiTests()
        {
            Directory.CreateDirectory(s_dir);
            AppDomain.CurrentDomain.DomainUnload += (o, e) => Directory.Delete(s_dir, true);
            // The service's state lives in this file, in the folder that SERVICES_DIR points to;
            // the tests below read Running or Stopped from it after each button.
            File.WriteAllText(s_service, "Stopped");
            Environment.SetEnvironmentVariable("SERVICES_DIR", s_dir);
            string viewer = Path.Combine(s_dir, "viewer.sh");
            // The script appends its first argument, the topic address it is asked to open, as a
            // line of help.log.
            File.WriteAllText(viewer, "#!/bin/sh\necho \"$1\" >> '" + s_helpLog + "'\n");
            // The script must be executable before it can be named as MONO_HELP_VIEWER.
            Process.Start("chmod", "+x " + viewer).WaitForExit();
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer);
        }

        static string ServiceState() => File.ReadAllText(s_service);

        [Fact]
        public void Start_opens_the_general_and_certificates_pages_loaded_from_the_servers_configuration_file()
        {
            // The ports are ones the grid could hold as well, in another order; no message stops the start.
            WriteConfig("enablebasichttp=True", "basichttplevel=None", "httpport=50000", "tcpport=50001");
            CMainDlg opened = null;
            // With no steps, any message box shown while the dialog opens is closed after 30 s
            // instead of waiting for a person.
            Modal(() => opened = Open());
            using (var dlg = opened)
            {
                Assert.Equal(new[] { "General", "Certificates" }, Find<TabControl>(dlg, "pages").TabPages.Cast<TabPage>().Select(t => t.Text));
                var grid = Grid(dlg);
                // The grid returns ports as strings and BasicHTTP as a bool.
                Assert.Equal("50000", Get(grid, "HTTPPort"));
                Assert.Equal("50001", Get(grid, "TCPPort"));
                Assert.Equal(true, Get(grid, "BasicHTTP"));
                Assert.Equal("None", Get(grid, "BasicHTTPSecurity"));
                // Apply stays disabled while nothing differs from what was loaded.
                Assert.False(Find<Button>(dlg, "apply").Enabled);
                // WriteConfig dropped the certificates held in memory, so none is shown.
                Assert.Equal("No certificate. Please reissue.", Find<TextBox>(dlg, "server_cert_text").Text);
                dlg.Close();
            }
        }

        [Fact]
        public void OK_writes_the_grid_into_appSettings_and_the_bindings_and_a_reopened_dialog_shows_it()
        {
            WriteConfig("enablebasichttp=True", "basichttplevel=None");
            using (var dlg = Open())
            {
                var grid = Grid(dlg);
                Set(grid, "HTTPPort", "8082");
                Set(grid, "BasicHTTPSecurity", "Transport");
                Set(grid, "BasicHTTPAuthentication", "Certificate");
                // OK saves and closes, so the dialog is no longer visible after the click.
                Click(dlg, "ok");
                Assert.False(dlg.Visible);
            }
            var saved = Saved();
            Assert.Equal("8082", saved.Setting("httpport"));
            Assert.Equal("Transport", saved.Setting("basichttplevel"));
            Assert.Equal("Certificate", saved.Setting("basichttpauth"));
            // Transport level with Certificate authentication shows up in the basicHttpSecure1
            // binding and on the read endpoint.
            Assert.Equal("Certificate", (string)saved.Named("binding", "basicHttpSecure1").Element("security").Element("transport").Attribute("clientCredentialType"));
            Assert.Equal("basicHttpSecure1", (string)saved.Named("endpoint", "basicHttpRead").Attribute("bindingConfiguration"));
            // The named pipe, which the file does not set, is written with its secure binding.
            Assert.Equal("netPipeSecure", (string)saved.Named("endpoint", "namedPipeRead").Attribute("bindingConfiguration"));

            // Reloading from disk first makes the reopened dialog show what was written, not what
            // the shared instance still holds.
            CConfig.Instance.Load();
            using (var dlg = Open())
            {
                Assert.Equal("8082", Get(Grid(dlg), "HTTPPort"));
                Assert.Equal("Certificate", Get(Grid(dlg), "BasicHTTPAuthentication"));
                dlg.Close();
            }
        }

        [Theory]
        [InlineData("TCPPort", "0", "The TCP port is invalid. Valid ports are 1 to 65535.")]
        [InlineData("HTTPPort", "65536", "The HTTP port is invalid. Valid ports are 1 to 65535.")]
        [InlineData("HTTPSPort", "port", "The HTTPS port is invalid. Valid ports are 1 to 65535.")]
        [InlineData("TCPPort", "50001", "The TCP, Basic Http, and Ws Http ports must be unqiue. Please make the TCP port unique.")]
        [InlineData("HTTPPort", "50002", "The TCP, Basic Http, and Ws Http ports must be unqiue. Please make the HTTP port unique.")]
        [InlineData("HTTPSPort", "50000", "The TCP, Basic Http, and Ws Http ports must be unqiue. Please make the HTTPS port unique.")]
        [InlineData("HTTPPort", "8090", null)]
        public void A_bad_or_clashing_port_is_refused_with_its_message_and_a_good_one_is_kept(string port, string value, string message)
        {
            // The three ports are distinct, so each clash case reuses one of the other two: TCP
            // 50001 meets HTTP, HTTP 50002 meets HTTPS, and HTTPS 50000 meets TCP.
            WriteConfig("tcpport=50000", "httpport=50001", "httpsport=50002");
            using (var dlg = Open())
            {
                var grid = Grid(dlg);
                string before = (string)Get(grid, port);
                var said = new List<string>();
                // A good value needs no Modal because no message box opens; a refused one is
                // answered OK and its message text is kept.
                if (message == null) Set(grid, port, value);
                else Modal(() => Set(grid, port, value), Answer("OK", said));
                // A refused value leaves the grid on its earlier port; for example, TCPPort stays
                // 50000 when 0 is typed.
                Assert.Equal(message == null ? value : before, Get(grid, port));
                Assert.Equal(message == null ? new string[0] : new[] { message }, said);
                dlg.Close();
            }
        }

        [Fact]
        public void Reset_defaults_puts_back_the_factory_settings_and_enables_apply()
        {
            WriteConfig("enablebasichttp=True", "httpport=8081", "tcpport=50000", "namedpipelevel=None");
            using (var dlg = Open())
            {
                // Reset asks for confirmation first, and Yes lets it go ahead.
                Modal(() => Click(dlg, "reset_defaults"), Answer("Yes"));
                var grid = Grid(dlg);
                // The factory values are HTTP 64400, TCP 63400, basic HTTP off and the named pipe
                // at Transport; apply turns on because these differ from the loaded file.
                Assert.Equal("64400", Get(grid, "HTTPPort"));
                Assert.Equal("63400", Get(grid, "TCPPort"));
                Assert.Equal(false, Get(grid, "BasicHTTP"));
                Assert.Equal("Transport", Get(grid, "NamedPipeSecurity"));
                Assert.True(Find<Button>(dlg, "apply").Enabled);
                dlg.Close();
            }
        }

        [Fact]
        public void Start_stop_and_restart_drive_the_service_and_its_status_text()
        {
            WriteConfig();
            // Each test sets the state it expects, because the state file is shared.
            File.WriteAllText(s_service, "Stopped");
            using (var dlg = Open())
            {
                var info = Find<TextBox>(dlg, "service_info");
                Assert.Contains("Name: XiServer", info.Text);
                Assert.Contains("Status: Stopped", info.Text);
                // Stop is disabled while the service is stopped, and start is disabled while it
                // runs.
                Assert.False(Find<Button>(dlg, "stop").Enabled);

                Click(dlg, "start");
                Assert.Equal("Running", ServiceState());
                Assert.Contains("Status: Running", info.Text);
                Assert.False(Find<Button>(dlg, "start").Enabled);

                // Restart ends with the service running again.
                Click(dlg, "restart");
                Assert.Equal("Running", ServiceState());

                Click(dlg, "stop");
                Assert.Equal("Stopped", ServiceState());
                Assert.Contains("Status: Stopped", info.Text);
                dlg.Close();
            }
        }

        [Fact]
        public void Start_with_pending_edits_applies_them_first_and_starts_only_when_the_apply_succeeds()
        {
            WriteConfig("httpport=8081");
            File.WriteAllText(s_service, "Stopped");
            using (var dlg = Open())
            {
                // The reset leaves pending edits, which start then has to deal with.
                Modal(() => Click(dlg, "reset_defaults"), Answer("Yes"));
                // With all four bindings off, the apply is refused.
                foreach (var binding in new[] { "NamedPipe", "TCP", "BasicHTTP", "WsHTTP" })
                    Set(Grid(dlg), binding, false);
                var said = new List<string>();
                // Start first asks whether to apply the pending edits; after Yes the apply fails
                // with a message that is answered OK, and the service is not started.
                Modal(() => Click(dlg, "start"), Answer("Yes"), Answer("OK", said));
                Assert.StartsWith("Please enable one of the WCF bindings", said.Single());
                Assert.Equal("Stopped", ServiceState());
                // The refused apply writes nothing, so the file keeps its 8081.
                Assert.Equal("8081", Saved().Setting("httpport"));

                Set(Grid(dlg), "TCP", true);
                // With TCP on, the apply succeeds and the factory port 64400 and the disabled
                // named pipe reach the file; only then does the service start.
                Modal(() => Click(dlg, "start"), Answer("Yes"));
                Assert.Equal("Running", ServiceState());
                Assert.Equal("64400", Saved().Setting("httpport"));
                Assert.Equal("False", Saved().Setting("enablenamedpipe"));
                // Nothing is pending after the apply, so apply is disabled again.
                Assert.False(Find<Button>(dlg, "apply").Enabled);
                dlg.Close();
            }
            // Leaves the state file stopped for the tests that follow.
            File.WriteAllText(s_service, "Stopped");
        }

        [Fact]
        public void The_server_certificate_is_reissued_viewed_exported_imported_with_its_password_and_installed()
        {
            WriteConfig();
            string cer = Path.Combine(s_dir, "server.cer"), pfx = Path.Combine(s_dir, "server.pfx");
            // The file gets its password through BouncyCastle: a PFX written by Mono's own Export now
            // and then reads back without its private key.
            var bc = new Pkcs12StoreBuilder().Build();
            // The generated PFX has an empty password; it is read with that and saved again under
            // the password secret.
            bc.Load(new MemoryStream(CCertificate.CreateSelfSignCertificatePfx("CN = imported.test", DateTime.Now, DateTime.Now.AddYears(1))), new char[0]);
            using (var file = File.Create(pfx)) bc.Save(file, "secret".ToCharArray(), new SecureRandom());
            var imported = new X509Certificate2(pfx, "secret");
            // This stays null until the reissue, and the finally block's Remove skips a null.
            X509Certificate2 reissued = null;
            try
            {
                using (var dlg = Open())
                {
                    // Selects the Certificates page and processes its messages before its buttons
                    // are clicked.
                    Find<TabControl>(dlg, "pages").SelectedIndex = 1;
                    Application.DoEvents();
                    Click(dlg, "server_reissue");
                    // The reissued certificate is taken from the shared config so that its
                    // thumbprint can be checked in the store and in the file.
                    reissued = CConfig.Instance.AppConfig.ServerCertificate;
                    Assert.StartsWith("Issue To: Xi Server/OPC NET\r\nIssued By: Xi Server/OPC NET", Find<TextBox>(dlg, "server_cert_text").Text);

                    string shown = null;
                    // The step reads the details and closes the view dialog with its ok button
                    // while the click that opened the dialog is still running.
                    Modal(() => Click(dlg, "view_server"), On<CCertificateDlg>(d => shown = Find<TextBox>(d, "details").Text, "ok"));
                    Assert.Contains("Thumbprint: " + reissued.Thumbprint, shown);
                    Assert.Contains("Valid to: " + reissued.NotAfter, shown);

                    Modal(() => Click(dlg, "export_server"), Pick(cer));
                    var exported = new X509Certificate2(cer);
                    Assert.Equal(reissued.Thumbprint, exported.Thumbprint);
                    // Exporting as .cer writes only the public part.
                    Assert.False(exported.HasPrivateKey);

                    Click(dlg, "apply");
                    // Apply installs the certificate in the local machine's personal store and
                    // saves its thumbprint.
                    Assert.True(InStore(StoreName.My, reissued.Thumbprint));
                    Assert.Equal(reissued.Thumbprint, Saved().Setting("servercertificate"));

                    // Import takes two steps in order: the file dialog, then the password dialog,
                    // whose ok confirms the password secret.
                    Modal(() => Click(dlg, "import_server"), Pick(pfx), On<CPasswordDlg>(d => Find<TextBox>(d, "password").Text = "secret", "ok"));
                    Assert.StartsWith("Issue To: imported.test", Find<TextBox>(dlg, "server_cert_text").Text);
                    Click(dlg, "apply");
                    Assert.True(InStore(StoreName.My, imported.Thumbprint));
                    // Applying the imported certificate takes the reissued one out of the store.
                    Assert.False(InStore(StoreName.My, reissued.Thumbprint));
                    Assert.Equal(imported.Thumbprint, Saved().Setting("servercertificate"));
                    dlg.Close();
                }
            }
            finally { Remove(StoreName.My, reissued, imported); }
        }

        [Fact]
        public void The_ssl_certificate_is_reissued_for_the_host_name_asked_for_and_installed_with_its_port()
        {
            WriteConfig("httpsport=50443");
            X509Certificate2 ssl = null;
            try
            {
                using (var dlg = Open())
                {
                    Find<TabControl>(dlg, "pages").SelectedIndex = 1;
                    Application.DoEvents();
                    string url = null;
                    // The step reads the address shown for the HTTPS port and types a host name
                    // into the adapters box before pressing ok.
                    Modal(() => Click(dlg, "ssl_reissue"), On<CAddSSLCertDlg>(d =>
                    {
                        url = Find<Label>(d, "host").Text;
                        Find<ComboBox>(d, "adapters").Text = "plant1.test";
                    }, "ok"));
                    // The host label joins the machine name with the configured https port 50443.
                    Assert.Equal("https://" + Environment.MachineName + ":50443", url);
                    ssl = CConfig.Instance.AppConfig.SSLCertificate.cCertificate;
                    Assert.StartsWith("Issue To: plant1.test\r\nPort: 50443", Find<TextBox>(dlg, "ssl_cert_text").Text);
                    Assert.True(Find<Button>(dlg, "export_ssl").Enabled);

                    Click(dlg, "apply");
                    Assert.True(InStore(StoreName.My, ssl.Thumbprint));
                    // The saved setting joins the thumbprint and the port with a bar, as in
                    // thumbprint|50443.
                    Assert.Equal(ssl.Thumbprint + "|50443", Saved().Setting("sslcertificate"));
                    dlg.Close();
                }
                CConfig.Instance.Load();
                // Loading the file again brings back the same SSL certificate from the saved
                // thumbprint.
                Assert.Equal(ssl.Thumbprint, CConfig.Instance.AppConfig.SSLCertificate.cCertificate.Thumbprint);
            }
            finally { Remove(StoreName.My, ssl); }
        }

        [Fact]
        public void Trusted_clients_lists_the_TrustedPeople_store_and_imports_views_and_removes()
        {
            WriteConfig();
            var present = CAppConfig.CreateSSLCertificate("client-one.test");
            var added = CAppConfig.CreateSSLCertificate("client-two.test");
            string cer = Path.Combine(s_dir, "client-two.cer");
            // client-two is only written to a file, to be imported through the dialog.
            File.WriteAllBytes(cer, added.Export(X509ContentType.Cert));
            var store = new X509Store(StoreName.TrustedPeople, StoreLocation.LocalMachine);
            store.Open(OpenFlags.ReadWrite);
            // client-one is put in TrustedPeople beforehand, as its public part only, so the
            // dialog lists it when it opens.
            store.Add(new X509Certificate2(present.Export(X509ContentType.Cert)));
            store.Close();
            try
            {
                using (var dlg = Open())
                {
                    Find<TabControl>(dlg, "pages").SelectedIndex = 1;
                    Application.DoEvents();
                    // Each list row carries its certificate in Tag; rows are matched by
                    // thumbprint, and null means there is no such row.
                    ListViewItem Row(CTrustedClientsDlg d, X509Certificate2 c) =>
                        Find<ListView>(d, "store_list").Items.Cast<ListViewItem>().SingleOrDefault(i => ((X509Certificate2)i.Tag).Thumbprint == c.Thumbprint);
                    string[] columns = null;
                    string shown = null;
                    // The steps run in order: view client-one, close the details, start the
                    // import, pick the file, remove client-one, and close.
                    Modal(() => Click(dlg, "trusted_clients"),
                        On<CTrustedClientsDlg>(d =>
                        {
                            var row = Row(d, present);
                            columns = row.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text).ToArray();
                            row.Selected = true;
                        }, "view_client"),
                        On<CCertificateDlg>(d => shown = Find<TextBox>(d, "details").Text, "ok"),
                        On<CTrustedClientsDlg>(d => { }, "import_client"),
                        Pick(cer),
                        On<CTrustedClientsDlg>(d =>
                        {
                            // Returning false makes the timer try again on later ticks until the
                            // imported certificate shows in the list.
                            if (Row(d, added) == null) return false;
                            Row(d, present).Selected = true;
                            // The removal is checked in the next step, which finds client-one's
                            // row gone before pressing ok.
                            Find<Button>(d, "remove_client").PerformClick();
                            return true;
                        }),
                        On<CTrustedClientsDlg>(d => Assert.Null(Row(d, present)), "ok"));
                    // The columns are the subject, the issuer and the expiry date as text.
                    Assert.Equal(new[] { present.Subject, present.IssuerName.Name, present.NotAfter.ToString() }, columns);
                    Assert.Contains("Subject: " + present.Subject, shown);
                    Assert.True(InStore(StoreName.TrustedPeople, added.Thumbprint));
                    // Import and remove act on the store itself, not only on the list.
                    Assert.False(InStore(StoreName.TrustedPeople, present.Thumbprint));
                    dlg.Close();
                }
            }
            finally { Remove(StoreName.TrustedPeople, present, added); }
        }

        [Fact]
        public void Help_on_each_page_and_on_the_trusted_clients_dialog_opens_its_topic()
        {
            WriteConfig();
            // The log is cleared so that only this test's requests are read.
            File.Delete(s_helpLog);
            using (var dlg = Open())
            {
                // Asks for help on the General page, then on the Certificates page.
                Click(dlg, "help");
                Find<TabControl>(dlg, "pages").SelectedIndex = 1;
                Application.DoEvents();
                Click(dlg, "help");
                // Help on the trusted clients dialog is clicked directly in one step, and the
                // dialog is closed with ok in the next.
                Modal(() => Click(dlg, "trusted_clients"),
                    On<CTrustedClientsDlg>(d => { Find<Button>(d, "help").PerformClick(); return true; }),
                    On<CTrustedClientsDlg>(d => { }, "ok"));
                dlg.Close();
            }
            string file = CHelpFile.Instance.FileName;
            Assert.True(File.Exists(file));
            var expected = new[] { "general", "certificates", "trusted_clients" };
            // The viewer runs as its own process, so up to 50 waits of 100 ms (5 s) are allowed
            // for all three lines to appear.
            for (int i = 0; i < 50 && (!File.Exists(s_helpLog) || File.ReadAllLines(s_helpLog).Length < 3); i++) Thread.Sleep(100);
            // The viewer processes may write in any order, so the lines are sorted by their
            // topic's place in expected before being compared with file::/topic.
            Assert.Equal(expected.Select(t => file + "::/" + t), File.ReadAllLines(s_helpLog).OrderBy(l => Array.IndexOf(expected, l.Substring(l.LastIndexOf('/') + 1))));
            // The help file holds a [topic] section for each topic that was asked for.
            Assert.All(expected, t => Assert.Contains("[" + t + "]", File.ReadAllLines(file)));
        }
    }
}
