/*
 * Shows and edits the server's service settings in a property grid, and starts, stops and restarts
 * the service from buttons. OnReset copies the values held by CConfig.Instance.AppConfig into a
 * fresh CPropertyControls, which becomes the grid's selected object. Grid edits set the page's
 * Change flag, and OnApply validates the edited object and writes its values back into the same
 * AppConfig. Nested converters give each security and authentication property a fixed drop-down,
 * and the HTTP authentication lists narrow to fit the security chosen on the same object. A 500 ms
 * timer reaches the page through the static sm_cPage and refreshes the button states and status
 * text from CService.Instance.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using Xi.Common.Support;
using System.ComponentModel;
using System.Collections.Generic;
using System.Drawing.Design;

namespace xi_gui
{
    /// <summary>
    /// The base class supplies the Change flag and the page hooks overridden below (OnApply,
    /// OnReset, OnChanging, OnChanged, OnHelp), and it is also the control that hosts the child
    /// controls built in InitializeComponent.
    /// </summary>
    public class CGeneralPage : IBaseInterface
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Button restart;
        private System.Windows.Forms.Button start;
        private System.Windows.Forms.Button stop;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Button reset_defaults;
        private System.Windows.Forms.TextBox service_info;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.PropertyGrid propertygrid;

        /// <summary>
        /// Static, so every instance shares it: each page's timer tick refreshes whichever page was
        /// constructed last.
        /// </summary>
        private static CGeneralPage sm_cPage;
        private Form m_cParent;
        /// <summary>
        /// A Windows Forms timer raises Tick on the UI thread, so _OnTimer can touch the buttons
        /// and text box directly; the constructor starts it and Dispose disposes it.
        /// </summary>
        private System.Windows.Forms.Timer m_cTimer = new System.Windows.Forms.Timer();
        private string m_strServiceName = COEMInfo.Instance.ServiceName;

        //========================================================================
        public CGeneralPage(Form cParent)
        {
            // The controls must exist before OnReset and _OnTimer below fill the grid, the buttons
            // and the status box.
            InitializeComponent();

            m_cParent = cParent;
            //----------------------------------------------------------------------
            // Add Keyhandlers
            m_cParent.KeyPreview = true;
            // With KeyPreview set, the parent form sees key presses before the focused control, so
            // form_KeyDown can catch Tab while the grid has focus; Dispose removes this handler
            // from the parent again.
            m_cParent.KeyDown += new KeyEventHandler(form_KeyDown);

            // Loads the current configuration into the grid and fills the status text.
            OnReset();

            // Sets the button states once now, instead of leaving them at their defaults until the
            // first tick half a second later.
            _OnTimer();

            // Assigned before the timer starts, since the static tick handler dereferences
            // sm_cPage.
            sm_cPage = this;

            // 500 ms between refreshes, so a change in service state shows up within half a
            // second.
            m_cTimer.Interval = 500;
            m_cTimer.Tick += new EventHandler(_OnTimerCallback);
            m_cTimer.Start();
        }

        //========================================================================
        private void InitializeComponent()
        {
            this.reset_defaults = new System.Windows.Forms.Button();
            this.restart = new System.Windows.Forms.Button();
            this.start = new System.Windows.Forms.Button();
            this.stop = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.service_info = new System.Windows.Forms.TextBox();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.propertygrid = new System.Windows.Forms.PropertyGrid();
            this.groupBox3.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.SuspendLayout();
            //
            // reset_defaults
            //
            this.reset_defaults.Location = new System.Drawing.Point(3, 355);
            this.reset_defaults.Name = "reset_defaults";
            this.reset_defaults.Size = new System.Drawing.Size(108, 23);
            this.reset_defaults.TabIndex = 4;
            this.reset_defaults.Text = "Reset &Defaults";
            this.reset_defaults.UseVisualStyleBackColor = true;
            this.reset_defaults.Click += new System.EventHandler(this.reset_defaults_Click);
            //
            // restart
            //
            this.restart.Location = new System.Drawing.Point(168, 19);
            this.restart.Name = "restart";
            this.restart.Size = new System.Drawing.Size(75, 23);
            this.restart.TabIndex = 2;
            this.restart.Text = "&Restart";
            this.restart.UseVisualStyleBackColor = true;
            this.restart.Click += new System.EventHandler(this.restart_Click);
            //
            // start
            //
            this.start.Location = new System.Drawing.Point(6, 19);
            this.start.Name = "start";
            this.start.Size = new System.Drawing.Size(75, 23);
            this.start.TabIndex = 0;
            this.start.Text = "&Start";
            this.start.UseVisualStyleBackColor = true;
            this.start.Click += new System.EventHandler(this.start_Click);
            //
            // stop
            //
            this.stop.Location = new System.Drawing.Point(87, 19);
            this.stop.Name = "stop";
            this.stop.Size = new System.Drawing.Size(75, 23);
            this.stop.TabIndex = 1;
            this.stop.Text = "&Stop";
            this.stop.UseVisualStyleBackColor = true;
            this.stop.Click += new System.EventHandler(this.stop_Click);
            //
            // groupBox3
            //
            this.groupBox3.Controls.Add(this.service_info);
            this.groupBox3.Controls.Add(this.restart);
            this.groupBox3.Controls.Add(this.start);
            this.groupBox3.Controls.Add(this.stop);
            this.groupBox3.Location = new System.Drawing.Point(3, 0);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(844, 77);
            this.groupBox3.TabIndex = 0;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Service";
            //
            // service_info
            //
            this.service_info.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.service_info.Location = new System.Drawing.Point(269, 19);
            this.service_info.Multiline = true;
            this.service_info.Name = "service_info";
            this.service_info.ReadOnly = true;
            this.service_info.Size = new System.Drawing.Size(384, 53);
            this.service_info.TabIndex = 3;
            this.service_info.WordWrap = false;
            //
            // groupBox5
            //
            this.groupBox5.Controls.Add(this.propertygrid);
            this.groupBox5.Location = new System.Drawing.Point(3, 78);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(844, 275);
            this.groupBox5.TabIndex = 2;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Settings";
            //
            // propertygrid
            //
            this.propertygrid.Location = new System.Drawing.Point(6, 20);
            this.propertygrid.Name = "propertygrid";
            this.propertygrid.PropertySort = System.Windows.Forms.PropertySort.Categorized;
            this.propertygrid.Size = new System.Drawing.Size(832, 247);
            this.propertygrid.TabIndex = 2;
            this.propertygrid.ToolbarVisible = false;
            this.propertygrid.PropertyValueChanged += new System.Windows.Forms.PropertyValueChangedEventHandler(this.propertygrid_PropertyValueChanged);
            //
            // CGeneralPage
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.reset_defaults);
            this.Controls.Add(this.groupBox3);
            this.Name = "CGeneralPage";
            this.Size = new System.Drawing.Size(850, 388);
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox5.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        //=========================================================================
        private class CPropertyControls
        {
            /// <summary>
            /// Grid-facing copy of the settings. Ports are kept as text so the grid can edit them.
            /// They start unset, so the ports OnReset loads are compared only with each other,
            /// and each port setter keeps the three distinct.
            /// </summary>
            private string m_strTCPPort;
            /// <summary>
            /// Both security fields start as empty strings and stay so until OnReset assigns the
            /// loaded levels through the setters below.
            /// </summary>
            private string m_strBasicHttpSecurity = string.Empty;
            private string m_strWsHttpSecurity = string.Empty;
            private string m_strHTTPPort;
            private string m_strHTTPSPort;

            //=========================================================================
            private const string c_strGeneral = "General";
            /// <summary>
            /// These names group the grid rows. Attributes need compile-time constants, hence
            /// const. Several categories each hold a row named Enable or Security, and the rows are
            /// told apart only by their category.
            /// </summary>
            private const string c_strNamedpipe = "Named Pipe";
            private const string c_strTCP = "TCP";
            private const string c_strBasicHTTP = "Basic HTTP";
            private const string c_strWsHTTP = "Ws HTTP";
            private const string c_strHTTP = "HTTP";

            //==========================================================================
            public CPropertyControls()
            {

            }

            //==========================================================================
            [Category(c_strGeneral)]
            [DisplayName("Enable DA")]
            [Description("Enable the OPC DA interface and allow clients to browse server tags, and read/write tag data.")]
            public bool EnableDA
            { get; set; }

            //==========================================================
            [Category(c_strGeneral)]
            [DisplayName("Enable AE")]
            [Description("Enable the OPC AE interface and allow clients to browse server conditions and subscribe to event notifications.")]
            public bool EnableAE
            { get; set; }

            //==========================================================================
            [Category(c_strNamedpipe)]
            [DisplayName("Enable")]
            [Description("Allow local clients to connect using the named pipe binding. This binding provides the fastest communication for clients running on the local machine. Remote clients cannot use this binding.")]
            public bool NamedPipe
            { get; set; }

            //==========================================================================
            [Category(c_strNamedpipe)]
            [DisplayName("Security")]
            [Description("Set the security for the named pipe binding. None uses no security and is the fastest. Transport security is more secure but slower.")]
            [TypeConverter(typeof(NamedPipeSecurityConverter))]
            public string NamedPipeSecurity
            { get; set; }

            //==========================================================================
            [Category(c_strTCP)]
            [DisplayName("Enable")]
            [Description("Allow local and remote clients to connect using the TCP binding. This binding provides the fastest communication for remote clients.")]
            public bool TCP
            { get; set; }

            //==========================================================================
            [Category(c_strTCP)]
            [DisplayName("Port")]
            [Description("The port used by the TCP binding. This port must not be used by any other application on the machine.")]
            public string TCPPort
            {
                get
                {
                    return m_strTCPPort;
                }
                set
                {
                    // Text that is not a whole number from 1 to 65535 is refused. The message box
                    // is the only feedback, and the previous port stays.
                    if (!_IsPort(value))
                    {
                        MessageBox.Show("The TCP port is invalid. Valid ports are 1 to 65535.");
                        return;
                    }

                    // Distinctness is checked by number against the ports held at this moment;
                    // OnReset assigns TCP, then HTTP, then HTTPS, so one not yet loaded is unset.
                    if (Convert.ToUInt32(value) == Convert.ToUInt32(HTTPPort) || Convert.ToUInt32(value) == Convert.ToUInt32(HTTPSPort))
                    {
                        // Example: with HTTP already on 8080, setting TCP to "8080" ends here and
                        // TCP keeps its old value.
                        MessageBox.Show("The TCP, Basic Http, and Ws Http ports must be unqiue. Please make the TCP port unique.");
                        return;
                    }

                    // Only a value that is in range and clashes with neither HTTP port is stored.
                    m_strTCPPort = value;
                }
            }

            //==========================================================================
            [Category(c_strTCP)]
            [DisplayName("Security")]
            [Description("Set the security for the TCP binding. None is least secure and fastest. Transport is more secure, but slower. Transport And Message is the most secure, but slowest. Note that Transport And Message security requires clients to trust the Server Instance Certificate.")]
            [TypeConverter(typeof(SecurityConverter))]
            public string TCPSecurity
            { get; set; }

            //==========================================================================
            [Category(c_strTCP)]
            [DisplayName("Authentication")]
            [Description("Set the authentication used by clients over the TCP binding. Windows authentication requires the server and clients to be on the same domain. Certificate authentication requires both the clients and server to have certificates, and trust each other’s certificates.")]
            [TypeConverter(typeof(TCPAuthenticationConverter))]
            public string TCPAuthentication
            { get; set; }

            //==========================================================================
            [Category(c_strBasicHTTP)]
            [DisplayName("Enable")]
            [Description("Allow local and remote clients to connect using the Basic HTTP binding. This binding is typically supported by older clients, and the Ws HTTP binding should be preferred.")]
            public bool BasicHTTP
            { get; set; }

            //==========================================================================
            [Category(c_strBasicHTTP)]
            [DisplayName("Security")]
            [Description("Set the security of the Basic HTTP binding. None is least secure, but the fastest. Transport is more secure, but slower. Transport And Message is the most secure, but slowest. Note that Transport and Transport And Message use SSL and require clients to trust the server SSL certificate.")]
            [TypeConverter(typeof(SecurityConverter))]
            public string BasicHTTPSecurity
            {
                get
                {
                    return m_strBasicHttpSecurity;
                }
                set
                {
                    // Choosing None forces Basic HTTP authentication to Basic, the one choice
                    // BasicHTTPAuthenticationConverter lists under None. During OnReset the stored
                    // authentication is assigned after this and replaces the forced value.
                    if (String.Compare(value, CAppConfig.SecurityLevelMap[CAppConfig.security_levels.None]) == 0)
                        BasicHTTPAuthentication = CAppConfig.BasicHttpAuthMap[CAppConfig.http_authentication.Basic];

                    // The security is stored whether or not the authentication was changed above.
                    m_strBasicHttpSecurity = value;
                }
            }

            //==========================================================================
            [Category(c_strBasicHTTP)]
            [DisplayName("Authentication")]
            [Description("Set the authentication used by clients over the Basic HTTP binding. Basic authentication requires a user name and password. Note if the security is set to None, these credentials are transferred as plain text. Certificate authentication requires both the clients and server to have certificates, and trust each other’s certificates.")]
            [TypeConverter(typeof(BasicHTTPAuthenticationConverter))]
            public string BasicHTTPAuthentication
            { get; set; }

            //==========================================================================
            [Category(c_strWsHTTP)]
            [DisplayName("Enable")]
            [Description("Allow local and remote clients to connect using the Ws HTTP binding. This binding is typically supported by newer clients, and is preferred over the Basic HTTP binding.")]
            public bool WsHTTP
            { get; set; }

            //==========================================================================
            [Category(c_strWsHTTP)]
            [DisplayName("Security")]
            [Description("Set the security of the Ws HTTP binding. None is least secure, but the fastest. Transport is more secure, but slower. Transport And Message is the most secure, but slowest. Note that Transport and Transport And Message use SSL and require clients to trust the server SSL certificate.")]
            [TypeConverter(typeof(SecurityConverter))]
            public string WsHTTPSecurity
            {
                get
                {
                    return m_strWsHttpSecurity;
                }
                set
                {
                    // Under None only Basic is replaced, by Windows, because the Ws HTTP list for
                    // None offers just Certificate and Windows; a Certificate or Windows choice is
                    // left alone. During OnReset the authentication is still null at this point,
                    // which compares unequal to Basic, so nothing changes.
                    if (String.Compare(value, CAppConfig.SecurityLevelMap[CAppConfig.security_levels.None]) == 0 &&
                        String.Compare(WsHTTPAuthentication, CAppConfig.WsHttpAuthMap[CAppConfig.http_authentication.Basic]) == 0)
                        WsHTTPAuthentication = CAppConfig.WsHttpAuthMap[CAppConfig.http_authentication.Windows];

                    m_strWsHttpSecurity = value;
                }
            }

            //==========================================================================
            [Category(c_strWsHTTP)]
            [DisplayName("Authentication")]
            [Description("Set the authentication used by clients over the Ws HTTP binding. Basic authentication requires a user name and password. Certificate authentication requires both the clients and server to have certificates, and trust each other’s certificates. Windows authentication requires the clients and server to be on the same domain.")]
            [TypeConverter(typeof(WsHTTPAuthenticationConverter))]
            public string WsHTTPAuthentication
            { get; set; }


            //==========================================================================
            [Category(c_strHTTP)]
            [DisplayName("HTTP Port")]
            [Description("The port used by the Basic HTTP and Ws HTTP bindings for HTTP communication. This port must not be used by any other application on the machine. This port is used if security for Ws HTTP or Basic HTTP is set to None. This port is also used to host the MEX endpoint.")]
            public string HTTPPort
            {
                get
                {
                    return m_strHTTPPort;
                }
                set
                {
                    // Same checks as TCPPort: range first, then distinctness against TCP and
                    // HTTPS. While OnReset loads this port, HTTPS is still unset and converts to
                    // 0, which no valid port equals.
                    if (!_IsPort(value))
                    {
                        MessageBox.Show("The HTTP port is invalid. Valid ports are 1 to 65535.");
                        return;
                    }

                    if (Convert.ToUInt32(value) == Convert.ToUInt32(TCPPort) || Convert.ToUInt32(value) == Convert.ToUInt32(HTTPSPort))
                    {
                        MessageBox.Show("The TCP, Basic Http, and Ws Http ports must be unqiue. Please make the HTTP port unique.");
                        return;
                    }

                    // Stored only after both checks pass; a refused edit leaves the earlier HTTP
                    // port in place.
                    m_strHTTPPort = value;
                }
            }

            //==========================================================================
            [Category(c_strHTTP)]
            [DisplayName("HTTPS Port")]
            [Description("The port used by the Basic HTTP and Ws HTTP bindings for HTTPS communication. This port must not be used by any other application on the machine. This port is used if security for Ws HTTP or Basic HTTP is set to Transport or Transport And Message.")]
            public string HTTPSPort
            {
                get
                {
                    return m_strHTTPSPort;
                }
                set
                {
                    // OnReset loads this port last, so TCP and HTTP are both set by now. A stored
                    // HTTPS port equal to either is refused here and stays unset.
                    if (!_IsPort(value))
                    {
                        MessageBox.Show("The HTTPS port is invalid. Valid ports are 1 to 65535.");
                        return;
                    }

                    // Example: TCP 8080, HTTP 8081 and an HTTPS value of "8081" fail this test,
                    // and the message names the HTTPS port.
                    if (Convert.ToUInt32(value) == Convert.ToUInt32(TCPPort) || Convert.ToUInt32(value) == Convert.ToUInt32(HTTPPort))
                    {
                        MessageBox.Show("The TCP, Basic Http, and Ws Http ports must be unqiue. Please make the HTTPS port unique.");
                        return;
                    }

                    m_strHTTPSPort = value;
                }
            }

            //==========================================================================
            private bool _IsPort(string strPort)
            {
                try
                {
                    // Convert.ToUInt32 returns 0 for null and throws for non-numeric text,
                    // negative numbers and values beyond uint range; each of these cases ends as
                    // false.
                    uint uiPort = Convert.ToUInt32(strPort);
                    // Accepts 1 to 65535: both "0" and "65536" fail this range test.
                    return uiPort > 0 && uiPort < 65536;
                }
                catch (Exception) { }
                // Reached only when the conversion threw.
                return false;
            }
        }

        //=========================================================================
        private class BaseConverter : StringConverter
        {
            public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
            {
                // Tells the grid that this property has a list of standard values, so it shows a
                // drop-down.
                return true;
            }
            public override bool GetStandardValuesExclusive(ITypeDescriptorContext context)
            {
                // Exclusive, so the user can only pick from the list and cannot type other text
                // into the cell.
                return true;
            }
        }

        //=========================================================================
        private class SecurityConverter : BaseConverter
        {
            public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
            {
                List<string> cItems = new List<string>();
                // Lists every security level name in the map's enumeration order; the same list
                // serves TCP, Basic HTTP and Ws HTTP.
                foreach (KeyValuePair<CAppConfig.security_levels, string> cItem in CAppConfig.SecurityLevelMap)
                {
                    cItems.Add(cItem.Value);
                }
                return new StandardValuesCollection(cItems);
            }
        }

        //=========================================================================
        private class NamedPipeSecurityConverter : BaseConverter
        {
            public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
            {
                List<string> cItems = new List<string>();
                // Builds the list anew on each call from SecurityLevelMap, and the named pipe list
                // is the only one that skips a level.
                foreach (KeyValuePair<CAppConfig.security_levels, string> cItem in CAppConfig.SecurityLevelMap)
                {
                    if (cItem.Key == CAppConfig.security_levels.TransportAndMessage) //Named Pipe does not support TransportAndMessage
                    {
                        continue;
                    }

                    cItems.Add(cItem.Value);
                }
                return new StandardValuesCollection(cItems);
            }
        }

        //=========================================================================
        private class TCPAuthenticationConverter : BaseConverter
        {
            public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
            {
                List<string> cItems = new List<string>();
                // Every TCP authentication name is offered, whatever TCP security is chosen.
                foreach (KeyValuePair<CAppConfig.tcp_authentication, string> cItem in CAppConfig.TCPAuthMap)
                {
                    cItems.Add(cItem.Value);
                }
                return new StandardValuesCollection(cItems);
            }
        }

        //=========================================================================
        private class BasicHTTPAuthenticationConverter : BaseConverter
        {
            public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
            {
                List<string> cItems = new List<string>();
                // context.Instance is the object the grid is editing, so the list follows the
                // Basic HTTP security currently chosen on that same object.
                CPropertyControls cControls = context.Instance as CPropertyControls;
                // Security None leaves only Basic; any other level offers every entry of
                // BasicHttpAuthMap.
                if (String.Compare(cControls.BasicHTTPSecurity, CAppConfig.SecurityLevelMap[CAppConfig.security_levels.None]) == 0 )
                {
                    cItems.Add(CAppConfig.BasicHttpAuthMap[CAppConfig.http_authentication.Basic]);
                }
                else
                {
                    foreach (KeyValuePair<CAppConfig.http_authentication, string> cItem in CAppConfig.BasicHttpAuthMap)
                    {
                        cItems.Add(cItem.Value);
                    }
                }
                return new StandardValuesCollection(cItems);
            }
        }

        //=========================================================================
        private class WsHTTPAuthenticationConverter : BaseConverter
        {
            public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
            {
                List<string> cItems = new List<string>();
                CPropertyControls cControls = context.Instance as CPropertyControls;
                // Under None only Certificate and Windows are listed, which matches the switch
                // away from Basic that the WsHTTPSecurity setter makes.
                if (String.Compare(cControls.WsHTTPSecurity, CAppConfig.SecurityLevelMap[CAppConfig.security_levels.None]) == 0 )
                {
                    cItems.Add(CAppConfig.WsHttpAuthMap[CAppConfig.http_authentication.Certificate]);
                    cItems.Add(CAppConfig.WsHttpAuthMap[CAppConfig.http_authentication.Windows]);
                }
                else
                {
                    // Any level other than None offers every entry of WsHttpAuthMap, Basic
                    // included.
                    foreach (KeyValuePair<CAppConfig.http_authentication, string> cItem in CAppConfig.WsHttpAuthMap)
                    {
                        cItems.Add(cItem.Value);
                    }
                }

                return new StandardValuesCollection(cItems);
            }
        }

        //========================================================================
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            if (disposing)
            {
                // Disposing the timer stops its ticks. The parent form outlives this page, so its
                // KeyDown handler is removed here to stop calls into the disposed page. A newly
                // built delegate works for removal because delegates compare equal by target and
                // method.
                m_cTimer.Dispose();
                m_cParent.KeyDown -= new KeyEventHandler(form_KeyDown);
            }
            base.Dispose(disposing);
        }

        //========================================================================
        public override void OnChanged()
        {
        }

        //========================================================================
        public override bool OnChanging()
        {
            // Returns OnApply's result, so a validation failure there, such as no binding enabled,
            // reaches the caller as false.
            return OnApply();
        }

        //========================================================================
        public override bool OnApply()
        {
            //----------------------------------------------------------------------
            // Check at least one of the bindings is enabled
            CPropertyControls cControls = propertygrid.SelectedObject as CPropertyControls;
            // When all four bindings are off, this returns before anything is written, so
            // AppConfig keeps its previous values.
            if (!cControls.NamedPipe && !cControls.TCP && !cControls.BasicHTTP && !cControls.WsHTTP)
            {
                MessageBox.Show("Please enable one of the WCF bindings; Named Pipe, TCP, Basic HTTP, or Ws HTTP. One of the bindings must be enabled to communicate with the server.");
                return false;
            }

            //----------------------------------------------------------------------
            // Apply
            CConfig.Instance.AppConfig.DAEnabled = cControls.EnableDA;
            // The enable flags copy straight across from the grid object.
            CConfig.Instance.AppConfig.AEEnabled = cControls.EnableAE;
            CConfig.Instance.AppConfig.IsNamedPipe = cControls.NamedPipe;
            CConfig.Instance.AppConfig.IsTCP = cControls.TCP;
            CConfig.Instance.AppConfig.IsBasicHttp = cControls.BasicHTTP;
            CConfig.Instance.AppConfig.IsWsHttp = cControls.WsHTTP;
            // The port setters store only text that passed _IsPort; a port refused while OnReset
            // loaded it stays unset, converts to 0 and so takes AppConfig's default.
            CConfig.Instance.AppConfig.TCPPort = Convert.ToUInt32(cControls.TCPPort);
            CConfig.Instance.AppConfig.HttpPort = Convert.ToUInt32(cControls.HTTPPort);
            CConfig.Instance.AppConfig.HttpsPort = Convert.ToUInt32(cControls.HTTPSPort);
            // ReverseLookup maps each displayed name back to its enum by comparing text
            // case-insensitively; a name not found in the map yields the enum's default value.
            CConfig.Instance.AppConfig.NamedPipeLevel = CAppConfig.SecurityLevelMap.ReverseLookup(cControls.NamedPipeSecurity);
            CConfig.Instance.AppConfig.TCPLevel = CAppConfig.SecurityLevelMap.ReverseLookup(cControls.TCPSecurity);
            CConfig.Instance.AppConfig.BasicHttpLevel = CAppConfig.SecurityLevelMap.ReverseLookup(cControls.BasicHTTPSecurity);
            CConfig.Instance.AppConfig.WsHttpLevel = CAppConfig.SecurityLevelMap.ReverseLookup(cControls.WsHTTPSecurity);
            // Each authentication kind goes back through its own map, because TCP and the two HTTP
            // bindings use different name tables.
            CConfig.Instance.AppConfig.TCPAuth = CAppConfig.TCPAuthMap.ReverseLookup(cControls.TCPAuthentication);
            CConfig.Instance.AppConfig.BasicHttpAuth = CAppConfig.BasicHttpAuthMap.ReverseLookup(cControls.BasicHTTPAuthentication);
            CConfig.Instance.AppConfig.WsHttpAuth = CAppConfig.WsHttpAuthMap.ReverseLookup(cControls.WsHTTPAuthentication);

            // true tells the caller that every value has been copied into AppConfig.
            return true;
        }

        //========================================================================
        public override void OnReset()
        {
            // A new object is built on each call, so unapplied grid edits are dropped and the port
            // fields start unset.
            CPropertyControls cControls = new CPropertyControls();
            cControls.EnableDA = CConfig.Instance.AppConfig.DAEnabled;
            cControls.EnableAE = CConfig.Instance.AppConfig.AEEnabled;
            cControls.NamedPipe = CConfig.Instance.AppConfig.IsNamedPipe;
            cControls.TCP = CConfig.Instance.AppConfig.IsTCP;
            cControls.BasicHTTP = CConfig.Instance.AppConfig.IsBasicHttp;
            cControls.WsHTTP = CConfig.Instance.AppConfig.IsWsHttp;
            // Ports are loaded in TCP, HTTP, HTTPS order, and each setter checks only against the
            // ports already loaded. Example: with stored TCP 8080 and HTTPS 8080, TCP loads, then
            // HTTPS is refused with a message and stays unset.
            cControls.TCPPort = CConfig.Instance.AppConfig.TCPPort.ToString();
            cControls.HTTPPort = CConfig.Instance.AppConfig.HttpPort.ToString();
            cControls.HTTPSPort = CConfig.Instance.AppConfig.HttpsPort.ToString();
            // Each stored enum is shown by its display name from the matching map.
            cControls.NamedPipeSecurity = CAppConfig.SecurityLevelMap[CConfig.Instance.AppConfig.NamedPipeLevel];
            cControls.TCPSecurity = CAppConfig.SecurityLevelMap[CConfig.Instance.AppConfig.TCPLevel];
            // Security is assigned before authentication, so the stored authentication overrides
            // any value a security setter forces.
            cControls.BasicHTTPSecurity = CAppConfig.SecurityLevelMap[CConfig.Instance.AppConfig.BasicHttpLevel];
            cControls.WsHTTPSecurity = CAppConfig.SecurityLevelMap[CConfig.Instance.AppConfig.WsHttpLevel];
            cControls.TCPAuthentication = CAppConfig.TCPAuthMap[CConfig.Instance.AppConfig.TCPAuth];
            cControls.BasicHTTPAuthentication = CAppConfig.BasicHttpAuthMap[CConfig.Instance.AppConfig.BasicHttpAuth];
            cControls.WsHTTPAuthentication = CAppConfig.WsHttpAuthMap[CConfig.Instance.AppConfig.WsHttpAuth];
            // Assigning SelectedObject makes the grid rebuild its rows from the new object's
            // properties.
            propertygrid.SelectedObject = cControls;


            //----------------------------------------------------------------------
            // Update Server Info
            _UpdateServiceInfo();
        }

        //========================================================================
        public override void OnHelp()
        {
            // Opens the help topic for this page.
            xi_gui.CHelpFile.Instance.ShowHelp(this, CHelpFile.help_topic_t.general);
        }

        //========================================================================
        private void start_Click(object sender, EventArgs e)
        {
            // Yes hands the edits to the main dialog's OnApply. Start below runs only when that
            // returns true or no edits are pending or the user answers No.
            if (Change && DialogResult.Yes == MessageBox.Show("There are edits that have not been applied. Would you like to apply these edits before starting the service?", "Apply Changes", MessageBoxButtons.YesNo))
            {
                // ParentForm is cast to CMainDlg, whose OnApply applies the pending edits; when it
                // returns false the service is not started.
                if (!(ParentForm as CMainDlg).OnApply())
                {
                    return;
                }                
            }

            try
            {
                // A start failure arrives as an exception and is reported with its message, not
                // rethrown.
                CService.Instance.Start();

                // Refreshes the buttons and status at once instead of at the next tick.
                _OnTimer();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Failed to start the service.\n\n" + ex.Message + "\n\n See the windows event log for more details.");
            }
        }

        //========================================================================
        private void stop_Click(object sender, EventArgs e)
        {
            try
            {
                // Stop follows the same pattern as Start: refresh on success, a message box on an
                // exception.
                CService.Instance.Stop();
                _OnTimer();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Failed to stop the service.\n\n" + ex.Message + "\n\n See the windows event log for more details.");
            }
        }

        //========================================================================
        private void restart_Click(object sender, EventArgs e)
        {
            // Stop runs first and shows its own message if it fails.
            stop_Click(sender, e);

            // Start follows only if the service already reports stopped when stop_Click returns;
            // otherwise no start is attempted.
            if (CService.Instance.IsStopped())
            {
                start_Click(sender, e);
            }
        }

        //========================================================================
        private void reset_defaults_Click(object sender, EventArgs e)
        {
            // Only a Yes answer changes anything.
            if (DialogResult.Yes == MessageBox.Show("This will clear all custom settings. Are you sure you want to reset defaults?", "Reset To Defaults", MessageBoxButtons.YesNo))
            {
                // AppConfig itself is reset here, before any Apply. Change then marks the page as
                // edited, and OnReset shows the defaults in the grid.
                CConfig.Instance.AppConfig.Reset();
                Change = true;

                OnReset();
            }
        }

        //========================================================================
        private static void _OnTimerCallback(object myObject, EventArgs myEventArgs)
        {
            // This handler is static and reaches the page only through sm_cPage.
            sm_cPage._OnTimer();
        }

        //========================================================================
        private void _OnTimer()
        {
            // Stop and Restart need a running service, and Start needs a stopped one; when the
            // service is in neither state, all three buttons are disabled.
            stop.Enabled = CService.Instance.IsRunning();
            start.Enabled = CService.Instance.IsStopped();
            restart.Enabled = CService.Instance.IsRunning();

            // The status text is rebuilt on every tick as well.
            _UpdateServiceInfo();
        }

        //========================================================================
        private void propertygrid_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
        {
            // Any grid edit marks the page as changed; start_Click reads this flag to offer
            // applying the edits before it starts the service.
            Change = true;
        }

        //========================================================================
        private void _UpdateServiceInfo()
        {
            // When the service is not installed, the box shows a single line and no URL.
            if (CService.Instance.IsInstalled())
            {
                String strStatus = String.Empty;

                // States are tested in this order and the first one that holds wins; if none
                // holds, the status is left blank.
                if (CService.Instance.IsStarting())
                {
                    strStatus = "Starting...";
                }
                else if (CService.Instance.IsStopping())
                {
                    strStatus = "Stopping...";
                }
                else if (CService.Instance.IsRunning())
                {
                    strStatus = "Running";
                }
                else if (CService.Instance.IsStopped())
                {
                    strStatus = "Stopped";
                }

                // The URL uses the machine name and the applied HttpPort from AppConfig, not an
                // unapplied grid edit. For example, machine HOST and port 8080 give HOST:8080
                // followed by the discovery path.
                service_info.Text = "Name: " + COEMInfo.Instance.ServiceName + "\r\nURL: http://" + Environment.MachineName + ":" + CConfig.Instance.AppConfig.HttpPort.ToString() + "/OPCServices/serverDiscovery" + "\r\nStatus: " + strStatus + "\r\n";

                return;
            }

            service_info.Text = "Service not installed.";
        }

        //========================================================================
        private void form_KeyDown(object sender, KeyEventArgs e)
        {
            //----------------------------------------------------------------------
            // Tab key pressed
            if (e.KeyCode == Keys.Tab)
            {
                //----------------------------------------------------------------------
                // Check the cursor is over the tree
                if (propertygrid.RectangleToScreen(propertygrid.ClientRectangle).Contains(Cursor.Position) == false)
                    return;

                // With nothing selected, the key passes through unchanged.
                GridItem cGridItem = propertygrid.SelectedGridItem;
                if (cGridItem == null)
                    return;

                // Only property rows are handled; on a category row Tab keeps its normal
                // behaviour.
                if (cGridItem.GridItemType == GridItemType.Property)
                {
                    // Setting both flags keeps the form and the grid from also acting on this Tab,
                    // so focus stays in the grid.
                    e.Handled = true;
                    e.SuppressKeyPress = true;

                    // The selected row is found among its siblings by reference, so movement stays
                    // within one category.
                    GridItem cParent = cGridItem.Parent;
                    for (int i = 0; i < cParent.GridItems.Count; i++)
                    {
                        if (cParent.GridItems[i] == cGridItem)
                        {
                            // On the last row of a category nothing new is selected, but the Tab
                            // is still swallowed.
                            if (i + 1 < cParent.GridItems.Count)
                                cParent.GridItems[i + 1].Select();
                            break;
                        }
                    }
                }
            }
        }
    }
}
