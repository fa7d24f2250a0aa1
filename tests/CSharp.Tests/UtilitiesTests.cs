using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Windows.Forms;
using Utilities;
using Xunit;

// The message box and the audio queue use one shared window each; the tests run one after another.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Utilities.MessageBox as a caller uses it: the dialog is answered by pressing its own buttons.
/// </summary>
public class MessageBoxTests
{
    /// <summary>
    /// Shows the box; a timer in its modal loop clicks at the place of the dialog's button of the wanted
    /// result and returns, by the buttons' results, the texts of what lies at their places.
    /// </summary>
    static DialogResult ShowAndPress(MessageBoxButtons buttons, DialogResult press, out string texts)
    {
        string shown = null;
        using (var timer = new Timer { Interval = 50 })
        {
            timer.Tick += (s, e) =>
            {
                var dialog = Application.OpenForms.OfType<frmMessageDialog>().FirstOrDefault();
                if (dialog == null || !dialog.Visible) return;
                timer.Stop();
                var all = Nested(dialog).OfType<Button>().OrderBy(b => b.DialogResult).ToList();
                shown = string.Join(",", all.Select(b => b.DialogResult + "=" + AtCentre(dialog, b).Text));
                var hit = AtCentre(dialog, all.First(b => b.DialogResult == press)) as Button;
                if (hit != null) hit.PerformClick(); else dialog.Close();
            };
            timer.Start();
            var result = Utilities.MessageBox.Show("Prompt", "Title", 10, 10, 300, 150, buttons,
                                                   MessageBoxDefaultButton.Button1, null).ReturnCode;
            texts = shown;
            return result;
        }
    }

    static IEnumerable<Control> Nested(Control c)
    {
        return c.Controls.Cast<Control>().SelectMany(x => Nested(x).Concat(new[] { x }));
    }

    /// <summary>The control a click at the centre of the button reaches: the topmost child there, down to the innermost.</summary>
    static Control AtCentre(Control c, Button button)
    {
        Control child = c.GetChildAtPoint(c.PointToClient(button.PointToScreen(new Point(button.Width / 2, button.Height / 2))));
        return child == null ? c : AtCentre(child, button);
    }

    [Fact]
    public void OkAndYesNoReturnTheButtonPressedWithTheLocalizedYesNoTexts()
    {
        string texts;
        Assert.Equal(DialogResult.OK, ShowAndPress(MessageBoxButtons.OK, DialogResult.OK, out texts));
        Assert.Equal("OK=OK", texts);
        Assert.Equal(DialogResult.No, ShowAndPress(MessageBoxButtons.YesNo, DialogResult.No, out texts));
        Assert.Equal("Yes=Yes,No=No", texts);
        Assert.Equal(DialogResult.Yes, ShowAndPress(MessageBoxButtons.YesNo, DialogResult.Yes, out texts));
    }

    [Fact]
    public void AButtonSetOtherThanOkOrYesNoThrows()
    {
        var e = Assert.Throws<Exception>(() => Utilities.MessageBox.Show("Prompt", "Title", 10, 10, 300, 150,
            MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button1, null));
        Assert.Equal("This MessageBoxButtons is not implemented.", e.Message);
    }
}

/// <summary>
/// AudioPlayer's queue of MP3 files through the winmm stand-in: a file's end (MM_MCINOTIFY) starts the next.
/// </summary>
public class AudioPlayerTests
{
    static readonly string Data = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");

    /// <summary>Plays the files; runs the message loop until QueueEmpty. Returns the MM_MCINOTIFY count, -1 without QueueEmpty.</summary>
    static int PlayUntilQueueEmpty(AudioPlayer player, bool stopAfterFirst, params string[] files)
    {
        int notified = 0;
        bool empty = false;
        player.Notifier.MessageRecieved += (s, e) => notified++;
        player.QueueEmpty += (s, e) => empty = true;
        foreach (var file in files) player.Play(Path.Combine(Data, file));
        Assert.True(player.IsPlaying);
        if (stopAfterFirst) player.Stop();
        var until = DateTime.Now.AddSeconds(10);
        while (!empty && DateTime.Now < until)
        {
            Application.DoEvents();
            System.Threading.Thread.Sleep(10);
        }
        Assert.False(player.IsPlaying);
        return empty ? notified : -1;
    }

    [Fact]
    public void TwoFilesArePlayedOneAfterTheOtherThenQueueEmptyIsRaised()
    {
        using (var player = new AudioPlayer())
            Assert.Equal(2, PlayUntilQueueEmpty(player, false, "one.mp3", "two.mp3"));
    }

    [Fact]
    public void StopEmptiesTheQueueSoQueueEmptyFollowsTheFileThatPlays()
    {
        using (var player = new AudioPlayer())
            Assert.Equal(1, PlayUntilQueueEmpty(player, true, "one.mp3", "two.mp3"));
    }

    [Fact]
    public void AMissingFileThrowsTheMciError()
    {
        using (var player = new AudioPlayer())
        {
            var e = Assert.Throws<Exception>(() => player.Play(Path.Combine(Data, "missing.mp3")));
            Assert.StartsWith("MCI Error 275: ", e.Message);
            Assert.False(player.IsPlaying);
        }
    }
}

public class CryptographicsTests
{
    [Fact]
    public void StringsAndFilesComeBackOnlyWithTheirPassword()
    {
        string cipher = CryptographicsNEW.Encrypt("Haus บ้าน", "password");
        Assert.NotEqual("Haus บ้าน", cipher);
        Assert.Equal("Haus บ้าน", CryptographicsNEW.Decrypt(cipher, "password"));
        string wrong;
        try { wrong = CryptographicsNEW.Decrypt(cipher, "other"); }
        catch (CryptographicException) { wrong = null; }
        Assert.NotEqual("Haus บ้าน", wrong);

        string dir = Path.Combine(Path.GetTempPath(), "crypttest-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        try
        {
            byte[] content = Enumerable.Range(0, 10000).Select(i => (byte)i).ToArray();
            File.WriteAllBytes(Path.Combine(dir, "clear"), content);
            CryptographicsNEW.Encrypt(Path.Combine(dir, "clear"), Path.Combine(dir, "cipher"), "password");
            Assert.NotEqual(content, File.ReadAllBytes(Path.Combine(dir, "cipher")));
            CryptographicsNEW.Decrypt(Path.Combine(dir, "cipher"), Path.Combine(dir, "back"), "password");
            Assert.Equal(content, File.ReadAllBytes(Path.Combine(dir, "back")));
        }
        finally
        {
            Directory.Delete(dir, true);
        }
    }
}

public class ImpersonatorTests
{
    /// <summary>
    /// The settings of App.config (the password encrypted with CryptoKey) reach the logon, which the
    /// sign-in stand-in refuses: the code's "Error: " exception, and nothing to cancel.
    /// </summary>
    [Fact]
    public void RefusedLogonWithTheConfiguredAccountThrowsAndLeavesNothingToCancel()
    {
        var impersonator = new Impersonator();
        var e = Assert.Throws<ApplicationException>(() => impersonator.Impersonate());
        Assert.Equal("Error: ", e.Message);
        impersonator.CancelImpersonation();
    }
}

public class EventLogTests
{
    /// <summary>Mono's event log in files (MONO_EVENTLOG_TYPE=local:folder) holds what Write and Warn wrote.</summary>
    [Fact]
    public void WriteAndWarnAddEntriesOfTheirTypeUnderTheCategory()
    {
        string dir = Path.Combine(Path.GetTempPath(), "eventlogtest-" + Guid.NewGuid().ToString("N"));
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" + dir);
        try
        {
            Utilities.EventLog.Write("Dictionary", "loaded", null);
            Utilities.EventLog.Warn("Dictionary", "not saved", null);

            using (var log = new System.Diagnostics.EventLog("Application"))
            {
                var entries = log.Entries.Cast<EventLogEntry>().Select(x => x.Source + "|" + x.EntryType + "|" + x.Message);
                Assert.Equal(new[] { "Dictionary|Information|loaded", "Dictionary|Error|not saved" }, entries.OrderBy(x => x.Contains("Error")));
            }
        }
        finally
        {
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", null);
            Directory.Delete(dir, true);
        }
    }
}
