// Stand-in for the maker's COM server bp_Restore (read a backup back): RestoreADR lets the user pick a backup
// file (from the folder "Sicherung" of the address folder) and copies it over the address database
// ADRESSEN.BP3DB of the suite's ini folder "Adressen", through SQLite's backup.
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ComServers;
using Microsoft.Data.Sqlite;

namespace bp_Restore
{
    [ComImport, Guid("76109205-f447-4a19-9fbc-2fdd978cac28"), CoClass(typeof(RestoreAppClass))]
    public interface RestoreApp
    {
        void RestoreADR();
    }

    public class RestoreAppClass : RestoreApp
    {
        public void RestoreADR()
        {
            string sZiel = Hilfe.WinPfad("Adressen") + "ADRESSEN.BP3DB";
            string sQuelle;
            using (var dlg = new OpenFileDialog { Title = "Datensicherung zurücklesen", InitialDirectory = Path.Combine(Path.GetDirectoryName(sZiel), "Sicherung"),
                Filter = "Adress-Datenbank (*.BP3DB)|*.BP3DB|alle Dateien (*.*)|*.*" })
            {
                if (dlg.ShowDialog() != DialogResult.OK) return;
                sQuelle = dlg.FileName;
            }
            using (SqliteConnection q = Hilfe.Oeffnen(sQuelle, SqliteOpenMode.ReadOnly), z = Hilfe.Oeffnen(sZiel, SqliteOpenMode.ReadWriteCreate))
                q.BackupDatabase(z);
            MessageBox.Show("Datensicherung zurückgelesen:\n" + sQuelle + "\n→ " + sZiel, "Datensicherung zurücklesen", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }
}
