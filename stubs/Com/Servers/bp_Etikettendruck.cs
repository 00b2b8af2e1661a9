// Stand-in for the maker's COM server bp_Etikettendruck (label printing): StartEtikettendruck prints the
// addresses of IDList ("adrId;sbId" pairs separated by Chr(158)) of table ADR in DB_Source as address labels
// (Name1, Name2, "z. Hd." contact person, Strasse, PLZ Ort; 3 x 8 on A4) through a print preview, ordered by
// the columns of sOrderField ("Col1,Col2").
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;
using ComServers;
using Microsoft.Data.Sqlite;

namespace bp_Etikettendruck
{
    /// <summary>
    /// Looks up each "id;sb" pair of IDList in ADR, left-joined with SB, and sorts the rows once
    /// per sOrderField column, last column first, so the stable sorts leave the first column as the
    /// main order, with numbers before text. Etikett turns each row into its non-empty lines. The
    /// preview lays out 24 labels per page, and BeginPrint resets the counter so each print run
    /// starts again at the first label.
    /// </summary>
    public class clssEtikettendruck
    {
        public string IDList { get; set; } = "";
        public string DB_Source { get; set; } = "";
        public string sOrderField { get; set; } = "";

        public void StartEtikettendruck()
        {
            var zeilen = new List<Dictionary<string, object>>();
            using (SqliteConnection con = Hilfe.Oeffnen(DB_Source, SqliteOpenMode.ReadOnly))
                foreach (string paar in (IDList ?? "").Split(Microsoft.VisualBasic.Strings.Chr(158)).Where(s => s.Trim() != "")) // the caller's Chr(158): ANSI code page
                {
                    string[] t = paar.Split(';');
                    using (var cmd = new SqliteCommand("SELECT ADR.*, SB.SB_Titel, SB.SB_Name FROM ADR LEFT JOIN SB ON SB.SB_ID = @sb WHERE ADR.ID = @id", con))
                    {
                        cmd.Parameters.AddWithValue("@id", long.Parse(t[0]));
                        cmd.Parameters.AddWithValue("@sb", t.Length > 1 && long.TryParse(t[1], out long sb) ? sb : 0);
                        using (var r = cmd.ExecuteReader())
                            while (r.Read())
                                zeilen.Add(Enumerable.Range(0, r.FieldCount).ToDictionary(i => r.GetName(i), i => r.GetValue(i), StringComparer.OrdinalIgnoreCase));
                    }
                }
            foreach (string feld in (sOrderField ?? "").Split(',').Select(s => s.Trim().Split(' ')[0].Trim('[', ']')).Where(s => s != "").Reverse())
                zeilen = zeilen.OrderBy(z => z.TryGetValue(feld, out object v) ? v : "", Comparer<object>.Create((a, c) => a is long || a is double ? (c is long || c is double ?
                    Convert.ToDouble(a).CompareTo(Convert.ToDouble(c)) : -1) : c is long || c is double ? 1 : string.Compare(Convert.ToString(a), Convert.ToString(c), StringComparison.CurrentCultureIgnoreCase))).ToList();
            List<string> etiketten = zeilen.Select(Etikett).ToList();
            if (etiketten.Count == 0) return;

            int nNaechstes = 0;
            using (var doc = new PrintDocument { DocumentName = "Etiketten" })
            using (var font = new Font("Arial", 10f))
            using (var dlg = new PrintPreviewDialog { Document = doc, Width = 800, Height = 900 })
            {
                doc.BeginPrint += (s, e) => nNaechstes = 0;
                doc.PrintPage += (s, e) =>
                {
                    // 3 columns x 8 rows of 70 x 37 mm labels (hundredths of an inch)
                    float b = 70 / 25.4f * 100, h = 37 / 25.4f * 100;
                    for (int i = 0; i < 24 && nNaechstes < etiketten.Count; i++, nNaechstes++)
                        e.Graphics.DrawString(etiketten[nNaechstes], font, Brushes.Black, new RectangleF(i % 3 * b + 20, i / 3 * h + 25, b - 30, h - 30));
                    e.HasMorePages = nNaechstes < etiketten.Count;
                };
                dlg.ShowDialog();
            }
        }

        private static string Etikett(Dictionary<string, object> z)
        {
            string W(string k) => z.TryGetValue(k, out object v) ? Convert.ToString(v).Trim() : "";
            string sb = (W("SB_Titel") + " " + W("SB_Name")).Trim();
            return string.Join("\n", new[] { W("Name1"), W("Name2"), sb == "" ? "" : "z. Hd. " + sb, W("Strasse"), (W("PLZ") + " " + W("Ort")).Trim() }.Where(s => s != ""));
        }
    }
}
