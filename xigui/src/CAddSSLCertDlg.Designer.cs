namespace xi_gui {
    partial class CAddSSLCertDlg {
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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            this.text1 = new System.Windows.Forms.Label();
            this.ok = new System.Windows.Forms.Button();
            this.cancel = new System.Windows.Forms.Button();
            this.adapters = new System.Windows.Forms.ComboBox();
            this.host = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // text1
            // 
            this.text1.AutoSize = true;
            this.text1.Location = new System.Drawing.Point(53, 68);
            this.text1.Name = "text1";
            this.text1.Size = new System.Drawing.Size(58, 13);
            this.text1.TabIndex = 6;
            this.text1.Text = "Hostname:";
            // 
            // ok
            // 
            this.ok.Location = new System.Drawing.Point(250, 124);
            this.ok.Name = "ok";
            this.ok.Size = new System.Drawing.Size(75, 23);
            this.ok.TabIndex = 9;
            this.ok.Text = "OK";
            this.ok.UseVisualStyleBackColor = true;
            this.ok.Click += new System.EventHandler(this.ok_Click);
            // 
            // cancel
            // 
            this.cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cancel.Location = new System.Drawing.Point(331, 124);
            this.cancel.Name = "cancel";
            this.cancel.Size = new System.Drawing.Size(75, 23);
            this.cancel.TabIndex = 10;
            this.cancel.Text = "Cancel";
            this.cancel.UseVisualStyleBackColor = true;
            this.cancel.Click += new System.EventHandler(this.cancel_Click);
            // 
            // adapters
            // 
            this.adapters.DropDownWidth = 100;
            this.adapters.FormattingEnabled = true;
            this.adapters.Location = new System.Drawing.Point(115, 65);
            this.adapters.Name = "adapters";
            this.adapters.Size = new System.Drawing.Size(234, 21);
            this.adapters.TabIndex = 12;
            this.adapters.SelectedIndexChanged += new System.EventHandler(this.hostnames_SelectedIndexChanged);
            this.adapters.TextUpdate += new System.EventHandler(this.adapters_TextUpdate);
            // 
            // host
            // 
            this.host.AutoSize = true;
            this.host.Location = new System.Drawing.Point(53, 104);
            this.host.Name = "host";
            this.host.Size = new System.Drawing.Size(69, 13);
            this.host.TabIndex = 6;
            this.host.Text = "<host + port>";
            this.host.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(394, 44);
            this.label1.TabIndex = 6;
            this.label1.Text = "Select or enter the hostname used by SSL. Note that clients must connect to the server using the hostname below.";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // CAddSSLCertDlg
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(418, 159);
            this.Controls.Add(this.adapters);
            this.Controls.Add(this.ok);
            this.Controls.Add(this.cancel);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.host);
            this.Controls.Add(this.text1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.Name = "CAddSSLCertDlg";
            this.Text = "SSL Certificate Hostname";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label text1;
        private System.Windows.Forms.Button ok;
        private System.Windows.Forms.Button cancel;
        private System.Windows.Forms.ComboBox adapters;
        private System.Windows.Forms.Label host;
        private System.Windows.Forms.Label label1;
    }
}
