// Stand-in for bp_Post of the maker's COM server bp_Runtime (messages between the suite's programs).
// PostSend appends the message to the mailbox file of its receiver (sReceiverSub) in <temp>/aldetra-post/.
// Every bp_PostClass with PostReceive subscribers polls all mailboxes every 300 ms (a WinForms timer, so the
// event comes on the UI thread) and raises PostReceive for messages written after it was created; it answers
// each message in an .ack file. PostSend waits up to 1 s for the answers of the live receivers and returns
// True through bSendBack when one of them set bSendBack.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace bp_Runtime
{
    public delegate void __bp_Post_PostReceiveEventHandler(ref enumPOST_SenderType eSenderType, ref string sSenderSubType, ref int lSenderID, ref enumPOST_ReceiverType eReceiverType, ref string sReceiverSubType, ref int lReceiverID, ref enumPOST_MessageType eMessageType, ref int lMessageID, ref bool bMessageToNetwork, ref string sDB_Source, ref string sDB_IDList, ref object vTag, ref enumCLIP_StorageArea eCLIP_StorageArea, ref bool bSendBack);

    [ComImport, Guid("06eff9f7-d0f4-4f51-b0bc-d4bbf335a909"), CoClass(typeof(bp_PostClass))]
    public interface bp_Post
    {
        void PostSend(enumPOST_SenderType eSenderType, string sSenderSubType, int lSenderID, enumPOST_ReceiverType eReceiverType, string sReceiverSubType, int lReceiverID, enumPOST_MessageType eMessageType, int lMessageID, bool bMessageToNetwork, string sDB_Source, string sDB_IDList, object vTag,
            [Optional, DefaultParameterValue(enumCLIP_StorageArea.enumCLIP_STORAGEAREA_NULL)] enumCLIP_StorageArea eCLIP_StorageArea, [Optional, DefaultParameterValue(false)] ref bool bSendBack, [Optional, DefaultParameterValue(false)] bool bReserved);
        event __bp_Post_PostReceiveEventHandler PostReceive;
    }

    public class bp_PostClass : bp_Post
    {
        private static readonly string Ordner = Path.Combine(Path.GetTempPath(), "aldetra-post");
        private readonly string sIch = Process.GetCurrentProcess().Id + "-" + Guid.NewGuid().ToString("N");
        private readonly Dictionary<string, long> dictGelesen = new Dictionary<string, long>();
        private __bp_Post_PostReceiveEventHandler oEmpfaenger;
        private Timer oTimer;
        private bool bImAbruf;

        public bp_PostClass()
        {
            Directory.CreateDirectory(Ordner);
            foreach (string f in Directory.GetFiles(Ordner, "*.post")) dictGelesen[f] = new FileInfo(f).Length;
        }

        public event __bp_Post_PostReceiveEventHandler PostReceive
        {
            add
            {
                oEmpfaenger += value;
                if (oTimer != null) return;
                File.WriteAllText(Path.Combine(Ordner, sIch + ".listen"), "");
                oTimer = new Timer { Interval = 300 };
                oTimer.Tick += (s, e) => Abrufen();
                oTimer.Start();
            }
            remove
            {
                oEmpfaenger -= value;
                if (oEmpfaenger != null || oTimer == null) return;
                oTimer.Dispose();
                oTimer = null;
                File.Delete(Path.Combine(Ordner, sIch + ".listen"));
            }
        }

        public void PostSend(enumPOST_SenderType eSenderType, string sSenderSubType, int lSenderID, enumPOST_ReceiverType eReceiverType, string sReceiverSubType, int lReceiverID, enumPOST_MessageType eMessageType, int lMessageID, bool bMessageToNetwork, string sDB_Source, string sDB_IDList, object vTag,
            [Optional, DefaultParameterValue(enumCLIP_StorageArea.enumCLIP_STORAGEAREA_NULL)] enumCLIP_StorageArea eCLIP_StorageArea, [Optional, DefaultParameterValue(false)] ref bool bSendBack, [Optional, DefaultParameterValue(false)] bool bReserved)
        {
            string sId = Guid.NewGuid().ToString("N");
            string[] f = { sId, ((int)eSenderType).ToString(), sSenderSubType, lSenderID.ToString(), ((int)eReceiverType).ToString(), sReceiverSubType, lReceiverID.ToString(),
                ((int)eMessageType).ToString(), lMessageID.ToString(), bMessageToNetwork ? "1" : "0", sDB_Source, sDB_IDList, vTag == null ? null : Convert.ToString(vTag), ((int)eCLIP_StorageArea).ToString() };
            byte[] b = Encoding.UTF8.GetBytes(string.Join("\t", f.Select(Kodieren)) + "\n");
            string sFach = Path.Combine(Ordner, string.Concat((string.IsNullOrEmpty(sReceiverSubType) ? "_" : sReceiverSubType).Select(c => char.IsLetterOrDigit(c) || c == '-' ? c : '_')) + ".post");
            using (var fs = new FileStream(sFach, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)) fs.Write(b, 0, b.Length);

            bSendBack = false;
            var sw = Stopwatch.StartNew();
            while (sw.ElapsedMilliseconds < 1000)
            {
                string[] antworten = Directory.GetFiles(Ordner, sId + ".*.ack");
                if (antworten.Any(a => File.ReadAllText(a) == "1")) { bSendBack = true; break; }
                if (LebendeEmpfaenger().All(l => antworten.Contains(Path.Combine(Ordner, sId + "." + l + ".ack")))) break;
                if (Application.MessageLoop) Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
            foreach (string a in Directory.GetFiles(Ordner, "*.ack"))
                if (a.StartsWith(Path.Combine(Ordner, sId)) || File.GetLastWriteTimeUtc(a) < DateTime.UtcNow.AddMinutes(-1)) File.Delete(a);
        }

        /// <summary>Names of the listening instances whose process still runs; those of ended processes are removed.</summary>
        private static List<string> LebendeEmpfaenger()
        {
            var l = new List<string>();
            foreach (string f in Directory.GetFiles(Ordner, "*.listen"))
            {
                string s = Path.GetFileNameWithoutExtension(f);
                try { Process.GetProcessById(int.Parse(s.Split('-')[0])); l.Add(s); }
                catch (ArgumentException) { File.Delete(f); }
            }
            return l;
        }

        /// <summary>Raises PostReceive for each complete new line of every mailbox and answers it.</summary>
        private void Abrufen()
        {
            if (bImAbruf) return;
            bImAbruf = true;
            try
            {
                foreach (string f in Directory.GetFiles(Ordner, "*.post"))
                {
                    dictGelesen.TryGetValue(f, out long ab);
                    byte[] b;
                    using (var fs = new FileStream(f, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    {
                        if (fs.Length < ab) ab = 0;
                        fs.Position = ab;
                        b = new byte[fs.Length - ab];
                        for (int n = 0, r; n < b.Length && (r = fs.Read(b, n, b.Length - n)) > 0; n += r) { }
                    }
                    int ende = Array.LastIndexOf(b, (byte)'\n');
                    if (ende < 0) continue;
                    dictGelesen[f] = ab + ende + 1;
                    foreach (string z in Encoding.UTF8.GetString(b, 0, ende).Split('\n')) Zustellen(z.Split('\t').Select(Dekodieren).ToArray());
                }
            }
            finally { bImAbruf = false; }
        }

        private void Zustellen(string[] f)
        {
            var eS = (enumPOST_SenderType)int.Parse(f[1]); string sS = f[2]; int lS = int.Parse(f[3]);
            var eR = (enumPOST_ReceiverType)int.Parse(f[4]); string sR = f[5]; int lR = int.Parse(f[6]);
            var eM = (enumPOST_MessageType)int.Parse(f[7]); int lM = int.Parse(f[8]); bool bNet = f[9] == "1";
            string sSrc = f[10], sIds = f[11]; object vTag = f[12]; var eA = (enumCLIP_StorageArea)int.Parse(f[13]);
            bool bSendBack = false;
            oEmpfaenger?.Invoke(ref eS, ref sS, ref lS, ref eR, ref sR, ref lR, ref eM, ref lM, ref bNet, ref sSrc, ref sIds, ref vTag, ref eA, ref bSendBack);
            string sAck = Path.Combine(Ordner, f[0] + "." + sIch + ".ack");
            File.WriteAllText(sAck + ".tmp", bSendBack ? "1" : "0");
            File.Move(sAck + ".tmp", sAck);
        }

        private static string Kodieren(string s) => s == null ? "\\0" : s.Replace("\\", "\\\\").Replace("\t", "\\t").Replace("\n", "\\n").Replace("\r", "\\r");

        private static string Dekodieren(string s) => s == "\\0" ? null :
            Regex.Replace(s, @"\\(.)", m => m.Groups[1].Value == "t" ? "\t" : m.Groups[1].Value == "n" ? "\n" : m.Groups[1].Value == "r" ? "\r" : m.Groups[1].Value);
    }
}
