using System;
using System.IO;
using Helpers;

namespace Members.Tests
{
	/// <summary>The install layout around a test: the member input program's bin folder (its
	/// data files and bitmaps, as a fresh install has them) and the search program's bin folder beside it.</summary>
	static class Shop
	{
		public static string MemberInput(string name)
		{
			string top = Handler.WorkDir(name);
			string bin = Handler.Install(top, "VELRERO_SHOPPERS_member_input");
			Directory.CreateDirectory(Path.Combine(top, "VELRERO_SHOPPERS_search", "bin"));
			Environment.CurrentDirectory = bin;
			return bin;
		}

		public static void Search(string name)
		{
			MemberInput(name);
			Environment.CurrentDirectory = Path.Combine(Environment.CurrentDirectory, "..", "..", "VELRERO_SHOPPERS_search", "bin");
		}

		/// <summary>A member row as the programs store it.</summary>
		public static void Member(string code, string name, string kana, int sex, string birth, string infoB, int deleted)
		{
			Db.Exec("DELETE from 会員情報 where 会員コード = @p0", code);
			Db.Exec("INSERT into 会員情報 values (@p0, @p0, @p1, @p2, @p3, @p4, '2020/03/04', '100-0001', '東京都', '1-2', '', @p5, '', '', 0, '1900/01/01', 0, @p6, '2020/03/04')",
				code, name, kana, sex, birth, infoB, deleted);
		}
	}
}
