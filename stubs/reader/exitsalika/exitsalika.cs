// Stand-in for exitsalika.exe, which ends the reader's background process salika.exe: it writes
// "stop" into the marker file salika.<pid>.run of each running salika.exe in the temp folder, so
// that each one ends itself, and waits up to five seconds for it to delete its file. It kills no process.
using System.IO;
using System.Threading;

class ExitSalika
{
    static void Main(string[] args)
    {
        foreach (string run in Directory.GetFiles(Path.GetTempPath(), "salika.*.run"))
        {
            File.WriteAllText(run, "stop");
            for (int i = 0; i < 50 && File.Exists(run); i++)
                Thread.Sleep(100);
            File.Delete(run);
        }
    }
}
