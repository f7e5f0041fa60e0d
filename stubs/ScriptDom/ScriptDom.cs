// Stand-in for Microsoft.Data.Schema.ScriptDom (the fragment and parse-error types of the T-SQL
// parser in the Visual Studio 2010 database tools, not served). The parsing itself is done by the
// served Microsoft.SqlServer.TransactSql.ScriptDom; see Sql.cs.
namespace Microsoft.Data.Schema.ScriptDom
{
    /// <summary>A piece of parsed script, located by its offset and length in the parsed text.</summary>
    public interface IScriptFragment
    {
        int StartOffset { get; }
        int FragmentLength { get; }
    }

    public class ParseError
    {
        public ParseError(int number, int offset, int line, int column, string message)
        {
            Number = number; Offset = offset; Line = line; Column = column; Message = message;
        }
        public int Number { get; }
        public int Offset { get; }
        public int Line { get; }
        public int Column { get; }
        public string Message { get; }
    }
}
