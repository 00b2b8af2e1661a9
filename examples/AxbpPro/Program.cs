// Example: hosts the bp_Pro project control (Axbp_Pro.Axbp_Projekt) on a form and prints what its Change and
// ProjektSaved events carry. Argument: the project database (SQLite file with table Projekt).
using System;
using System.Windows.Forms;
using Axbp_Pro;

static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        var ax = new Axbp_Projekt { Dock = DockStyle.Fill };
        ax.BeginInit();
        var frm = new Form { Text = "Axbp_Projekt", Width = 420, Height = 300 };
        frm.Controls.Add(ax);
        ax.EndInit();
        ax.Change += (s, e) => Console.WriteLine("Change: lProjID=" + e.lProjID);
        ax.ProjektSaved += (s, e) => Console.WriteLine($"ProjektSaved: lId={e.lId} sProNr={e.sProNr} sProBez={e.sProBez} bNeu={e.bNeu} bNrChanged={e.bNrChanged} bBezChanged={e.bBezChanged} bGroesseChanged={e.bGroesseChanged} sD={e.sD}");
        ax.ErrorLoad += (s, e) => Console.WriteLine("ErrorLoad: " + ((Exception)e.oErr).Message);
        ax.Datenbank = args[0];
        Application.Run(frm);
    }
}
