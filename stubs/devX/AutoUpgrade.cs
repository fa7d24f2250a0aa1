// Stand-in for the outside update library devX (class AutoUpgrade). It reads a manifest over HTTP,
//   <manifest><file name="data.bin" date="2026-12-01T10:00:00Z"/>...</manifest>
// whose files lie beside manifest.xml, compares the dates with the files of a local folder and
// downloads the newer ones (a file missing locally counts as newer). The appSetting
// "devX.UpdateServer" of the program's .config (e.g. "http://127.0.0.1:8765") replaces the scheme
// and host of the address it is given, so the update address the program names reaches the
// update server stand-in in stubs/devX/server.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Net;
using System.Threading;
using System.Windows.Forms;
using System.Xml;

namespace devX
{
    public delegate void ResponseGotEventHandler(AutoUpgrade autoUpgrade);
    public delegate void UpdateStartedEventHandler();

    public class AutoUpgrade
    {
        private Uri manifestUrl;
        private readonly Dictionary<string, DateTime> files = new Dictionary<string, DateTime>();

        /// <summary>Raised by Create(instance, url) on the given instance: the instance, or null when the manifest could not be read.</summary>
        public event ResponseGotEventHandler ResponseGot;
        /// <summary>Raised by RunUpgradeBegin once the newer files are in place.</summary>
        public event UpdateStartedEventHandler UpdateStarted;

        public string ApplicationName { get; set; }

        /// <summary>Reads the manifest at url; null when it cannot be fetched or read.</summary>
        public static AutoUpgrade Create(string url)
        {
            AutoUpgrade upgrade = new AutoUpgrade();
            return upgrade.Load(url) ? upgrade : null;
        }

        /// <summary>Reads the manifest into instance on a pool thread, then raises instance.ResponseGot on the window's
        /// thread: through the caller's synchronization context, as a window's thread has one, or else through the
        /// program's open main form.</summary>
        public static void Create(AutoUpgrade instance, string url)
        {
            SynchronizationContext caller = SynchronizationContext.Current;
            ThreadPool.QueueUserWorkItem(delegate
            {
                AutoUpgrade result = instance.Load(url) ? instance : null;
                SendOrPostCallback raise = delegate
                {
                    ResponseGotEventHandler handler = instance.ResponseGot;
                    if (handler != null) handler(result);
                };
                if (caller != null) caller.Post(raise, null);
                else if (Application.OpenForms.Count > 0) Application.OpenForms[0].BeginInvoke(raise, new object[] { null });
                else raise(null);
            });
        }

        /// <summary>True when a manifest file is newer than its copy in path (or missing there); list (may be null) gets a Dates for each.
        /// The Boolean is not read here (the dictionary always passes False).</summary>
        public bool IsUpgradeAvailable(string path, bool flag, ArrayList list)
        {
            List<Dates> newer = Newer(path);
            if (list != null) list.AddRange(newer);
            return newer.Count > 0;
        }

        /// <summary>Downloads the newer files into path, gives each the manifest's date, then raises UpdateStarted.</summary>
        public void RunUpgradeBegin(string path)
        {
            using (WebClient client = new WebClient())
            {
                foreach (Dates d in Newer(path))
                {
                    string target = Path.Combine(path, d.fileName);
                    client.DownloadFile(new Uri(manifestUrl, d.fileName), target);
                    File.SetLastWriteTime(target, d.datManifestFileDate);
                }
            }
            UpdateStartedEventHandler handler = UpdateStarted;
            if (handler != null) handler();
        }

        private bool Load(string url)
        {
            try
            {
                manifestUrl = new Uri(url);
                string server = ConfigurationManager.AppSettings["devX.UpdateServer"];
                if (!string.IsNullOrEmpty(server)) manifestUrl = new Uri(new Uri(server), manifestUrl.PathAndQuery);
                XmlDocument doc = new XmlDocument();
                doc.Load(manifestUrl.AbsoluteUri);
                files.Clear();
                foreach (XmlElement file in doc.SelectNodes("/manifest/file"))
                    files[file.GetAttribute("name")] = XmlConvert.ToDateTime(file.GetAttribute("date"), XmlDateTimeSerializationMode.Utc);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        private List<Dates> Newer(string path)
        {
            List<Dates> newer = new List<Dates>();
            foreach (KeyValuePair<string, DateTime> file in files)
            {
                string local = Path.Combine(path, file.Key);
                bool exists = File.Exists(local);
                if (!exists || File.GetLastWriteTimeUtc(local) < file.Value)
                {
                    Dates d = new Dates();
                    d.fileName = file.Key;
                    d.datLocalFileDate = exists ? File.GetLastWriteTime(local) : DateTime.MinValue;
                    d.datManifestFileDate = file.Value.ToLocalTime();
                    newer.Add(d);
                }
            }
            return newer;
        }
    }
}
