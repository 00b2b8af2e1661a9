// Stand-in for the maker's COM server bp_ADR_Import (address import): StartImport lets the user pick a
// tab-separated text file whose first line names ADR columns and inserts its rows into table ADR of the
// database at sDatei. Columns that ADR doesn't have are skipped, ID is given by the database, and a row
// without an AdrNr gets the next free one (MAX + 1).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using ComServers;
using Microsoft.Data.Sqlite;

namespace bp_ADR_Import
{
    public class clssADRImport
    {
        public void StartImport(string sDatei)
        {
            string sQuelldatei;
            using (var dlg = new OpenFileDialog { Title = "Adressen importieren", Filter = "Text mit Tabulatoren (*.txt;*.tab)|*.txt;*.tab|alle Dateien (*.*)|*.*" })
            {
                if (dlg.ShowDialog() != DialogResult.OK) return;
                sQuelldatei = dlg.FileName;
            }
            string[] zeilen = File.ReadAllLines(sQuelldatei, Encoding.UTF8);
            if (zeilen.Length == 0) return;
            int n = 0;
            using (SqliteConnection con = Hilfe.Oeffnen(sDatei))
            using (SqliteTransaction tr = con.BeginTransaction())
            {
                // declared type of each ADR column, by name without case
                var spalten = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                using (var cmd = new SqliteCommand("PRAGMA table_info(ADR)", con, tr))
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) spalten[r.GetString(1)] = r.GetString(2).ToUpperInvariant();
                string[] kopf = zeilen[0].Split('\t').Select(s => s.Trim()).ToArray();
                int[] idx = Enumerable.Range(0, kopf.Length).Where(i => spalten.ContainsKey(kopf[i]) && !kopf[i].Equals("ID", StringComparison.OrdinalIgnoreCase)
                    && !kopf[i].Equals("AdrNr", StringComparison.OrdinalIgnoreCase)).ToArray();
                int iNr = Array.FindIndex(kopf, k => k.Equals("AdrNr", StringComparison.OrdinalIgnoreCase));
                long nNaechste;
                using (var cmd = new SqliteCommand("SELECT IFNULL(MAX(AdrNr), 0) + 1 FROM ADR", con, tr)) nNaechste = Convert.ToInt64(cmd.ExecuteScalar());
                string sql = "INSERT INTO ADR (AdrNr" + string.Concat(idx.Select(i => ", [" + kopf[i] + "]")) + ") VALUES (@nr" + string.Concat(idx.Select(i => ", @p" + i)) + ")";
                foreach (string z in zeilen.Skip(1).Where(z => z.Trim() != ""))
                {
                    string[] w = z.Split('\t');
                    using (var cmd = new SqliteCommand(sql, con, tr))
                    {
                        string sNr = iNr >= 0 && iNr < w.Length ? w[iNr].Trim() : "";
                        if (!long.TryParse(sNr, out long nr)) nr = nNaechste;
                        nNaechste = Math.Max(nNaechste, nr + 1);
                        cmd.Parameters.AddWithValue("@nr", nr);
                        foreach (int i in idx)
                        {
                            string v = i < w.Length ? w[i] : "";
                            bool bText = spalten[kopf[i]].Contains("TEXT") || spalten[kopf[i]].Contains("CHAR") || spalten[kopf[i]].Contains("MEMO");
                            cmd.Parameters.AddWithValue("@p" + i, v == "" && !bText ? DBNull.Value : v);
                        }
                        cmd.ExecuteNonQuery();
                    }
                    n++;
                }
                tr.Commit();
            }
            MessageBox.Show(n + " Adressen importiert.", "Adressen importieren", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }
}
