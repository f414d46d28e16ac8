// Stands in for ADODB (ActiveX Data Objects) and SQL Server: ADODB.Command with its parameters;
// stored procedures run as the MariaDB versions in Procedures.cs or as CALL.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using MySqlConnector;

namespace ADODB
{
    public class Command
    {
        /// <summary>An ADODB.Connection, or a connection string.</summary>
        public object ActiveConnection { get; set; }
        public string CommandText { get; set; } = "";
        public CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdUnspecified;
        public int CommandTimeout { get; set; } = 30;
        public Parameters Parameters { get; } = new Parameters();

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty,
            ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
        {
            return new Parameter { Name = Name, Type = Type, Direction = Direction, Size = Size, Value = Value ?? DBNull.Value };
        }

        public Recordset Execute() { object ra; return Execute(out ra, null, -1); }
        public Recordset Execute(out object RecordsAffected) { return Execute(out RecordsAffected, null, -1); }
        public Recordset Execute(out object RecordsAffected, ref object Parameters, int Options = -1) { return Execute(out RecordsAffected, Parameters, Options); }
        public Recordset Execute(out object RecordsAffected, object Parameters, int Options)
        {
            if (Parameters is Array values)
                for (int i = 0; i < values.Length && i < this.Parameters.Count; i++) this.Parameters[i].Value = values.GetValue(i);
            var sets = Run(out int affected);
            RecordsAffected = affected;
            var rs = new Recordset();
            rs.Attach(Recordset.Resolve(ActiveConnection), CommandText, sets, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);
            return rs;
        }

        /// <summary>A stored procedure runs as Procedures has it; text takes its parameters for the ? marks.</summary>
        internal List<Rowset> Run(out int affected)
        {
            var c = Recordset.Resolve(ActiveConnection);
            c.RequireOpen();
            if (CommandType == CommandTypeEnum.adCmdStoredProc) return Procedures.Run(c, CommandText, Parameters.List, out affected);
            string text = CommandType == CommandTypeEnum.adCmdTable ? "SELECT * FROM [" + CommandText + "]" : CommandText;
            var args = new List<MySqlParameter>();
            if (Parameters.Count > 0)
                text = string.Concat(Sql.Lex(text).Select(t =>
                {
                    if (t.Kind != Sql.K.Op || t.Text != "?") return t.Kind == Sql.K.Ident ? "[" + t.Text.Replace("]", "]]") + "]" : t.Text;
                    string name = "@p" + args.Count;
                    args.Add(new MySqlParameter(name, (object)Parameters[args.Count].Value ?? DBNull.Value));
                    return name;
                }));
            return c.Run(text, args, false, out affected);
        }
    }

    /// <summary>The interop's coclass name for Command.</summary>
    public class CommandClass : Command { }

    public class Parameter
    {
        public string Name { get; set; } = "";
        public DataTypeEnum Type { get; set; }
        public ParameterDirectionEnum Direction { get; set; } = ParameterDirectionEnum.adParamInput;
        public int Size { get; set; }
        /// <summary>Late-bound like COM's VARIANT.</summary>
        public dynamic Value { get; set; } = DBNull.Value;
    }

    public class Parameters : IEnumerable
    {
        internal readonly List<Parameter> List = new List<Parameter>();
        public int Count { get { return List.Count; } }
        public void Append(object Object) { List.Add((Parameter)Object); }
        public void Delete(object Index) { List.Remove(this[Index]); }
        public Parameter this[object Index]
        {
            get
            {
                if (Index is string name)
                {
                    var p = List.Find(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
                    if (p == null) throw Err.Make(-2146825023, "Item cannot be found in the collection corresponding to the requested name or ordinal.");
                    return p;
                }
                return List[Convert.ToInt32(Index)];
            }
        }
        public IEnumerator GetEnumerator() { return List.GetEnumerator(); }
    }

    /// <summary>The parameter type the code names but never uses (ViewStructure.vb).</summary>
    public class Stream { }
}
