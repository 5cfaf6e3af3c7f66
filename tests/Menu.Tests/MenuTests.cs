/*
 * Tests the menu program's Form1 and regest form, whose trial period is stored as start and endt
 * values under the Entry key of HKEY_CURRENT_USER, and Form1's backup on closing. Each test builds
 * a bin folder with Layout, which also sets the current directory, and writes the trial with Trial
 * before making a form. The constructor records the user's registry state and Dispose writes it
 * back, so the tests can delete and rewrite the key freely.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FENNOVO;
using Helpers;
using Microsoft.Win32;
using Xunit;

namespace Menu.Tests
{
	public class MenuTests : IDisposable
	{
		private const string Entry = "shoppers\\entry\\velrero";

		// The user's trial as it was before the test (null: no key), put back by Dispose, which
		// xunit calls after each test, failed or not.
		private readonly bool hadShoppers;
		private readonly Dictionary<string, object> saved;

		public MenuTests()
		{
			// Whether the parent key existed decides what Dispose removes: only the entry, or the
			// whole tree the tests created.
			using (RegistryKey shoppers = Registry.CurrentUser.OpenSubKey("shoppers"))
				hadShoppers = shoppers != null;
			// Left null when the entry key is absent; Dispose then recreates nothing.
			using (RegistryKey key = Registry.CurrentUser.OpenSubKey(Entry))
				saved = key?.GetValueNames().ToDictionary(name => name, name => key.GetValue(name));
		}

		public void Dispose()
		{
			// The false argument stops a missing key from throwing.
			Registry.CurrentUser.DeleteSubKeyTree(hadShoppers ? Entry : "shoppers", false);
			if (saved == null) return;
			using (RegistryKey key = Registry.CurrentUser.CreateSubKey(Entry))
				foreach (KeyValuePair<string, object> value in saved)
					key.SetValue(value.Key, value.Value);
		}

		/// <summary>The menu's bin folder (with its bitmaps, unless a save dialog will browse it:
		/// Mono's file dialog can hang making their thumbnails), and the member input's
		/// color_set.txt beside it.</summary>
		private static string Layout(bool bitmaps = true)
		{
			string top = Handler.WorkDir("menu");
			Directory.CreateDirectory(Path.Combine(top, "VELRERO_SHOPPERS_member_input", "bin"));
			// Only the menu is installed here, so the member input's color_set.txt is written
			// directly.
			File.WriteAllText(Path.Combine(top, "VELRERO_SHOPPERS_member_input", "bin", "color_set.txt"), "1\r\n");
			string bin = Path.Combine(top, "VELROREX", "bin");
			Directory.CreateDirectory(bin);
			if (bitmaps)
				Handler.Install(top, "VELROREX");
			Environment.CurrentDirectory = bin;
			return bin;
		}

		private static void Trial(string start, string endt)
		{
			// Clearing first means a null start leaves no key at all, which is the first-start
			// case.
			Registry.CurrentUser.DeleteSubKeyTree(Entry, false);
			if (start == null) return;
			using (RegistryKey key = Registry.CurrentUser.CreateSubKey(Entry))
			{
				key.SetValue("start", start);
				key.SetValue("endt", endt);
			}
		}

		private static string Value(string name)
		{
			// Expects the entry key to exist; every test calls this only after the form has
			// written or kept it.
			using (RegistryKey key = Registry.CurrentUser.OpenSubKey(Entry))
				return (string)key.GetValue(name);
		}

		[Fact]
		public void The_first_start_writes_a_trial_of_30_days()
		{
			Layout();
			Trial(null, null);
			using (var answer = new MsgBoxAnswer())
			using (var form = new Form1())
			{
				form.Show();
				Assert.Empty(answer.Texts);
				Assert.True(form.Visible);
			}
			Assert.Equal(DateTime.Today.ToString("yyyy/MM/dd"), Value("start"));
			// StartsWith is used because endt carries a time after the date, as the expired
			// trial's value shows.
			Assert.StartsWith(DateTime.Today.AddDays(30).ToString("yyyy/MM/dd"), Value("endt"));
		}

		[Fact]
		public void A_trial_past_its_end_offers_registration_and_closes()
		{
			Layout();
			// An end date in 2000 is always past, whatever day the test runs.
			Trial("2000/01/01", "2000/01/31 0:00:00");
			bool offered = false;
			// Yes accepts the registration offer, and Inspect records whether regest was shown.
			using (var answer = new MsgBoxAnswer(DialogResult.Yes) { Inspect = f => offered |= f is regest })
			using (var form = new Form1())
			{
				// As the start shows it: the load closes the form.
				form.ShowDialog();
				Assert.StartsWith("試用期間を過ぎました。", answer.Texts.Single());
				Assert.True(offered);
				Assert.False(form.Visible);
			}
			// Expiry leaves endt exactly as written.
			Assert.Equal("2000/01/31 0:00:00", Value("endt"));
		}

		[Fact]
		public void Regest_refuses_a_key_and_the_trial_stays()
		{
			// No Layout is needed: regest is made directly, and the trial is written only to check
			// that a refused key leaves it unchanged.
			Trial("2000/01/01", "2000/01/31 0:00:00");
			using (var answer = new MsgBoxAnswer())
			using (var form = new regest())
			{
				form.Show();
				Handler.Get<TextBox>(form, "TextBox1").Text = "ABCD-EFGH-IJKL";
				Handler.Get<TextBox>(form, "TextBox2").Text = "shop@example.jp";
				Handler.Call(form, "Button1_Click");
				Assert.Equal(new[] { "レジストキーが正しくありません。" }, answer.Texts);
			}
			Assert.Equal("2000/01/31 0:00:00", Value("endt"));
		}

		[Fact]
		public void Closing_with_backup_writes_the_four_tables_and_the_backup_date()
		{
			string bin = Layout(false);
			Trial("2000/01/01", "0000/00/00");
			Db.Exec("DELETE from 会員履歴 where 会員コード = '9400000001'");
			Db.Exec("INSERT into 会員履歴 values ('9400000001', 10, 5, 15, 500, 100, '2025/01/02 10:00:00')");
			Db.Exec("DELETE from 会員情報 where 会員コード = '9400000001'");
			// Every column of this member is set, so the CSV line below can be checked field by
			// field.
			Db.Exec("INSERT into 会員情報 values ('9400000001', '9400000001', '控太郎', 'ひかえたろう', 1, '1970/01/02', '2020/03/04', '100-0001', '東京都', '1-2', 'A', '1 ', 'C', 'h@example.jp', 3, '2025/01/02', 15, 0, '2025/01/02')");
			string prefix = Path.Combine(bin, "bk");
			// Yes answers the backup question.
			using (var answer = new MsgBoxAnswer(DialogResult.Yes, DialogResult.OK))
			using (var form = new Form1())
			{
				// The save dialog (Mono's CommonDialog form) is answered with the backup's path.
				answer.Inspect = f =>
				{
					if (f.GetType().Name != "DialogForm") return false;
					// The file name box is the plain ComboBox with the DropDown style; the exact
					// type check excludes derived combo boxes.
					ComboBox name = All<ComboBox>(f).First(c => c.DropDownStyle == ComboBoxStyle.DropDown && c.GetType() == typeof(ComboBox));
					name.Text = prefix;
					All<Button>(f).First(b => b.Text == "Save").PerformClick();
					return false;
				};
				form.Show();
				Handler.Call(form, "Button4_Click");
				Assert.Equal(new[] { "データのバックアップを行いますか？" }, answer.Texts);
			}
			string shop = ((string)Db.Rows("SELECT 店舗名称 from システム").Single()[0]).Trim();
			Assert.StartsWith("\"" + shop + "\",", File.ReadAllLines(prefix + ".システムテーブル.csv").Single());
			Assert.Single(File.ReadAllLines(prefix + ".レート設定テーブル.csv"));
			// Text and date fields are quoted and numbers are not. The padded '1 ' is written
			// trimmed, 15 in the seventeenth column is quoted, and the deleted flag is written as
			// False.
			Assert.Contains("\"9400000001\",\"9400000001\",\"控太郎\",\"ひかえたろう\",1,\"1970/01/02\",\"2020/03/04\",\"100-0001\",\"東京都\",\"1-2\",\"A\",\"1\",\"C\",\"h@example.jp\",3,\"2025/01/02\",\"15\",\"False\",",
				File.ReadAllText(prefix + ".会員情報テーブル.csv"));
			// The file has no header line: one line per table row.
			Assert.Equal(Db.Rows("SELECT * from 会員情報").Count, File.ReadAllLines(prefix + ".会員情報テーブル.csv").Length);
			Assert.Contains("\"9400000001\",10,5,15,500,100,\"2025/01/02 10:00:00\"", File.ReadAllText(prefix + ".会員履歴テーブル.csv"));
			Assert.Equal(DateTime.Today, ((DateTime)Db.Rows("SELECT 最終バックアップ from システム").Single()[0]).Date);
		}

		/// <summary>
		/// Searches depth first and also looks inside controls that already matched, because the
		/// dialog nests its controls.
		/// </summary>
		private static System.Collections.Generic.IEnumerable<T> All<T>(Control parent) where T : Control
		{
			foreach (Control c in parent.Controls)
			{
				if (c is T t) yield return t;
				foreach (T inner in All<T>(c)) yield return inner;
			}
		}
	}
}
