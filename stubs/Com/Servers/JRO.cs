// Stand-in for the type library JRO (Jet Replication Objects, compacts Access files): Access files don't exist
// here (the databases are SQLite), so CompactDatabase throws.
using System;
using System.Runtime.InteropServices;

namespace JRO
{
    [ComImport, Guid("6288eeed-43e1-4a26-afd0-2b7be6043c29"), CoClass(typeof(JetEngineClass))]
    public interface JetEngine
    {
        void CompactDatabase(string SourceConnection, string Destconnection);
    }

    public class JetEngineClass : JetEngine
    {
        public void CompactDatabase(string SourceConnection, string Destconnection) => throw new NotSupportedException("Access only");
    }
}
