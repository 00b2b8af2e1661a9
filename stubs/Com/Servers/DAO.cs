// Stand-in for the type library DAO (Microsoft's Data Access Objects for Access files): only the types the
// Access-only branch of the callers names. Access files don't exist here (the databases are SQLite), so
// opening one throws.
using System;

namespace DAO
{
    public enum DataTypeEnum { dbText = 10 }

    public class DBEngine
    {
        public Database OpenDatabase(string Name) => throw new NotSupportedException("Access only");
    }

    public interface Database
    {
        TableDefs TableDefs { get; }
        void Close();
    }

    public interface TableDefs { TableDef this[object Item] { get; } }

    public interface TableDef { Fields Fields { get; } }

    public interface Fields { Field this[object Item] { get; } }

    public interface Field
    {
        Properties Properties { get; }
        Property CreateProperty(object Name, object Type, object Value);
    }

    public interface Properties
    {
        Property this[object Item] { get; }
        void Delete(string Name);
        void Append(object Object);
    }

    public interface Property { object Value { get; set; } }
}
