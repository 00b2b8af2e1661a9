// Stand-in for the maker's COM server bp_Export7 (grid export): ShowExport writes the grid saved as
// tab-separated text (sFlexTempName, first line the column headers) to sDefaultSavePath + sSaveAsFilename,
// without the columns named after "EXCLUDEFELDER:" in sExportFormat (";"-separated) and without header-less
// columns; when sSelectedRows lists row numbers ("3;7;"), only the header and those rows.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using ComServers;

namespace bp_Export7
{
    [ComImport, Guid("0df108c7-02b6-4886-920e-9c73ee26c7b1"), CoClass(typeof(bp_ExportClsClass))]
    public interface bp_ExportCls
    {
        string sSelectedRows { get; set; }
        string sExportFormat { get; set; }
        string sDefaultSavePath { get; set; }
        string sSaveAsFilename { get; set; }
        string sFlexTempName { get; set; }
        bool bExcelExport { get; set; }
        void ShowExport(object oOwner);
    }

    public class bp_ExportClsClass : bp_ExportCls
    {
        public string sSelectedRows { get; set; } = "";
        public string sExportFormat { get; set; } = "";
        public string sDefaultSavePath { get; set; } = "";
        public string sSaveAsFilename { get; set; } = "";
        public string sFlexTempName { get; set; } = "";
        /// <summary>Excel isn't there: the export is always the text file.</summary>
        public bool bExcelExport { get; set; }

        public void ShowExport(object oOwner)
        {
            string[] zeilen = File.ReadAllLines(Hilfe.Pfad(sFlexTempName), Encoding.Default);
            if (zeilen.Length == 0) return;
            string sAus = (sExportFormat ?? "").Trim();
            string[] aus = sAus.StartsWith("EXCLUDEFELDER:", StringComparison.OrdinalIgnoreCase) ? sAus.Substring(14).Split(';') : new string[0];
            string[] kopf = zeilen[0].Split('\t');
            int[] spalten = Enumerable.Range(0, kopf.Length).Where(i => kopf[i].Trim() != "" && !aus.Contains(kopf[i].Trim(), StringComparer.OrdinalIgnoreCase)).ToArray();
            int[] auswahl = (sSelectedRows ?? "").Split(';').Where(s => s.Trim() != "").Select(int.Parse).ToArray();
            var zeilenNr = auswahl.Length == 0 ? Enumerable.Range(0, zeilen.Length) : new[] { 0 }.Concat(auswahl.Where(i => i > 0 && i < zeilen.Length));
            string sZiel = Path.Combine(Hilfe.Pfad(sDefaultSavePath), sSaveAsFilename);
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(sZiel)));
            File.WriteAllLines(sZiel, zeilenNr.Select(i => { string[] w = zeilen[i].Split('\t'); return string.Join("\t", spalten.Select(c => c < w.Length ? w[c] : "")); }), Encoding.Default);
            MessageBox.Show(oOwner as IWin32Window, "Exportiert: " + sZiel, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }
}
