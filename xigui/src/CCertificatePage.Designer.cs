using xi_gui;

namespace xi_gui {
    partial class CCertificatePage {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.server_cert_text = new System.Windows.Forms.TextBox();
            this.server_reissue = new System.Windows.Forms.Button();
            this.import_server = new System.Windows.Forms.Button();
            this.export_server = new System.Windows.Forms.Button();
            this.view_server = new System.Windows.Forms.Button();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.trusted_clients = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.ssl_cert_text = new System.Windows.Forms.TextBox();
            this.import_ssl = new System.Windows.Forms.Button();
            this.ssl_reissue = new System.Windows.Forms.Button();
            this.export_ssl = new System.Windows.Forms.Button();
            this.view_ssl = new System.Windows.Forms.Button();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.server_cert_text);
            this.groupBox1.Controls.Add(this.server_reissue);
            this.groupBox1.Controls.Add(this.import_server);
            this.groupBox1.Controls.Add(this.export_server);
            this.groupBox1.Controls.Add(this.view_server);
            this.groupBox1.Location = new System.Drawing.Point(3, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(847, 120);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Server Instance Certificate";
            // 
            // server_cert_text
            // 
            this.server_cert_text.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.server_cert_text.Location = new System.Drawing.Point(359, 17);
            this.server_cert_text.Multiline = true;
            this.server_cert_text.Name = "server_cert_text";
            this.server_cert_text.ReadOnly = true;
            this.server_cert_text.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.server_cert_text.Size = new System.Drawing.Size(347, 83);
            this.server_cert_text.TabIndex = 4;
            // 
            // server_reissue
            // 
            this.server_reissue.Location = new System.Drawing.Point(6, 48);
            this.server_reissue.Name = "server_reissue";
            this.server_reissue.Size = new System.Drawing.Size(161, 23);
            this.server_reissue.TabIndex = 2;
            this.server_reissue.Text = "&Reissue";
            this.server_reissue.UseVisualStyleBackColor = true;
            this.server_reissue.Click += new System.EventHandler(this.server_reissue_Click);
            // 
            // import_server
            // 
            this.import_server.Location = new System.Drawing.Point(173, 48);
            this.import_server.Name = "import_server";
            this.import_server.Size = new System.Drawing.Size(161, 23);
            this.import_server.TabIndex = 3;
            this.import_server.Text = "&Import...";
            this.import_server.UseVisualStyleBackColor = true;
            this.import_server.Click += new System.EventHandler(this.import_server_Click);
            // 
            // export_server
            // 
            this.export_server.Location = new System.Drawing.Point(173, 17);
            this.export_server.Name = "export_server";
            this.export_server.Size = new System.Drawing.Size(161, 23);
            this.export_server.TabIndex = 1;
            this.export_server.Text = "&Export...";
            this.export_server.UseVisualStyleBackColor = true;
            this.export_server.Click += new System.EventHandler(this.export_server_Click);
            // 
            // view_server
            // 
            this.view_server.Location = new System.Drawing.Point(6, 19);
            this.view_server.Name = "view_server";
            this.view_server.Size = new System.Drawing.Size(161, 23);
            this.view_server.TabIndex = 0;
            this.view_server.Text = "&View...";
            this.view_server.UseVisualStyleBackColor = true;
            this.view_server.Click += new System.EventHandler(this.view_server_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.trusted_clients);
            this.groupBox2.Location = new System.Drawing.Point(3, 252);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(844, 58);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Trusted Clients";
            // 
            // trusted_clients
            // 
            this.trusted_clients.Location = new System.Drawing.Point(6, 19);
            this.trusted_clients.Name = "trusted_clients";
            this.trusted_clients.Size = new System.Drawing.Size(161, 23);
            this.trusted_clients.TabIndex = 0;
            this.trusted_clients.Text = "&Client Certificates...";
            this.trusted_clients.UseVisualStyleBackColor = true;
            this.trusted_clients.Click += new System.EventHandler(this.trusted_clients_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.ssl_cert_text);
            this.groupBox3.Controls.Add(this.import_ssl);
            this.groupBox3.Controls.Add(this.ssl_reissue);
            this.groupBox3.Controls.Add(this.export_ssl);
            this.groupBox3.Controls.Add(this.view_ssl);
            this.groupBox3.Location = new System.Drawing.Point(3, 126);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(844, 120);
            this.groupBox3.TabIndex = 0;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "SSL Certificate";
            // 
            // ssl_cert_text
            // 
            this.ssl_cert_text.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.ssl_cert_text.Location = new System.Drawing.Point(359, 19);
            this.ssl_cert_text.Multiline = true;
            this.ssl_cert_text.Name = "ssl_cert_text";
            this.ssl_cert_text.ReadOnly = true;
            this.ssl_cert_text.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.ssl_cert_text.Size = new System.Drawing.Size(347, 83);
            this.ssl_cert_text.TabIndex = 4;
            // 
            // import_ssl
            // 
            this.import_ssl.Location = new System.Drawing.Point(173, 48);
            this.import_ssl.Name = "import_ssl";
            this.import_ssl.Size = new System.Drawing.Size(161, 23);
            this.import_ssl.TabIndex = 3;
            this.import_ssl.Text = "I&mport";
            this.import_ssl.UseVisualStyleBackColor = true;
            this.import_ssl.Click += new System.EventHandler(this.import_ssl_Click);
            // 
            // ssl_reissue
            // 
            this.ssl_reissue.Location = new System.Drawing.Point(6, 48);
            this.ssl_reissue.Name = "ssl_reissue";
            this.ssl_reissue.Size = new System.Drawing.Size(161, 23);
            this.ssl_reissue.TabIndex = 2;
            this.ssl_reissue.Text = "Rei&ssue";
            this.ssl_reissue.UseVisualStyleBackColor = true;
            this.ssl_reissue.Click += new System.EventHandler(this.reissue_ssl_Click);
            // 
            // export_ssl
            // 
            this.export_ssl.Location = new System.Drawing.Point(173, 19);
            this.export_ssl.Name = "export_ssl";
            this.export_ssl.Size = new System.Drawing.Size(161, 23);
            this.export_ssl.TabIndex = 1;
            this.export_ssl.Text = "E&xport";
            this.export_ssl.UseVisualStyleBackColor = true;
            this.export_ssl.Click += new System.EventHandler(this.export_ssl_Click);
            // 
            // view_ssl
            // 
            this.view_ssl.Location = new System.Drawing.Point(6, 19);
            this.view_ssl.Name = "view_ssl";
            this.view_ssl.Size = new System.Drawing.Size(161, 23);
            this.view_ssl.TabIndex = 0;
            this.view_ssl.Text = "Vie&w";
            this.view_ssl.UseVisualStyleBackColor = true;
            this.view_ssl.Click += new System.EventHandler(this.view_ssl_Click);
            // 
            // CCertificatePage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Name = "CCertificatePage";
            this.Size = new System.Drawing.Size(850, 335);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Button view_server;
        private System.Windows.Forms.Button export_server;
        private System.Windows.Forms.Button server_reissue;
        private System.Windows.Forms.Button trusted_clients;
        private System.Windows.Forms.TextBox server_cert_text;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Button view_ssl;
        private System.Windows.Forms.Button import_server;
        private System.Windows.Forms.Button import_ssl;
        private System.Windows.Forms.Button ssl_reissue;
        private System.Windows.Forms.Button export_ssl;
        private System.Windows.Forms.TextBox ssl_cert_text;
    }
}
