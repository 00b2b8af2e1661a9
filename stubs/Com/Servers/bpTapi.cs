// Stand-in for the maker's COM server bpTapi (dialling through a telephony device, which isn't there):
// makeCall appends the time and the number to <temp>/aldetra-tapi.log.
using System;
using System.IO;

namespace bpTapi
{
    public class Tapi
    {
        private readonly string sNummer;

        public Tapi(string sNummer)
        {
            this.sNummer = sNummer ?? "";
        }

        public void makeCall() =>
            File.AppendAllText(Path.Combine(Path.GetTempPath(), "aldetra-tapi.log"), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "\t" + sNummer + Environment.NewLine);
    }
}
