// Stand-in for the maker's COM server bp_AdrKatWahl (pick a category): Show lists the main and sub categories
// of table KAT (KAT_HauptKategorie, KAT_UnterKategorie) of the address database IN_FulldatabaseName as a tree
// (the main category "LB" only with MitLBs); OK takes the selected node, or a new name typed below it (a sub
// category of the selected main category, else a new main category, which sets KatTreeChanged).
using System;
using System.Linq;
using System.Windows.Forms;
using ComServers;
using Microsoft.Data.Sqlite;

namespace bp_AdrKatWahl
{
    public class clsKatTree
    {
        public string Hauptkategorie { get; set; } = "";
        public string Unterkategorie { get; set; } = "";
        public string IN_FulldatabaseName { get; set; } = "";
        public bool MitLBs { get; set; }
        public bool KatTreeChanged { get; private set; }

        public bool Show()
        {
            using (var frm = new Form { Text = "Kategorie wählen", Width = 360, Height = 460, StartPosition = FormStartPosition.CenterScreen, MinimizeBox = false, MaximizeBox = false, ShowInTaskbar = false })
            {
                var baum = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
                using (SqliteConnection con = Hilfe.Oeffnen(IN_FulldatabaseName, SqliteOpenMode.ReadOnly))
                using (var cmd = new SqliteCommand("SELECT DISTINCT KAT_HauptKategorie, IFNULL(KAT_UnterKategorie, '') FROM KAT WHERE IFNULL(KAT_HauptKategorie, '') <> '' ORDER BY 1, 2", con))
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                    {
                        string h = r.GetString(0), u = r.GetString(1);
                        if (h == "LB" && !MitLBs) continue;
                        TreeNode n = baum.Nodes[h] ?? baum.Nodes.Add(h, h);
                        if (u != "") n.Nodes.Add(u, u);
                    }
                var txtNeu = new TextBox { Dock = DockStyle.Bottom };
                var lbl = new Label { Dock = DockStyle.Bottom, Text = "Neue Kategorie (unter der gewählten Hauptkategorie):", AutoSize = true };
                var leiste = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, AutoSize = true };
                var btnAbbruch = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel };
                var btnOk = new Button { Text = "OK", DialogResult = DialogResult.OK };
                leiste.Controls.AddRange(new Control[] { btnAbbruch, btnOk });
                frm.Controls.AddRange(new Control[] { baum, lbl, txtNeu, leiste });
                frm.AcceptButton = btnOk;
                frm.CancelButton = btnAbbruch;
                baum.DoubleClick += (s, e) => { if (baum.SelectedNode != null) frm.DialogResult = DialogResult.OK; };
                TreeNode sel = null;
                frm.FormClosing += (s, e) => sel = baum.SelectedNode; // Mono forgets it once the window is gone
                if (frm.ShowDialog() != DialogResult.OK) return false;

                TreeNode haupt = sel?.Parent ?? sel;
                string neu = txtNeu.Text.Trim();
                if (neu != "")
                {
                    Hauptkategorie = haupt == null ? neu : haupt.Text;
                    Unterkategorie = haupt == null ? "" : neu;
                    KatTreeChanged = true;
                }
                else if (sel != null)
                {
                    Hauptkategorie = haupt.Text;
                    Unterkategorie = sel.Parent == null ? "" : sel.Text;
                }
                return Hauptkategorie != "";
            }
        }
    }
}
