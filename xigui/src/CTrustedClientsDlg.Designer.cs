namespace xi_gui
{
	partial class CTrustedClientsDlg
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		private void InitializeComponent()
		{
			this.remove_client = new System.Windows.Forms.Button();
			this.import_client = new System.Windows.Forms.Button();
			this.view_client = new System.Windows.Forms.Button();
			this.store_list = new System.Windows.Forms.ListView();
			this.subject_name = new System.Windows.Forms.ColumnHeader();
			this.issuer_name = new System.Windows.Forms.ColumnHeader();
			this.expiration = new System.Windows.Forms.ColumnHeader();
			this.ok = new System.Windows.Forms.Button();
			this.help = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// remove_client
			// 
			this.remove_client.Location = new System.Drawing.Point(99, 199);
			this.remove_client.Name = "remove_client";
			this.remove_client.Size = new System.Drawing.Size(80, 23);
			this.remove_client.TabIndex = 6;
			this.remove_client.Text = "Remove";
			this.remove_client.UseVisualStyleBackColor = true;
			this.remove_client.Click += new System.EventHandler(this.remove_client_Click);
			// 
			// import_client
			// 
			this.import_client.Location = new System.Drawing.Point(13, 199);
			this.import_client.Name = "import_client";
			this.import_client.Size = new System.Drawing.Size(80, 23);
			this.import_client.TabIndex = 5;
			this.import_client.Text = "Import";
			this.import_client.UseVisualStyleBackColor = true;
			this.import_client.Click += new System.EventHandler(this.import_client_Click);
			// 
			// view_client
			// 
			this.view_client.Location = new System.Drawing.Point(185, 199);
			this.view_client.Name = "view_client";
			this.view_client.Size = new System.Drawing.Size(80, 23);
			this.view_client.TabIndex = 7;
			this.view_client.Text = "View";
			this.view_client.UseVisualStyleBackColor = true;
			this.view_client.Click += new System.EventHandler(this.view_client_Click);
			// 
			// store_list
			// 
			this.store_list.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
			this.subject_name,
			this.issuer_name,
			this.expiration});
			this.store_list.GridLines = true;
			this.store_list.HideSelection = false;
			this.store_list.Location = new System.Drawing.Point(12, 12);
			this.store_list.MultiSelect = false;
			this.store_list.Name = "store_list";
			this.store_list.ShowItemToolTips = true;
			this.store_list.Size = new System.Drawing.Size(760, 181);
			this.store_list.Sorting = System.Windows.Forms.SortOrder.Ascending;
			this.store_list.TabIndex = 4;
			this.store_list.UseCompatibleStateImageBehavior = false;
			this.store_list.View = System.Windows.Forms.View.Details;
			this.store_list.ItemSelectionChanged += new System.Windows.Forms.ListViewItemSelectionChangedEventHandler(this.store_list_ItemSelectionChanged);
			this.store_list.KeyDown += new System.Windows.Forms.KeyEventHandler(this.store_list_KeyDown);
			// 
			// subject_name
			// 
			this.subject_name.DisplayIndex = 1;
			this.subject_name.Text = "Subject Name";
			this.subject_name.Width = 226;
			// 
			// issuer_name
			// 
			this.issuer_name.DisplayIndex = 0;
			this.issuer_name.Text = "Issuer Name";
			this.issuer_name.Width = 226;
			// 
			// expiration
			// 
			this.expiration.Text = "Expiration";
			this.expiration.Width = 224;
			// 
			// ok
			// 
			this.ok.Location = new System.Drawing.Point(619, 221);
			this.ok.Name = "ok";
			this.ok.Size = new System.Drawing.Size(75, 23);
			this.ok.TabIndex = 8;
			this.ok.Text = "OK";
			this.ok.UseVisualStyleBackColor = true;
			this.ok.Click += new System.EventHandler(this.ok_Click);
			// 
			// help
			// 
			this.help.Location = new System.Drawing.Point(700, 221);
			this.help.Name = "help";
			this.help.Size = new System.Drawing.Size(75, 23);
			this.help.TabIndex = 10;
			this.help.Text = "Help";
			this.help.UseVisualStyleBackColor = true;
			this.help.Click += new System.EventHandler(this.help_Click);
			// 
			// CTrustedClientsDlg
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(784, 252);
			this.Controls.Add(this.ok);
			this.Controls.Add(this.help);
			this.Controls.Add(this.remove_client);
			this.Controls.Add(this.import_client);
			this.Controls.Add(this.view_client);
			this.Controls.Add(this.store_list);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(790, 280);
			this.MinimumSize = new System.Drawing.Size(790, 280);
			this.Name = "CTrustedClientsDlg";
			this.Text = "Trusted Clients";
			this.ResumeLayout(false);
		}

		#endregion

		private System.Windows.Forms.Button remove_client;
		private System.Windows.Forms.Button import_client;
		private System.Windows.Forms.Button view_client;
		private System.Windows.Forms.ListView store_list;
		private System.Windows.Forms.ColumnHeader subject_name;
		private System.Windows.Forms.ColumnHeader issuer_name;
		private System.Windows.Forms.ColumnHeader expiration;
		private System.Windows.Forms.Button ok;
		private System.Windows.Forms.Button help;
	}
}
