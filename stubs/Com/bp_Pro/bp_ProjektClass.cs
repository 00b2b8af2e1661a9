// Stand-in for the ActiveX control bp_Projekt of the type library bp_Pro (a COM server that can't run here):
// lists the projects of the project database (table Projekt of the SQLite file at Datenbank), lets the user
// pick one and save its number and name, and raises the control's events for these actions.
using System;
using System.Windows.Forms;
using Microsoft.Data.Sqlite;

namespace bp_Pro
{
    public delegate void __bp_Projekt_ChangeEventHandler(ref int lProjID);
    public delegate void __bp_Projekt_ProjektSavedEventHandler(ref int lId, ref string sProNr, ref string sProBez, ref bool bNeu, ref bool bNrChanged, ref bool bBezChanged, ref bool bGroesseChanged, ref string sD);
    public delegate void __bp_Projekt_ErrorEventHandler(ref object oErr);
    public delegate void __bp_Projekt_KeyPressEventHandler(ref short keyAscii);
    public delegate void __bp_Projekt_MouseEventHandler(ref short button, ref short shift, ref float x, ref float y);

    public class bp_ProjektClass : UserControl
    {
        public event __bp_Projekt_ChangeEventHandler Change;
        public event __bp_Projekt_ProjektSavedEventHandler ProjektSaved;
        public event __bp_Projekt_ErrorEventHandler ErrorLoad, ErrorSave;
        /// <summary>
        /// These hide the KeyPress, MouseDown, MouseMove and MouseUp events that UserControl
        /// inherits from Control, and they use VB-style ref arguments instead of sender and event
        /// args. Code that holds the control as a Control or UserControl subscribes to the
        /// inherited WinForms events, not these. These events are raised only for keys and mouse
        /// actions on the project list. A KeyPress handler that sets keyAscii to 0 swallows the
        /// key.
        /// </summary>
        public new event __bp_Projekt_KeyPressEventHandler KeyPress;
        public new event __bp_Projekt_MouseEventHandler MouseDown, MouseMove, MouseUp;

        class Projekt
        {
            public int ID; public string ProNr, ProBez;
            public override string ToString() => ProNr + "  " + ProBez;
        }

        readonly ListBox lst = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        readonly TextBox txtNr = new TextBox { Dock = DockStyle.Left, Width = 90 }, txtBez = new TextBox { Dock = DockStyle.Fill };
        readonly Button btnSave = new Button { Dock = DockStyle.Right, Text = "Speichern" };
        string db;
        int lastId;

        public bp_ProjektClass()
        {
            var unten = new Panel { Dock = DockStyle.Bottom, Height = 26 };
            unten.Controls.AddRange(new Control[] { txtBez, txtNr, btnSave });
            Controls.AddRange(new Control[] { lst, unten });
            lst.SelectedIndexChanged += lst_SelectedIndexChanged;
            btnSave.Click += btnSave_Click;
            lst.KeyPress += (s, e) => { short k = (short)e.KeyChar; KeyPress?.Invoke(ref k); e.KeyChar = (char)k; e.Handled = k == 0; };
            lst.MouseDown += (s, e) => Maus(MouseDown, e);
            lst.MouseMove += (s, e) => Maus(MouseMove, e);
            lst.MouseUp += (s, e) => Maus(MouseUp, e);
        }

        // The project database; setting it (re)loads the list.
        public string Datenbank
        {
            get => db;
            set { db = value; Laden(); }
        }

        SqliteConnection Open()
        {
            var con = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = db, Mode = SqliteOpenMode.ReadWrite }.ToString());
            con.Open();
            return con;
        }

        void Laden()
        {
            lst.Items.Clear();
            lastId = 0;
            try
            {
                using (var con = Open())
                using (var cmd = new SqliteCommand("SELECT ID, ProNr, Probez FROM Projekt ORDER BY ProNr", con))
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                        lst.Items.Add(new Projekt { ID = r.GetInt32(0), ProNr = r.IsDBNull(1) ? "" : r.GetString(1), ProBez = r.IsDBNull(2) ? "" : r.GetString(2) });
            }
            catch (Exception ex) { object o = ex; ErrorLoad?.Invoke(ref o); }
        }

        void lst_SelectedIndexChanged(object sender, EventArgs e)
        {
            var p = lst.SelectedItem as Projekt;
            if (p == null || p.ID == lastId) return;
            lastId = p.ID;
            txtNr.Text = p.ProNr;
            txtBez.Text = p.ProBez;
            int id = p.ID;
            Change?.Invoke(ref id);
        }

        void btnSave_Click(object sender, EventArgs e)
        {
            var p = lst.SelectedItem as Projekt;
            if (p == null) return;
            bool neu = false, nrChanged = txtNr.Text != p.ProNr, bezChanged = txtBez.Text != p.ProBez, groesseChanged = false;
            try
            {
                using (var con = Open())
                using (var cmd = new SqliteCommand("UPDATE Projekt SET ProNr = $nr, Probez = $bez WHERE ID = $id", con))
                {
                    cmd.Parameters.AddWithValue("$nr", txtNr.Text);
                    cmd.Parameters.AddWithValue("$bez", txtBez.Text);
                    cmd.Parameters.AddWithValue("$id", p.ID);
                    cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex) { object o = ex; ErrorSave?.Invoke(ref o); return; }
            p.ProNr = txtNr.Text;
            p.ProBez = txtBez.Text;
            lst.Items[lst.SelectedIndex] = p;
            int id = p.ID;
            string nr = p.ProNr, bez = p.ProBez, d = "";
            ProjektSaved?.Invoke(ref id, ref nr, ref bez, ref neu, ref nrChanged, ref bezChanged, ref groesseChanged, ref d);
        }

        // VB codes: button 1 left, 2 right, 4 middle; shift 1 Shift, 2 Ctrl, 4 Alt.
        static void Maus(__bp_Projekt_MouseEventHandler h, MouseEventArgs e)
        {
            if (h == null) return;
            Keys m = ModifierKeys;
            short b = (short)(((e.Button & MouseButtons.Left) != 0 ? 1 : 0) | ((e.Button & MouseButtons.Right) != 0 ? 2 : 0) | ((e.Button & MouseButtons.Middle) != 0 ? 4 : 0));
            short sh = (short)(((m & Keys.Shift) != 0 ? 1 : 0) | ((m & Keys.Control) != 0 ? 2 : 0) | ((m & Keys.Alt) != 0 ? 4 : 0));
            float x = e.X, y = e.Y;
            h(ref b, ref sh, ref x, ref y);
        }
    }
}
