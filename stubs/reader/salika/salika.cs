// Stand-in for salika.exe, the reader's background process that the dictionary starts as
// "salika.exe hide tallevo010704" (the arguments are taken and ignored; it shows no window).
// It keeps the marker file salika.<pid>.run in the temp folder and stays running until
// exitsalika.exe writes "stop" into that file; then it deletes the file and ends.
using System.Diagnostics;
using System.IO;
using System.Threading;

class Salika
{
    static void Main(string[] args)
    {
        string run = Path.Combine(Path.GetTempPath(), "salika." + Process.GetCurrentProcess().Id + ".run");
        File.WriteAllText(run, "");
        while (File.Exists(run) && File.ReadAllText(run) == "")
            Thread.Sleep(200);
        File.Delete(run);
    }
}
