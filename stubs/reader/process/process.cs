// Stand-in for process.exe of the reader: "process.exe <text file> <wav file>" turns the text of
// the (UTF-8) text file into speech in the WAV file, handing the speech to espeak-ng with its Thai
// voice. Windows paths with backslashes are turned into paths of this system first. It reads
// only while the reader's background process salika.exe runs (its marker file salika.<pid>.run is
// in the temp folder); otherwise it makes no WAV and returns 1.
using System.Diagnostics;
using System.IO;

class ProcessText
{
    static int Main(string[] args)
    {
        string text = Local(args[0]);
        string wav = Local(args[1]);
        if (File.Exists(wav))
            File.Delete(wav);
        if (Directory.GetFiles(Path.GetTempPath(), "salika.*.run").Length == 0)
            return 1;
        var espeak = Process.Start(new ProcessStartInfo("espeak-ng", "-v th -w \"" + wav + "\" -f \"" + text + "\"") { UseShellExecute = false });
        espeak.WaitForExit();
        return espeak.ExitCode;
    }

    static string Local(string path)
    {
        if (Path.DirectorySeparatorChar == '/')
            path = path.Replace('\\', '/');
        return Path.GetFullPath(path);
    }
}
