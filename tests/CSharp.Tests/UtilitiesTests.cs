using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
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
    /// <summary>Shows the box with the buttons at 10, 10, as below.</summary>
    static DialogResult ShowAndPress(MessageBoxButtons buttons, DialogResult press, out string texts)
    {
        return ShowAndPress(() => Utilities.MessageBox.Show("Prompt", "Title", 10, 10, 300, 150, buttons,
                                                             MessageBoxDefaultButton.Button1, null), press, out texts);
    }

    /// <summary>
    /// Shows the box; a timer in its modal loop clicks at the place of the dialog's button of the wanted
    /// result and returns, by the buttons' results, the texts of what lies at their places.
    /// </summary>
    static DialogResult ShowAndPress(Func<MessageBoxResult> show, DialogResult press, out string texts)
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
                caption = dialog.Text + "|" + dialog.StartPosition;
                var wanted = all.FirstOrDefault(b => b.DialogResult == press);
                var hit = wanted == null ? null : AtCentre(dialog, wanted) as Button;
                if (hit != null) hit.PerformClick(); else dialog.Close();
            };
            timer.Start();
            var result = show().ReturnCode;
            texts = shown;
            return result;
        }
    }

    /// <summary>Caption and start position of the dialog last pressed.</summary>
    static string caption;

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

    /// <summary>Buttons, title and place of one call are not those of the next.</summary>
    [Fact]
    public void PlainShowAfterYesNoOrAFailedShowHasOneOkAndNoTitleNorPlace()
    {
        string texts;
        Assert.Equal(DialogResult.Yes, ShowAndPress(MessageBoxButtons.YesNo, DialogResult.Yes, out texts));
        Assert.Equal(DialogResult.OK, ShowAndPress(() => Utilities.MessageBox.Show("Prompt", null), DialogResult.OK, out texts));
        Assert.Equal("OK=OK", texts);
        Assert.Equal("|CenterParent", caption);

        Assert.Throws<Exception>(() => Utilities.MessageBox.Show("Prompt", "Title", 10, 10, 300, 150,
            MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button1, null));
        Assert.Equal(DialogResult.OK, ShowAndPress(() => Utilities.MessageBox.Show("Prompt", "Other", 10, 10, 300, 150, null),
            DialogResult.OK, out texts));
        Assert.Equal("OK=OK", texts);
        Assert.Equal("Other|Manual", caption);
    }
}

/// <summary>
/// AudioPlayer's queue of MP3 files through the winmm stand-in: a file's end (MM_MCINOTIFY) starts the next.
/// </summary>
public class AudioPlayerTests
{
    static readonly string Data = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");

    /// <summary>MM_MCINOTIFY's flags (wParam) of the last file that ended.</summary>
    static int lastFlags;

    /// <summary>Plays the files; runs the message loop until QueueEmpty. Returns the MM_MCINOTIFY count, -1 without QueueEmpty.</summary>
    static int PlayUntilQueueEmpty(AudioPlayer player, bool stopAfterFirst, params string[] files)
    {
        int notified = 0;
        bool empty = false;
        player.Notifier.MessageRecieved += (s, e) => { notified++; lastFlags = (int)e.EventData.WParam; };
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
    public void StopEndsTheFileThatPlaysAndEmptiesTheQueueThenQueueEmptyIsRaised()
    {
        using (var player = new AudioPlayer())
            Assert.Equal(1, PlayUntilQueueEmpty(player, true, "one.mp3", "two.mp3"));
        Assert.Equal(4, lastFlags);   // MCI_NOTIFY_ABORTED
    }

    /// <summary>Sends an MCI command as Utilities does (its dllmap); 0 or the MCI error code.</summary>
    static int Mci(string command)
    {
        return (int)typeof(AudioPlayer).Assembly.GetType("Utilities.NativeMethods").GetMethod("mciSendString")
            .Invoke(null, new object[] { command, null, 0, IntPtr.Zero });
    }

    /// <summary>The key of the next sample (AudioPlayer's static counter).</summary>
    static int NextKey()
    {
        return (int)typeof(AudioPlayer).GetField("counter", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
    }

    /// <summary>No device of a sample from the key on is still open: closing it finds no such device (263).</summary>
    static void AssertClosedFrom(int key)
    {
        for (; key < NextKey(); key++)
            Assert.Equal(263, Mci("close Sample" + key));
    }

    /// <summary>Both players' notifications reach the one shared window: each player ends its queue once, by its own files.</summary>
    [Fact]
    public void TwoPlayersAtOnceEachEmptyTheirQueueOnce()
    {
        int first = NextKey(), emptyA = 0, emptyB = 0;
        using (var a = new AudioPlayer())
        using (var b = new AudioPlayer())
        {
            a.QueueEmpty += (s, e) => emptyA++;
            b.QueueEmpty += (s, e) => emptyB++;
            a.Play(Path.Combine(Data, "one.mp3"));
            b.Play(Path.Combine(Data, "one.mp3"));
            b.Play(Path.Combine(Data, "two.mp3"));
            var until = DateTime.Now.AddSeconds(1.5);
            while (DateTime.Now < until)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(10);
            }
            Assert.Equal(new[] { 1, 1 }, new[] { emptyA, emptyB });
        }
        AssertClosedFrom(first);
    }

    [Fact]
    public void FilesPlayedStoppedOrDisposedWhilePlayingLeaveNoDeviceOpen()
    {
        int first = NextKey();
        using (var player = new AudioPlayer())
            Assert.Equal(2, PlayUntilQueueEmpty(player, false, "one.mp3", "two.mp3"));
        AssertClosedFrom(first);

        first = NextKey();
        using (var player = new AudioPlayer())
            Assert.Equal(1, PlayUntilQueueEmpty(player, true, "one.mp3", "two.mp3"));
        AssertClosedFrom(first);

        first = NextKey();
        using (var player = new AudioPlayer())
        {
            player.Play(Path.Combine(Data, "one.mp3"));
            player.Play(Path.Combine(Data, "two.mp3"));
        }
        AssertClosedFrom(first);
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

public class MessageNotifierTests
{
    /// <summary>The notifiers share one window; it stays while a notifier of another message is left.</summary>
    [Fact]
    public void DisposingOneNotifierKeepsTheWindowOfAnotherMessage()
    {
        var one = new MessageNotifier(0x8001);
        var other = new MessageNotifier(0x8002);
        IntPtr handle = other.Handle;
        one.Dispose();
        Assert.Equal(handle, other.Handle);
        other.Dispose();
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
                Assert.Equal(new[] { "Dictionary|Information|loaded", "Dictionary|Warning|not saved" }, entries.OrderBy(x => x.Contains("Warning")));
            }
        }
        finally
        {
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", null);
            Directory.Delete(dir, true);
        }
    }
}
