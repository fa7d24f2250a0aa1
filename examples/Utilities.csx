// One short example of Utilities.dll's calls, run with Mono's csharp from the repository root (see the README).
using System.IO;
using System.Windows.Forms;
using Utilities;

string cipher = CryptographicsNEW.Encrypt("Haus บ้าน", "password");
Console.WriteLine("CryptographicsNEW: " + cipher + " -> " + CryptographicsNEW.Decrypt(cipher, "password"));

// Unanswered for 5 seconds (as under xvfb-run), the box gets its default button, No, pressed as Enter would.
var timer = new Timer { Interval = 5000 };
timer.Tick += (s, e) => { timer.Stop(); foreach (var f in Application.OpenForms.OfType<frmMessageDialog>().ToList()) ((IButtonControl)f.AcceptButton).PerformClick(); };
timer.Start();
Console.WriteLine("MessageBox: " + Utilities.MessageBox.Show("Ja oder nein?", "Frage", 50, 60, 420, 180, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, null).ReturnCode);
timer.Stop();

var player = new AudioPlayer();
bool empty = false;
player.Notifier.MessageRecieved += (s, e) => Console.WriteLine("AudioPlayer: a file has ended");
player.QueueEmpty += (s, e) => empty = true;
player.Play(Path.GetFullPath("tests/CSharp.Tests/data/one.mp3"));
player.Play(Path.GetFullPath("tests/CSharp.Tests/data/two.mp3"));
while (!empty) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
Console.WriteLine("AudioPlayer: QueueEmpty");
player.Dispose();

try { new Impersonator().Impersonate("admin", "secret"); }
catch (ApplicationException e) { Console.WriteLine("Impersonator: refused, \"" + e.Message + "\""); }

Utilities.EventLog.Write("Utilities example", "Hallo", null);
foreach (System.Diagnostics.EventLogEntry entry in new System.Diagnostics.EventLog("Application").Entries)
    Console.WriteLine("EventLog: " + entry.Source + ", " + entry.EntryType + ", " + entry.Message);
