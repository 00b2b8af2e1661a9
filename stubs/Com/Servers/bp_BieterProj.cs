// Stand-in for the maker's COM server bp_BieterProj (order sums of bidders per project), created late-bound by
// its ProgID: StartBieterProjSum sums Aufsumme of the LVs (LVAdr → LVHeader → Projekt of the project database
// PROJEKT.BP3DB in the suite's ini folder "PROJEKT") of the addresses in sAdrIds, per project, and shows the sums.
// bBeauftragt: only the contracts (the address is the LV's contractor: LVHeader.AuftragnehmerId = its BieterID); sProjIds: only these project IDs.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using ComServers;
using Microsoft.Data.Sqlite;

namespace bp_BieterProj
{
    [ComVisible(true), ProgId("bp_BieterProj.clsBieterProj")]
    public class clsBieterProj
    {
        public string sAdrIds { get; set; } = "";
        public string sProjIds { get; set; } = "";
        public string sSuchname { get; set; } = "";
        public bool bBeauftragt { get; set; }
        /// <summary>Set by the callers from the estimating program; it changes nothing here.</summary>
        public bool bFromEasykalk { get; set; }

        public void StartBieterProjSum(string sParameter)
        {
            string sDb = Hilfe.WinPfad("PROJEKT") + "PROJEKT.BP3DB";
            if (!File.Exists(sDb))
            {
                MessageBox.Show("Projektdatenbank nicht gefunden: " + sDb, "Auftragssummen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            char[] trenner = { ',', ';', (char)158 };
            var sb = new StringBuilder();
            decimal summe = 0;
            using (SqliteConnection con = Hilfe.Oeffnen(sDb, SqliteOpenMode.ReadOnly))
            using (var cmd = con.CreateCommand())
            {
                string In(string s, string p) => string.Join(", ", s.Split(trenner, StringSplitOptions.RemoveEmptyEntries).Select((v, i) =>
                    { cmd.Parameters.AddWithValue(p + i, long.Parse(v.Trim())); return p + i; }));
                string sAdr = In(sAdrIds ?? "", "@a"), sPro = In(sProjIds ?? "", "@p");
                if (sAdr == "") return;
                cmd.CommandText = "SELECT Projekt.ProNr, SUM(Aufsumme) FROM LVAdr INNER JOIN LVHeader ON LVHeader.ID = LVAdr.LVID INNER JOIN Projekt ON Projekt.ID = LVHeader.ProjektID" +
                    " WHERE LVAdr.AdrID IN (" + sAdr + ")" + (sPro == "" ? "" : " AND Projekt.ID IN (" + sPro + ")") + (bBeauftragt ? " AND LVHeader.AuftragnehmerId = LVAdr.BieterID" : "") +
                    " GROUP BY Projekt.ProNr ORDER BY Projekt.ProNr";
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                    {
                        decimal d = r.IsDBNull(1) ? 0 : Convert.ToDecimal(r.GetValue(1));
                        summe += d;
                        sb.AppendLine(Convert.ToString(r.GetValue(0)) + "\t" + d.ToString("N2"));
                    }
            }
            MessageBox.Show((sb.Length == 0 ? "Keine Aufträge.\n" : sb.ToString()) + "\nSumme\t" + summe.ToString("N2"), "Auftragssummen " + sSuchname, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }
}
