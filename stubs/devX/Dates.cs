// Stand-in for the outside update library devX (class Dates): one file of the update manifest
// that is newer than the local copy, with both dates (local time; MinValue when there is no local file).
using System;

namespace devX
{
    public class Dates
    {
        public string fileName;
        public DateTime datLocalFileDate;
        public DateTime datManifestFileDate;
    }
}
