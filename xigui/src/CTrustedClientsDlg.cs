/*
 * Shows the certificates in the local machine's TrustedPeople store in a list view, and lets the
 * user import, remove and view them. Each import or removal writes straight to the store.
 * _UpdateView then rebuilds the whole list from the store, storing each row's certificate in its
 * Tag so that Remove and View can act on the selected row. _ToggleControls enables View and Remove
 * only while a row is selected, and runs on every selection change.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Windows.Forms;

namespace xi_gui
{
	public partial class CTrustedClientsDlg : Form
	{
	#region \ Constructing
		public CTrustedClientsDlg()
		{
			InitializeComponent();
			Icon = new Icon(MethodBase.GetCurrentMethod().DeclaringType.Assembly.GetManifestResourceStream("xi_gui.icons.opcxicm.ico"));

			store_list.FullRowSelect = true;

			// Filling the list leaves no row selected, so the toggle that follows starts with View
			// and Remove disabled.
			_UpdateView();
			_ToggleControls();
		}

	#endregion
	#region \ Event Dispatchers

		private void store_list_ItemSelectionChanged(object sender, ListViewItemSelectionChangedEventArgs e)
		{
			_ToggleControls();
		}

		private void store_list_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.F5)
			{
				// F5 reloads the list from the store, which picks up changes made outside this
				// dialog.
				_UpdateView();
			}
		}

		private void import_client_Click(object sender, EventArgs e)
		{
			OpenFileDialog dlg = new OpenFileDialog();
			dlg.Filter = s_strCertificateFiles;
			dlg.RestoreDirectory = true;

			if (dlg.ShowDialog() == DialogResult.OK)
			{
				try
				{
					X509Certificate2 cert = new X509Certificate2(dlg.FileName);
					X509Store store = new X509Store(StoreName.TrustedPeople, StoreLocation.LocalMachine);
					store.Open(OpenFlags.ReadWrite);

					// Passing false for validOnly means expired or untrusted certificates still
					// count as existing matches.
					X509Certificate2Collection coll = store.Certificates.Find(X509FindType.FindByThumbprint, cert.Thumbprint, false);

					if (coll.Count == 0)
					{
						store.Add(cert);
					}
					else
					{
						MessageBox.Show("The certificate is already trusted.");
					}

					store.Close();
				}
				catch (System.Security.Cryptography.CryptographicException ex)
				{
					// Only cryptographic failures are reported here, such as a file that cannot be
					// read as a certificate.
					MessageBox.Show("Failed to import the certificate for the following reason. \n\n" + ex.Message);
				}
			}

			// The list is rebuilt even when the file dialog was cancelled.
			_UpdateView();
		}

		private void remove_client_Click(object sender, EventArgs e)
		{

			if (store_list.SelectedItems.Count == 1)
			{
				ListViewItem item = store_list.SelectedItems[0];

				try
				{
					// The Tag was set to the store's certificate by _UpdateView.
					X509Certificate2 cert = item.Tag as X509Certificate2;
					X509Store store = new X509Store(StoreName.TrustedPeople, StoreLocation.LocalMachine);
					store.Open(OpenFlags.ReadWrite);
					store.Remove(cert);				
				}
				catch (Exception ex)
				{
					MessageBox.Show("Failed to remove the certificate for the following reason. \n\n" + ex.Message);
				}

				_UpdateView();   
			}
		}

		private void view_client_Click(object sender, EventArgs e)
		{

			if (store_list.SelectedItems.Count == 1)
			{
				ListViewItem item = store_list.SelectedItems[0];
				X509Certificate2 cert = item.Tag as X509Certificate2;
				CCertificateDlg.Show(this, ref cert);
			}
		}

		private void ok_Click(object sender, EventArgs e)
		{
			this.DialogResult = DialogResult.OK;
		}

		private void help_Click(object sender, EventArgs e)
		{
			CHelpFile.Instance.ShowHelp(this, CHelpFile.help_topic_t.trusted_clients);
		}

	#endregion
	#region \ Methods

		private void _UpdateView()
		{
			// Clearing first keeps repeated refreshes from duplicating rows.
			store_list.Items.Clear();

			X509Store store = new X509Store(StoreName.TrustedPeople, StoreLocation.LocalMachine);
			store.Open(OpenFlags.ReadOnly);

			foreach (X509Certificate2 cert in store.Certificates)
			{
				// The order of these values matches the columns: subject, issuer, then expiration
				// formatted in the current culture.
				string[] arr_str = new string[]{ cert.Subject, cert.IssuerName.Name, cert.NotAfter.ToString() };

				ListViewItem lvitem = new ListViewItem(arr_str);
				lvitem.Tag = cert;
				store_list.Items.Add(lvitem);
			}
		}
		
		private void _ToggleControls()
		{
			bool selection = store_list.SelectedItems != null && store_list.SelectedItems.Count != 0;
			view_client.Enabled = selection;
			remove_client.Enabled = selection;
		}

	#endregion
	#region \ Data Members

		/// <summary>
		/// Pairs of display text and file pattern, separated by bars, as the open file dialog
		/// expects.
		/// </summary>
		private static readonly string s_strCertificateFiles = "certificates (*.der, *.cer)|*der;*.cer|All files (*.*)|*.*";

	#endregion
	}
}
