/*
 * Each call opens its own connection and closes it when done. Exec returns the affected-row count,
 * and Rows reads every row into an object array before the connection closes. Both go through
 * Command, which opens the connection and binds the extra values.
 */
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Helpers
{
	/// <summary>The velrero database as the programs reach it: through SqlClient and the stand-in.</summary>
	public static class Db
	{
		public const string Connection = "Data Source=(local);Initial Catalog=velrero;User ID=sa;Password=test;";

		public static int Exec(string sql, params object[] values)
		{
			using (var con = new SqlConnection(Connection))
			using (SqlCommand cmd = Command(con, sql, values))
				return cmd.ExecuteNonQuery();
		}

		public static List<object[]> Rows(string sql, params object[] values)
		{
			var rows = new List<object[]>();
			using (var con = new SqlConnection(Connection))
			using (SqlCommand cmd = Command(con, sql, values))
			using (SqlDataReader r = cmd.ExecuteReader())
				while (r.Read())
				{
					var row = new object[r.FieldCount];
					r.GetValues(row);
					rows.Add(row);
				}
			return rows;
		}

		private static SqlCommand Command(SqlConnection con, string sql, object[] values)
		{
			con.Open();
			SqlCommand cmd = con.CreateCommand();
			cmd.CommandText = sql;
			// Parameters are named by position, so values[0] becomes @p0 and values[1] becomes
			// @p1. For example, Exec("UPDATE システム set SMTP = @p0", address) binds address as @p0.
			for (int i = 0; i < values.Length; i++)
				cmd.Parameters.AddWithValue("@p" + i, values[i]);
			return cmd;
		}
	}
}
