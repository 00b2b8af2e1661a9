// Stand-in for bp_Clip of the maker's COM server bp_Runtime: a clipboard shared between the suite's programs.
// Each storage area is a file <temp>/aldetra-clip-<area>.txt holding sModul, sFile, sSQL, sIDList and sTag.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;

namespace bp_Runtime
{
    [ComImport, Guid("2ee71865-72f5-4fec-a96b-adafe1eb6920"), CoClass(typeof(bp_ClipClass))]
    public interface bp_Clip
    {
        string sModul { get; set; }
        string sFile { get; set; }
        string sSQL { get; set; }
        string sIDList { get; set; }
        string sTag { get; set; }
        void SetData(enumCLIP_StorageArea eArea);
        string GetData(enumCLIP_StorageArea eArea);
        void Clear(enumCLIP_DeleteArea eArea);
    }

    public class bp_ClipClass : bp_Clip
    {
        public string sModul { get; set; } = "";
        public string sFile { get; set; } = "";
        public string sSQL { get; set; } = "";
        public string sIDList { get; set; } = "";
        public string sTag { get; set; } = "";

        private static string Datei(int area) => Path.Combine(Path.GetTempPath(), "aldetra-clip-" + area + ".txt");

        public void SetData(enumCLIP_StorageArea eArea)
        {
            string[] werte = { sModul, sFile, sSQL, sIDList, sTag };
            File.WriteAllLines(Datei((int)eArea), werte.Select(s => (s ?? "").Replace("\\", "\\\\").Replace("\r", "\\r").Replace("\n", "\\n")), Encoding.UTF8);
        }

        /// <summary>Reads the area into the properties (all empty when the area is empty) and returns sModul.</summary>
        public string GetData(enumCLIP_StorageArea eArea)
        {
            string f = Datei((int)eArea);
            string[] w = File.Exists(f) ? File.ReadAllLines(f, Encoding.UTF8) : new string[0];
            string Wert(int i) => i < w.Length ? System.Text.RegularExpressions.Regex.Replace(w[i], @"\\(.)", m => m.Groups[1].Value == "r" ? "\r" : m.Groups[1].Value == "n" ? "\n" : m.Groups[1].Value) : "";
            sModul = Wert(0); sFile = Wert(1); sSQL = Wert(2); sIDList = Wert(3); sTag = Wert(4);
            return sModul;
        }

        public void Clear(enumCLIP_DeleteArea eArea) => File.Delete(Datei((int)eArea));
    }
}
