// Stand-in for SQL Server (part of stubs/sqlserver): turns the T-SQL that the programs send into
// PostgreSQL, and puts the values of a parameterised call into the statement as literals.
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

static class Translate
{
	const RegexOptions I = RegexOptions.IgnoreCase;

	static readonly Regex DropIfExists = new Regex(
		@"if\s+exists\s*\(\s*select\s+\*\s+from\s+dbo\.sysobjects\s+where\s+id\s*=\s*object_id\s*\(\s*N?'[^']*'\s*\)\s+and\s+OBJECTPROPERTY\s*\(\s*id\s*,\s*N?'IsUserTable'\s*\)\s*=\s*1\s*\)\s*drop\s+table\s+", I);

	/// <summary>T-SQL → PostgreSQL. Identifiers fold as under Japanese_CI_AS (NFKC, lower case);
	/// string literals stay as they are.</summary>
	public static string ToPostgres(string sql)
	{
		sql = DropIfExists.Replace(sql, "drop table if exists ");
		if (Regex.IsMatch(sql, @"^\s*(--[^\n]*\n\s*)*create\s+table\b", I))
		{
			sql = Regex.Replace(sql, @"\s+COLLATE\s+\w+", "", I);
			sql = Regex.Replace(sql, @"\)\s*ON\s+\[?PRIMARY\]?", ")", I);
			sql = Regex.Replace(sql, @",\s*\)", ")");
			sql = Regex.Replace(sql, @"\[?\bn?char\b\]?\s*\((\d+)\)", "char($1)", I);
			sql = Regex.Replace(sql, @"\[?\bn?varchar\b\]?\s*\((\d+)\)", "varchar($1)", I);
			sql = Regex.Replace(sql, @"\[?\bint\b\]?", "integer", I);
			sql = Regex.Replace(sql, @"\[?\bmoney\b\]?", "numeric(19,4)", I);
			sql = Regex.Replace(sql, @"\[?\bdatetime\b\]?", "timestamp", I);
			sql = Regex.Replace(sql, @"\[?\bbit\b\]?", "smallint", I);
		}
		var sb = new StringBuilder();
		var plain = new StringBuilder();
		void Flush() { sb.Append(Fold(plain.ToString())); plain.Clear(); }
		for (int i = 0; i < sql.Length; i++)
		{
			char c = sql[i];
			if (c == '\'')
			{
				Flush();
				// N'…' is a plain literal here.
				int n = sb.Length;
				if (n > 0 && sb[n - 1] == 'n' && (n == 1 || !char.IsLetterOrDigit(sb[n - 2]) && sb[n - 2] != '_'))
					sb.Length = n - 1;
				int end = LiteralEnd(sql, i);
				sb.Append(sql, i, end - i);
				i = end - 1;
			}
			else if (c == '-' && i + 1 < sql.Length && sql[i + 1] == '-')
			{
				Flush();
				int end = sql.IndexOf('\n', i);
				if (end < 0) end = sql.Length;
				sb.Append(sql, i, end - i);
				i = end - 1;
			}
			else if (c == '[' || c == '"')
			{
				Flush();
				int end = sql.IndexOf(c == '[' ? ']' : '"', i + 1);
				if (end < 0) end = sql.Length;
				sb.Append('"').Append(Fold(sql.Substring(i + 1, end - i - 1)).Replace("\"", "\"\"")).Append('"');
				i = end;
			}
			else plain.Append(c);
		}
		Flush();
		return Regex.Replace(sb.ToString(), @"(?<![\w""])(""dbo""|dbo)\.", "");
	}

	/// <summary>The index just past the literal that starts at i ('' stands for one quote).</summary>
	static int LiteralEnd(string sql, int i)
	{
		int j = i + 1;
		while (j < sql.Length)
		{
			if (sql[j] == '\'')
			{
				if (j + 1 < sql.Length && sql[j + 1] == '\'') { j += 2; continue; }
				return j + 1;
			}
			j++;
		}
		return sql.Length;
	}

	public static string Fold(string s) => s.Normalize(NormalizationForm.FormKC).ToLowerInvariant();

	/// <summary>Puts each @name of values into the statement as a literal, outside string literals.</summary>
	public static string Bind(string sql, IDictionary<string, object> values)
	{
		var sb = new StringBuilder();
		for (int i = 0; i < sql.Length; i++)
		{
			char c = sql[i];
			if (c == '\'')
			{
				int end = LiteralEnd(sql, i);
				sb.Append(sql, i, end - i);
				i = end - 1;
			}
			else if (c == '@')
			{
				int j = i + 1;
				while (j < sql.Length && (char.IsLetterOrDigit(sql[j]) || sql[j] == '_')) j++;
				string name = sql.Substring(i + 1, j - i - 1);
				if (values.TryGetValue(name.ToLowerInvariant(), out object v)) { sb.Append(Literal(v)); i = j - 1; }
				else sb.Append(c);
			}
			else sb.Append(c);
		}
		return sb.ToString();
	}

	public static string Literal(object v) => v switch
	{
		null or DBNull => "NULL",
		string s => "'" + s.Replace("'", "''") + "'",
		bool b => b ? "1" : "0",
		DateTime d => "'" + d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) + "'",
		byte[] bytes => "'\\x" + Convert.ToHexString(bytes) + "'::bytea",
		IFormattable f => f.ToString(null, CultureInfo.InvariantCulture),
		_ => "'" + v.ToString().Replace("'", "''") + "'",
	};
}
