// Stand-in for SQL Server (part of stubs/sqlserver): TDS values — the parameters that an RPC
// call carries, and the result rows (COLMETADATA and ROW tokens) typed as SQL Server types them.
using System.Text;
using Npgsql;

static class TdsValue
{
	static readonly DateTime Base = new DateTime(1900, 1, 1);
	static readonly byte[] Collation = { 0x11, 0x04, 0xD0, 0x00, 0x00 };

	/// <summary>Reads one parameter's TYPE_INFO and value.</summary>
	public static object Read(BinaryReader r)
	{
		byte type = r.ReadByte();
		switch (type)
		{
			case 0x1F: return null;
			case 0x30: return r.ReadByte();
			case 0x32: return r.ReadByte() != 0;
			case 0x34: return r.ReadInt16();
			case 0x38: return r.ReadInt32();
			case 0x7F: return r.ReadInt64();
			case 0x3E: return r.ReadDouble();
			case 0x3C: return Money(r, 8);
			case 0x3D: return DateTimeValue(r, 8);
			case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
				{
					r.ReadByte();
					int n = r.ReadByte();
					if (n == 0) return null;
					return type switch
					{
						0x26 => n switch { 1 => (object)r.ReadByte(), 2 => r.ReadInt16(), 4 => r.ReadInt32(), _ => r.ReadInt64() },
						0x68 => r.ReadByte() != 0,
						0x6D => n == 4 ? r.ReadSingle() : r.ReadDouble(),
						0x6E => Money(r, n),
						0x6F => DateTimeValue(r, n),
						_ => new Guid(r.ReadBytes(16)),
					};
				}
			case 0x6A: case 0x6C:
				{
					r.ReadByte(); r.ReadByte();
					byte scale = r.ReadByte();
					int n = r.ReadByte();
					if (n == 0) return null;
					bool positive = r.ReadByte() == 1;
					var magnitude = new System.Numerics.BigInteger(r.ReadBytes(n - 1).Concat(new byte[] { 0 }).ToArray());
					decimal d = (decimal)magnitude / (decimal)Math.Pow(10, scale);
					return positive ? d : -d;
				}
			case 0x28:
				{
					int n = r.ReadByte();
					return n == 0 ? null : new DateTime(1, 1, 1).AddDays(Days(r.ReadBytes(3)));
				}
			case 0x2A:
				{
					byte scale = r.ReadByte();
					int n = r.ReadByte();
					if (n == 0) return null;
					byte[] time = r.ReadBytes(n - 3);
					long t = 0;
					for (int i = time.Length - 1; i >= 0; i--) t = (t << 8) | time[i];
					return new DateTime(1, 1, 1).AddDays(Days(r.ReadBytes(3))).AddTicks(t * (long)Math.Pow(10, 7 - scale));
				}
			case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0xA5: case 0xAD:
				{
					ushort max = r.ReadUInt16();
					bool text = type != 0xA5 && type != 0xAD;
					if (text) r.ReadBytes(5);
					byte[] bytes = max == 0xFFFF ? Plp(r) : Sized(r);
					if (bytes == null) return null;
					if (!text) return bytes;
					// varchar parameters are decoded as UTF-8, not by the code page of their
					// collation as SQL Server does.
					return type is 0xE7 or 0xEF ? Encoding.Unicode.GetString(bytes) : Encoding.UTF8.GetString(bytes);
				}
			default:
				throw new FormatException("parameter type 0x" + type.ToString("X2") + " is not supported by the stand-in");
		}
	}

	static int Days(byte[] b) => b[0] | (b[1] << 8) | (b[2] << 16);

	static byte[] Sized(BinaryReader r)
	{
		ushort n = r.ReadUInt16();
		return n == 0xFFFF ? null : r.ReadBytes(n);
	}

	static byte[] Plp(BinaryReader r)
	{
		if (r.ReadUInt64() == ulong.MaxValue) return null;
		var all = new MemoryStream();
		for (uint n; (n = r.ReadUInt32()) != 0;) all.Write(r.ReadBytes((int)n));
		return all.ToArray();
	}

	static decimal Money(BinaryReader r, int n) =>
		(n == 4 ? r.ReadInt32() : ((long)r.ReadInt32() << 32) | r.ReadUInt32()) / 10000m;

	static DateTime DateTimeValue(BinaryReader r, int n) => n == 4
		? Base.AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
		: Base.AddDays(r.ReadInt32()).AddMilliseconds(r.ReadUInt32() * 10 / 3.0);

	enum Kind { Text, Int4, Int8, Money, Bit, DateTime, Float }

	/// <summary>
	/// smallint and boolean columns both go out as bit and decimal ones as money, where SQL Server
	/// would report smallint and decimal. A smallint 2 therefore arrives as true, and decimals are
	/// rounded to four places.
	/// </summary>
	static Kind KindOf(Type t) =>
		t == typeof(int) ? Kind.Int4 : t == typeof(long) ? Kind.Int8 : t == typeof(decimal) ? Kind.Money :
		t == typeof(short) || t == typeof(bool) ? Kind.Bit : t == typeof(DateTime) ? Kind.DateTime :
		t == typeof(double) || t == typeof(float) ? Kind.Float : Kind.Text;

	/// <summary>Writes COLMETADATA and a ROW for each row of the current result; returns the count.</summary>
	public static long WriteRows(Tokens w, NpgsqlDataReader reader)
	{
		int count = reader.FieldCount;
		var kinds = new Kind[count];
		w.Byte(0x81); w.UShort((ushort)count);
		for (int i = 0; i < count; i++)
		{
			kinds[i] = KindOf(reader.GetFieldType(i));
			w.Int(0); w.UShort(0x0009); // nullable, updatable unknown
			switch (kinds[i])
			{
				// Every text column is announced as nvarchar of 8000 bytes, and longer values are
				// cut to that length. SQL Server sends the real type and the whole value.
				case Kind.Text: w.Byte(0xE7); w.UShort(8000); w.Bytes(Collation); break;
				case Kind.Int4: w.Byte(0x26); w.Byte(4); break;
				case Kind.Int8: w.Byte(0x26); w.Byte(8); break;
				case Kind.Money: w.Byte(0x6E); w.Byte(8); break;
				case Kind.Bit: w.Byte(0x68); w.Byte(1); break;
				case Kind.DateTime: w.Byte(0x6F); w.Byte(8); break;
				case Kind.Float: w.Byte(0x6D); w.Byte(8); break;
			}
			w.BVarChar(reader.GetName(i));
		}
		long rows = 0;
		while (reader.Read())
		{
			rows++;
			w.Byte(0xD1);
			for (int i = 0; i < count; i++)
			{
				object v = reader.IsDBNull(i) ? null : reader.GetValue(i);
				if (kinds[i] == Kind.Text)
				{
					if (v == null) { w.UShort(0xFFFF); continue; }
					byte[] b = Encoding.Unicode.GetBytes(Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture));
					if (b.Length > 8000) b = b[..8000];
					w.UShort((ushort)b.Length); w.Bytes(b);
					continue;
				}
				if (v == null) { w.Byte(0); continue; }
				switch (kinds[i])
				{
					case Kind.Int4: w.Byte(4); w.Int((int)v); break;
					case Kind.Int8: w.Byte(8); w.Write(BitConverter.GetBytes((long)v)); break;
					case Kind.Money:
						long m = (long)decimal.Round((decimal)v * 10000m);
						w.Byte(8); w.Int((int)(m >> 32)); w.Int((int)(m & 0xFFFFFFFF)); break;
					case Kind.Bit: w.Byte(1); w.Byte(Convert.ToBoolean(v) ? (byte)1 : (byte)0); break;
					case Kind.DateTime:
						var d = (DateTime)v;
						w.Byte(8); w.Int((d.Date - Base).Days);
						w.Int((int)Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond)); break;
					case Kind.Float: w.Byte(8); w.Write(BitConverter.GetBytes(Convert.ToDouble(v))); break;
				}
			}
		}
		return rows;
	}
}
