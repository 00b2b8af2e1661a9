// Helpers of the stand-ins in this assembly (not a stood-in library itself): folders from the suite's ini file,
// Windows-style paths on Linux, SQLite connections to the database files.
using System;
using System.IO;
using System.Linq;
using Microsoft.Data.Sqlite;

namespace ComServers
{
    internal static class Hilfe
    {
        /// <summary>A path written the Windows way, usable here.</summary>
        internal static string Pfad(string s) => s == null || Path.DirectorySeparatorChar != '/' ? s : s.Replace('\\', '/');

        /// <summary>Folder of key parKey in section [Pfade] of the ini (ALDETRA_INI), relative to the ini's folder, with a trailing separator.</summary>
        internal static string WinPfad(string parKey)
        {
            string ini = Environment.GetEnvironmentVariable("ALDETRA_INI");
            if (string.IsNullOrEmpty(ini)) ini = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AldeTra.ini");
            ini = Path.GetFullPath(ini);
            bool drin = false;
            foreach (string z in File.Exists(ini) ? File.ReadAllLines(ini) : new string[0])
            {
                string t = z.Trim();
                if (t.StartsWith("[")) drin = string.Equals(t.Trim('[', ']', ' '), "Pfade", StringComparison.OrdinalIgnoreCase);
                else if (drin && t.Contains('=') && string.Equals(t.Split('=')[0].Trim(), parKey, StringComparison.OrdinalIgnoreCase))
                {
                    string v = Pfad(t.Substring(t.IndexOf('=') + 1).Trim().Trim('"'));
                    v = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(ini), v));
                    return v.EndsWith(Path.DirectorySeparatorChar.ToString()) ? v : v + Path.DirectorySeparatorChar;
                }
            }
            return "";
        }

        /// <summary>An open connection to the SQLite file at the database path (not pooled, so the file is free after Dispose).</summary>
        internal static SqliteConnection Oeffnen(string parDatei, SqliteOpenMode parMode = SqliteOpenMode.ReadWrite)
        {
            var con = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = Pfad(parDatei), Pooling = false, Mode = parMode }.ToString());
            con.Open();
            return con;
        }
    }
}
