using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Windows.Forms;
using System.Xml.Linq;
using xi_gui;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace xigui.Tests
{
    /// <summary>
    /// Drives the program's windows as a person would: clicks, answers to modal dialogs from a
    /// timer, the server's configuration file written and read back.
    /// </summary>
    static class Ui
    {
        static readonly List<Form> s_handled = new List<Form>();

        public static CMainDlg Open()
        {
            var dlg = new CMainDlg();
            dlg.Show();
            Application.DoEvents();
            return dlg;
        }

        public static T Find<T>(Control root, string name) where T : Control =>
            root.Controls.Find(name, true).OfType<T>().Single();

        public static IEnumerable<Control> All(Control c) =>
            c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        public static void Click(Control root, string name)
        {
            var b = Find<Button>(root, name);
            Assert.True(b.Enabled, name + " is disabled");
            b.PerformClick();
            Application.DoEvents();
        }

        static void Post(Button b) => b.BeginInvoke((Action)b.PerformClick);

        public static object Grid(Control dlg) => Find<PropertyGrid>(dlg, "propertygrid").SelectedObject;

        public static object Get(object o, string name) => TypeDescriptor.GetProperties(o)[name].GetValue(o);

        public static void Set(object o, string name, object value) => TypeDescriptor.GetProperties(o)[name].SetValue(o, value);

        /// <summary>
        /// Runs the action while a timer takes the steps in turn; each step acts on the topmost
        /// window once it is the one the step waits for. A window no step handles is closed after
        /// 30 s so nothing waits for a person.
        /// </summary>
        public static void Modal(Action act, params Func<bool>[] steps)
        {
            int next = 0;
            DateTime end = DateTime.Now.AddSeconds(30);
            s_handled.Clear();
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                if (next < steps.Length && steps[next]()) next++;
                else if (DateTime.Now > end && Application.OpenForms.Count > 0) Top().Close();
            };
            timer.Start();
            try { act(); }
            finally { timer.Stop(); timer.Dispose(); }
            Assert.Equal(steps.Length, next);
        }

        static Form Top() => Application.OpenForms.Cast<Form>().LastOrDefault();

        public static Func<bool> On<T>(Func<T, bool> act) where T : Form => () => Top() is T f && act(f);

        public static Func<bool> On<T>(Action<T> act, string click) where T : Form =>
            On<T>(f => { act(f); Post(Find<Button>(f, click)); return true; });

        /// <summary>Answers a message box with the button and keeps its text.</summary>
        public static Func<bool> Answer(string button, List<string> said = null) => () =>
        {
            var f = Top();
            if (f == null || f.GetType().Name != "MessageBoxForm" || s_handled.Contains(f)) return false;
            s_handled.Add(f);
            said?.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
            Post(f.Controls.OfType<Button>().Single(b => b.Text == button));
            return true;
        };

        /// <summary>Types the path into an open or save file dialog and confirms it.</summary>
        public static Func<bool> Pick(string path) => () =>
        {
            var f = Top();
            if (f == null || f.GetType().Name != "DialogForm" || s_handled.Contains(f)) return false;
            s_handled.Add(f);
            All(f).OfType<ComboBox>().First(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
            Post(All(f).OfType<Button>().First(b => b.Text == "Open" || b.Text == "Save"));
            return true;
        };

        /// <summary>
        /// Writes the server's configuration file where CConfig looks for it and loads it. The
        /// certificates kept in memory by an earlier test are dropped first.
        /// </summary>
        public static void WriteConfig(params string[] settings)
        {
            string adds = string.Concat(settings.Select(kv => kv.Split(new[] { '=' }, 2))
                .Select(kv => $"<add key=\"{kv[0]}\" value=\"{kv[1]}\" />"));
            File.WriteAllText(CConfig.FileName, "<?xml version=\"1.0\" encoding=\"utf-8\"?><configuration><appSettings>" + adds +
                "</appSettings><system.serviceModel><services><service name=\"Xi.Server.XiServer\">" +
                "<endpoint address=\"mex\" binding=\"mexHttpBinding\" contract=\"IMetadataExchange\" />" +
                "</service></services></system.serviceModel></configuration>");
            var app = CConfig.Instance.AppConfig;
            app.ServerCertificate = null;
            app._ServerCertificateOld = null;
            app.SSLCertificate = null;
            CConfig.Instance.Load();
        }

        public static XDocument Saved() => XDocument.Load(CConfig.FileName);

        public static string Setting(this XDocument x, string key) =>
            x.Descendants("appSettings").Elements("add").SingleOrDefault(e => (string)e.Attribute("key") == key)?.Attribute("value").Value;

        public static XElement Named(this XDocument x, string element, string name) =>
            x.Descendants(element).SingleOrDefault(e => (string)e.Attribute("name") == name);

        public static bool InStore(StoreName store, string thumbprint)
        {
            var s = new X509Store(store, StoreLocation.LocalMachine);
            s.Open(OpenFlags.ReadOnly);
            try { return s.Certificates.Find(X509FindType.FindByThumbprint, thumbprint, false).Count > 0; }
            finally { s.Close(); }
        }

        public static void Remove(StoreName store, params X509Certificate2[] certs)
        {
            var s = new X509Store(store, StoreLocation.LocalMachine);
            s.Open(OpenFlags.ReadWrite);
            foreach (var c in certs.Where(c => c != null))
                foreach (var found in s.Certificates.Find(X509FindType.FindByThumbprint, c.Thumbprint, false))
                    s.Remove(found);
            s.Close();
        }
    }
}
