// Stand-in for SQL Server: a TDS 7.4 server for System.Data.SqlClient that runs the statements on
// PostgreSQL (database velrero, through Npgsql). It answers PRELOGIN (no encryption), LOGIN7 (any
// login), SQL batches and RPC sp_executesql, and returns rows typed as SQL Server would.
// Settings (environment): TDS_ADDRESS (127.0.0.1), TDS_PORT (1433), PG_CONNECTION (the local
// socket, database velrero, the current user).
//   dotnet sqlserver.dll                 serve
//   dotnet sqlserver.dll --setup FILE    create the database when it is missing and run FILE's
//                                        T-SQL batches (split at GO lines) through the translation
using System.Net;
using System.Net.Sockets;
using System.Text;
using Npgsql;

static class Program
{
	static string Setting(string name, string fallback) => Environment.GetEnvironmentVariable(name) is { Length: > 0 } v ? v : fallback;

	static readonly string PgConnection = Setting("PG_CONNECTION",
		"Host=/var/run/postgresql;Database=velrero;Username=" + Environment.UserName + ";Pooling=false");

	static async Task<int> Main(string[] args)
	{
		if (args.Length == 2 && args[0] == "--setup")
			return Setup(args[1]);
		var listener = new TcpListener(IPAddress.Parse(Setting("TDS_ADDRESS", "127.0.0.1")), int.Parse(Setting("TDS_PORT", "1433")));
		listener.Start();
		Console.WriteLine("SQL Server stand-in listening on " + listener.LocalEndpoint);
		while (true)
		{
			TcpClient client = await listener.AcceptTcpClientAsync();
			_ = Task.Run(() =>
			{
				try { new Session(client.GetStream(), PgConnection).Run(); }
				catch (Exception e) when (e is IOException or EndOfStreamException or SocketException) { }
				catch (Exception e) { Console.Error.WriteLine(e); }
				finally { client.Dispose(); }
			});
		}
	}

	static int Setup(string file)
	{
		var csb = new NpgsqlConnectionStringBuilder(PgConnection);
		string db = csb.Database;
		csb.Database = "postgres";
		using (var admin = new NpgsqlConnection(csb.ConnectionString))
		{
			admin.Open();
			using var check = new NpgsqlCommand("select 1 from pg_database where datname = @db", admin);
			check.Parameters.AddWithValue("db", db);
			if (check.ExecuteScalar() != null)
			{
				Console.WriteLine("database " + db + " is there");
				return 0;
			}
			new NpgsqlCommand("create database \"" + db + "\" template template0 encoding 'UTF8' lc_collate 'C' lc_ctype 'C'", admin).ExecuteNonQuery();
		}
		try
		{
			using var conn = new NpgsqlConnection(PgConnection);
			conn.Open();
			foreach (string batch in System.Text.RegularExpressions.Regex.Split(File.ReadAllText(file), @"^\s*GO\s*$", System.Text.RegularExpressions.RegexOptions.Multiline | System.Text.RegularExpressions.RegexOptions.IgnoreCase))
				if (batch.Trim().Length > 0)
					new NpgsqlCommand(Translate.ToPostgres(batch), conn).ExecuteNonQuery();
		}
		catch (NpgsqlException)
		{
			using var admin = new NpgsqlConnection(csb.ConnectionString);
			admin.Open();
			new NpgsqlCommand("drop database \"" + db + "\"", admin).ExecuteNonQuery();
			throw;
		}
		Console.WriteLine("database " + db + " created from " + file);
		return 0;
	}
}

/// <summary>One client connection: TDS packets in, PostgreSQL statements out.</summary>
sealed class Session
{
	const byte PreLogin = 0x12, Login7 = 0x10, SqlBatch = 0x01, Rpc = 0x03, Attention = 0x06, Reply = 0x04;
	const ushort DoneMore = 0x1, DoneError = 0x2, DoneCount = 0x10, DoneAttn = 0x20;

	readonly Stream stream;
	readonly NpgsqlConnection pg;
	int packetSize = 4096;
	byte packetId;

	public Session(Stream stream, string pgConnection)
	{
		this.stream = stream;
		pg = new NpgsqlConnection(pgConnection);
	}

	public void Run()
	{
		using (pg)
		{
			while (true)
			{
				(byte type, byte[] data) = ReadMessage();
				switch (type)
				{
					case PreLogin: Send(PreLoginReply()); break;
					case Login7: Send(LoginReply(data)); break;
					case SqlBatch: Send(Execute(Encoding.Unicode.GetString(data, Headers(data), data.Length - Headers(data)), false)); break;
					case Rpc: Send(ExecuteRpc(data)); break;
					case Attention: Send(Done(0xFD, DoneAttn, 0, 0)); break;
					default: Send(Error("TDS message type " + type + " is not supported by the stand-in", 0xFD)); break;
				}
			}
		}
	}

	(byte, byte[]) ReadMessage()
	{
		var data = new MemoryStream();
		byte type;
		var header = new byte[8];
		do
		{
			stream.ReadExactly(header);
			type = header[0];
			var body = new byte[((header[2] << 8) | header[3]) - 8];
			stream.ReadExactly(body);
			data.Write(body);
		} while ((header[1] & 0x01) == 0);
		return (type, data.ToArray());
	}

	void Send(byte[] message)
	{
		int max = packetSize - 8, offset = 0;
		do
		{
			int n = Math.Min(max, message.Length - offset);
			bool last = offset + n == message.Length;
			var packet = new byte[n + 8];
			packet[0] = Reply;
			packet[1] = (byte)(last ? 0x01 : 0x00);
			packet[2] = (byte)((n + 8) >> 8);
			packet[3] = (byte)(n + 8);
			packet[5] = 0x33;
			packet[6] = ++packetId;
			Array.Copy(message, offset, packet, 8, n);
			stream.Write(packet);
			offset += n;
		} while (offset < message.Length);
		stream.Flush();
	}

	static int Headers(byte[] data) => BitConverter.ToInt32(data, 0);

	static byte[] PreLoginReply()
	{
		// VERSION 11.0, ENCRYPTION not supported, INSTOPT 0, MARS off.
		byte[][] options = { new byte[] { 11, 0, 0x0C, 0x38, 0, 0 }, new byte[] { 0x02 }, new byte[] { 0 }, new byte[] { 0 } };
		byte[] ids = { 0, 1, 2, 4 };
		var w = new MemoryStream();
		int offset = options.Length * 5 + 1;
		for (int i = 0; i < options.Length; i++)
		{
			w.WriteByte(ids[i]);
			w.WriteByte((byte)(offset >> 8)); w.WriteByte((byte)offset);
			w.WriteByte(0); w.WriteByte((byte)options[i].Length);
			offset += options[i].Length;
		}
		w.WriteByte(0xFF);
		foreach (var o in options) w.Write(o);
		return w.ToArray();
	}

	byte[] LoginReply(byte[] login)
	{
		packetSize = BitConverter.ToInt32(login, 8);
		if (packetSize < 512 || packetSize > 32767) packetSize = 4096;
		pg.Open();
		var w = new Tokens();
		w.EnvChange(1, Str(pg.Database), Str("master"));
		w.EnvChange(4, Str(packetSize.ToString()), Str("4096"));
		// Japanese_CI_AS: LCID 0x411, ignore case, width and kana.
		w.EnvChange(7, new byte[] { 5, 0x11, 0x04, 0xD0, 0x00, 0x00 }, new byte[] { 0 });
		var ack = new Tokens();
		ack.Byte(1);
		ack.Bytes(0x74, 0x00, 0x00, 0x04);
		ack.BVarChar("Microsoft SQL Server");
		ack.Bytes(11, 0, 0, 0);
		w.Byte(0xAD); w.UShort((ushort)ack.Length); w.Bytes(ack.ToArray());
		w.Done(0xFD, 0, 0, 0);
		return w.ToArray();
	}

	static byte[] Str(string s)
	{
		var b = Encoding.Unicode.GetBytes(s);
		return new[] { (byte)s.Length }.Concat(b).ToArray();
	}

	byte[] ExecuteRpc(byte[] data)
	{
		var r = new BinaryReader(new MemoryStream(data, Headers(data), data.Length - Headers(data)));
		ushort nameLength = r.ReadUInt16();
		// Only procedure id 10 (sp_executesql) is accepted. SQL Server also runs other procedures
		// and calls by name, which get an error here.
		if (nameLength != 0xFFFF || r.ReadUInt16() != 10)
			return Error("only sp_executesql is supported by the stand-in", 0xFE);
		r.ReadUInt16(); // option flags
		string stmt = null;
		var values = new Dictionary<string, object>();
		int index = 0;
		while (r.BaseStream.Position < r.BaseStream.Length)
		{
			string name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2)).TrimStart('@');
			r.ReadByte(); // status
			object value = TdsValue.Read(r);
			if (index == 0) stmt = (string)value;
			else if (index > 1) values[name.ToLowerInvariant()] = value;
			index++;
		}
		return Execute(Translate.Bind(stmt, values), true);
	}

	byte[] Execute(string tsql, bool rpc)
	{
		byte done = rpc ? (byte)0xFF : (byte)0xFD;
		var w = new Tokens();
		try
		{
			string sql = Translate.ToPostgres(tsql);
			// A statement starting with SET is answered with a bare DONE and never reaches
			// PostgreSQL. Options such as SET NOCOUNT therefore have no effect, unlike SQL Server,
			// which applies them.
			if (System.Text.RegularExpressions.Regex.IsMatch(sql, @"^\s*set\s", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
				w.Done(done, 0, 0, 0);
			else
			{
				using var cmd = new NpgsqlCommand(sql, pg);
				using var reader = cmd.ExecuteReader();
				bool rows = false;
				do
				{
					if (reader.FieldCount == 0) continue;
					rows = true;
					long count = TdsValue.WriteRows(w, reader);
					w.Done(done, (ushort)(DoneCount | DoneMore), 0xC1, count);
				} while (reader.NextResult());
				if (!rows) w.Done(done, (ushort)(DoneCount | (rpc ? DoneMore : 0)), 0xC3, Math.Max(reader.RecordsAffected, 0));
				else if (!rpc) w.Done(done, 0, 0, 0);
			}
		}
		catch (Exception e) when (e is NpgsqlException or InvalidOperationException or FormatException or InvalidCastException)
		{
			return Error(e.Message, rpc ? (byte)0xFE : (byte)0xFD);
		}
		if (rpc)
		{
			w.Byte(0x79); w.Int(0);
			w.Done(0xFE, 0, 0xE0, 0);
		}
		return w.ToArray();
	}

	static byte[] Error(string message, byte done)
	{
		var t = new Tokens();
		// Every error goes out as number 50000, state 1, severity 16, whatever PostgreSQL
		// reported, whereas SQL Server gives each error its own number and severity.
		t.Int(50000); t.Byte(1); t.Byte(16);
		t.UShort((ushort)message.Length); t.Bytes(Encoding.Unicode.GetBytes(message));
		t.BVarChar("sqlserver-stand-in"); t.BVarChar(""); t.Int(1);
		var w = new Tokens();
		w.Byte(0xAA); w.UShort((ushort)t.Length); w.Bytes(t.ToArray());
		w.Done(done, DoneError, 0, 0);
		return w.ToArray();
	}

	static byte[] Done(byte token, ushort status, ushort cmd, long count)
	{
		var w = new Tokens();
		w.Done(token, status, cmd, count);
		return w.ToArray();
	}
}

/// <summary>A TDS token stream being written.</summary>
sealed class Tokens : MemoryStream
{
	public void Byte(byte b) => WriteByte(b);
	public void Bytes(params byte[] b) => Write(b);
	public void UShort(ushort v) => Write(BitConverter.GetBytes(v));
	public void Int(int v) => Write(BitConverter.GetBytes(v));
	public void BVarChar(string s) { Byte((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

	public void EnvChange(byte type, byte[] now, byte[] before)
	{
		Byte(0xE3); UShort((ushort)(1 + now.Length + before.Length)); Byte(type); Bytes(now); Bytes(before);
	}

	public void Done(byte token, ushort status, ushort cmd, long count)
	{
		Byte(token); UShort(status); UShort(cmd); Write(BitConverter.GetBytes(count));
	}
}
