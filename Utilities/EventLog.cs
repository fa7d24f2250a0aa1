/*
 * Writes messages to the Windows event log under the given source name, with event ID 1; the
 * HttpContext argument is not read.
 */
using System.Diagnostics;
using System.Web;

namespace Utilities
{
    public class EventLog
    {
        public EventLog()
        {
        }

        public static void Write(string category, string message, HttpContext Context)
        {
            // Information entry; Warn differs only in using the Warning type.
            System.Diagnostics.EventLog.WriteEntry(category, message, EventLogEntryType.Information, 1);
        }

        public static void Warn(string category, string message, HttpContext Context)
        {
            System.Diagnostics.EventLog.WriteEntry(category, message, EventLogEntryType.Warning, 1);
        }
    }
}
