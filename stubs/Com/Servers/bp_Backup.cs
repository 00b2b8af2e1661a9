// Stand-in for the maker's COM server bp_Backup (database backup): Backup writes a copy of the database file
// into the folder "Sicherung" beside it, named <file>_<yyyyMMdd_HHmmss><ext>, through SQLite's backup.
using System;
using System.IO;
using System.Windows.Forms;
using ComServers;
using Microsoft.Data.Sqlite;

namespace bp_Backup
{
    public class BackupApp
    {
        /// <summary>The backup file written by the last Backup; "" when none was written.</summary>
        public string DateiNameSicherung { get; private set; } = "";

        /// <summary>nAction (the caller's subcodes for the kind of backup) doesn't change anything here.</summary>
        public void Backup(int nAction, string sDatei)
        {
            DateiNameSicherung = "";
            string sQuelle = Hilfe.Pfad(sDatei);
            if (!File.Exists(sQuelle))
            {
                MessageBox.Show("Datei nicht gefunden: " + sQuelle, "Datensicherung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            string sZiel = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(sQuelle)), "Sicherung",
                Path.GetFileNameWithoutExtension(sQuelle) + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss") + Path.GetExtension(sQuelle));
            Directory.CreateDirectory(Path.GetDirectoryName(sZiel));
            using (SqliteConnection q = Hilfe.Oeffnen(sQuelle, SqliteOpenMode.ReadOnly), z = Hilfe.Oeffnen(sZiel, SqliteOpenMode.ReadWriteCreate))
                q.BackupDatabase(z);
            DateiNameSicherung = sZiel;
        }
    }
}
