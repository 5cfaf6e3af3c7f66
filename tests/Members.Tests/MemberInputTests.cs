/*
 * Tests the member_set form of the member input program through its load, save, delete,
 * postal-code and birth-date handlers, and the histry1 form, against the shared database. Each
 * test first builds the install folders with Shop.MemberInput, which also moves the current
 * directory into the member input's bin folder. It then clears or writes the rows its member code
 * uses, so rows left by earlier runs do not change the outcome. The card prompt raised on load is
 * answered through MsgBoxAnswer, whose Texts are compared with the messages expected. Handlers are
 * run by name through Handler.Call, as their buttons and focus changes would run them.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using CYDERIX;
using GrapeCity.Win.Input;
using Helpers;
using Xunit;

namespace Members.Tests
{
	public class MemberInputTests
	{
		/// <summary>member_set as the start shows it, the card prompt answered with card.</summary>
		private static member_set Open(string card, MsgBoxAnswer answer)
		{
			// InputText is set before the form is built and shown because the form reads the card
			// code while it loads: the first test checks K_CODE straight after Open returns.
			answer.InputText = card;
			var form = new member_set();
			form.Show();
			return form;
		}

		/// <summary>
		/// Looks up a control of the form by its name, as the tests do for every field they fill or
		/// read.
		/// </summary>
		private static T Get<T>(member_set form, string name) => Handler.Get<T>(form, name);

		[Fact]
		public void A_new_code_from_the_card_prompt_registers_and_reads_back_as_entered()
		{
			Shop.MemberInput("member");
			const string code = "9200000001";
			// Deleting the row first makes the code unknown, so this load takes the new-member
			// path.
			Db.Exec("DELETE from 会員情報 where 会員コード = @p0", code);
			using (var answer = new MsgBoxAnswer())
			using (member_set form = Open("SHOP " + code, answer))
			{
				// An answer of shop name, space and code is split: the code goes to K_CODE and the
				// part before the space goes to x_mise.
				Assert.Equal(code, Module1.K_CODE);
				Assert.Equal("SHOP", Module1.x_mise);
				// Only a new code gets today's date in Date2, and the reload below still shows
				// today because the save stored it.
				Assert.Equal(DateTime.Today.ToString("yyyy/MM/dd"), Get<Date>(form, "Date2").Text);
				Get<Edit>(form, "Edit1").Text = "山田太郎";
				Get<Edit>(form, "Edit2").Text = "やまだたろう";
				Get<Date>(form, "Date1").Text = "1990/04/10";
				Get<Mask>(form, "Mask1").Text = "〒 123-4567";
				Get<TextBox>(form, "TextBox7").Text = "東京都港区";
				Get<TextBox>(form, "TextBox9").Text = "1-2-3";
				Get<TextBox>(form, "TextBox11").Text = "情報えー";
				Get<TextBox>(form, "TextBox13").Text = "情報しー";
				Get<CheckBox>(form, "CheckBox2").Checked = true;
				Get<CheckBox>(form, "CheckBox5").Checked = true;
				Get<RadioButton>(form, "RadioButton2").Checked = true;
				// All fields are valid here, so the save shows only its completion message; a
				// refused field would add its own text to Texts.
				Handler.Call(form, "Button2_Click");
				Assert.Equal(new[] { "更新しました" }, answer.Texts);
			}
			// Reopening with the bare code, without a shop, loads the saved row back into the same
			// controls.
			using (var answer = new MsgBoxAnswer())
			using (member_set form = Open(code, answer))
			{
				Assert.Equal("山田太郎", Get<Edit>(form, "Edit1").Text);
				Assert.Equal("やまだたろう", Get<Edit>(form, "Edit2").Text);
				Assert.Equal("1990/04/10", Get<Date>(form, "Date1").Text);
				Assert.Equal(DateTime.Today.ToString("yyyy/MM/dd"), Get<Date>(form, "Date2").Text);
				Assert.Equal("〒 123-4567", Get<Mask>(form, "Mask1").Text);
				Assert.Equal(new[] { "東京都港区", "1-2-3", "情報えー", "情報しー" },
					new[] { "TextBox7", "TextBox9", "TextBox11", "TextBox13" }.Select(n => Get<TextBox>(form, n).Text));
				// Only boxes 2 and 5 were ticked; the six boxes are read in order starting from
				// CheckBox1.
				Assert.Equal(new[] { false, true, false, false, true, false },
					Enumerable.Range(1, 6).Select(i => Get<CheckBox>(form, "CheckBox" + i).Checked));
				Assert.True(Get<RadioButton>(form, "RadioButton2").Checked);
				// Loading an existing member that is not deleted shows no message.
				Assert.Empty(answer.Texts);
			}
		}

		[Fact]
		public void A_name_of_eleven_characters_is_refused_and_nothing_is_written()
		{
			Shop.MemberInput("member");
			const string code = "9200000002";
			Db.Exec("DELETE from 会員情報 where 会員コード = @p0", code);
			using (var answer = new MsgBoxAnswer())
			using (member_set form = Open(code, answer))
			{
				// Eleven characters, one over the ten that the message allows.
				Get<Edit>(form, "Edit1").Text = "あいうえおかきくけこさ";
				Handler.Call(form, "Button2_Click");
				Assert.Equal(new[] { "氏名は１０文字以内にお願いします" }, answer.Texts);
			}
			// Exactly one row exists for the code, and its name is blank: the row was deleted
			// above and then created when the form opened the new code, and the refused save wrote
			// nothing into it.
			Assert.Equal("", ((string)Db.Rows("SELECT 会員氏名 from 会員情報 where 会員コード = @p0", code).Single()[0]).Trim());
		}

		[Fact]
		public void Delete_sets_the_flag_and_the_next_load_says_the_member_is_deleted()
		{
			Shop.MemberInput("member");
			const string code = "9200000003";
			Shop.Member(code, "削除太郎", "さくじょたろう", 1, "1970/01/02", "", 0);
			using (var answer = new MsgBoxAnswer(DialogResult.Yes, DialogResult.OK))
			using (member_set form = Open(code, answer))
			{
				Assert.Equal("削除太郎", Get<Edit>(form, "Edit1").Text);
				Handler.Call(form, "btnDel_Click");
				Assert.Equal("削除しました", answer.Texts.Last());
			}
			// The row is kept after the delete; only 削除フラグ is set, and the next load reads that
			// flag.
			Assert.True((bool)Db.Rows("SELECT 削除フラグ from 会員情報 where 会員コード = @p0", code).Single()[0]);
			// The start's ShowDialog returns: the load closes the form.
			using (var answer = new MsgBoxAnswer { InputText = code })
			using (var form = new member_set())
			{
				form.ShowDialog();
				Assert.Equal(new[] { "このデータは、削除されていてます。" }, answer.Texts);
				// Before the form closes, the load marks the deletion in i_del and leaves SQLCon
				// null.
				Assert.Equal(1, Module1.i_del);
				Assert.Null(Module1.SQLCon);
			}
		}

		[Fact]
		public void Leaving_the_postal_code_fills_address_1_and_leaving_the_birth_date_shows_the_age()
		{
			Shop.MemberInput("member");
			// A known postal row is written so that the lookup does not depend on the installed
			// data.
			Db.Exec("DELETE from 郵便番号 where 郵便番号 = '9990001'");
			Db.Exec("INSERT into 郵便番号 values ('9990001', @p0)", "北海道テスト町");
			using (var answer = new MsgBoxAnswer())
			using (member_set form = Open("9200000004", answer))
			{
				Get<Mask>(form, "Mask1").Text = "〒 999-0001";
				Handler.Call(form, "Mask1_LostFocus");
				Assert.Equal("北海道テスト町", Get<TextBox>(form, "TextBox7").Text);

				// Adding one day to thirty years back puts this year's birthday tomorrow, so the
				// age is 29. For example, on 2025/06/15 the birth date is 1995/06/16.
				DateTime birth = DateTime.Today.AddYears(-30).AddDays(1);
				Get<Date>(form, "Date1").Text = birth.ToString("yyyy/MM/dd");
				Handler.Call(form, "Date1_LostFocus");
				Assert.Equal("29", Get<Label>(form, "Label26").Text);
				Assert.Empty(answer.Texts);
			}
		}

		[Fact]
		public void A_save_with_a_mail_address_writes_the_card_and_mails_it_on_reissue()
		{
			Shop.MemberInput("member");
			const string code = "9200000005";
			Shop.Member(code, "佐藤花子", "さとうはなこ", 2, "1980/05/06", "", 0);
			using (var sink = new SmtpSink())
			{
				// The program takes its mail server from システム.SMTP; the finally block puts
				// 'localhost' back even when an assertion fails.
				Db.Exec("UPDATE システム set SMTP = @p0", sink.Address);
				try
				{
					using (var answer = new MsgBoxAnswer(DialogResult.Yes, DialogResult.OK))
					using (member_set form = Open("SHOP " + code, answer))
					{
						Get<TextBox>(form, "TextBox2").Text = "hanako@example.jp";
						Handler.Call(form, "Button2_Click");
						Assert.Equal(new[] { "会員カードを再発行しますか？", "更新しました" }, answer.Texts);
					}
				}
				finally
				{
					Db.Exec("UPDATE システム set SMTP = 'localhost'");
				}
				// The card holds the QR code's dark modules (29 of 5 px) where qr_ray 2 puts it: centred, 24 px down.
				using (var card = new Bitmap(new MemoryStream(File.ReadAllBytes("gousei.jpg"))))
				{
					int dark = 0;
					// The window is 145 by 145 px, x 48 to 192 and y 24 to 168, which is 29
					// modules of 5 px. Between 3000 and 17000 dark pixels out of 21025 is 120 to
					// 680 modules' worth, so a blank card or a solid block fails the check.
					for (int y = 24; y < 169; y++)
						for (int x = 48; x < 193; x++)
							if (card.GetPixel(x, y).GetBrightness() < 0.3f) dark++;
					Assert.InRange(dark, 3000, 17000);
				}
				string mail = sink.Messages.Single();
				Assert.Contains("To: <hanako@example.jp>", mail);
				// The subject is MIME-encoded as ISO-2022-JP text in base64.
				Assert.Contains("Subject: =?ISO-2022-JP?B?", mail);
				Assert.Contains(code, mail);
				Assert.Contains("filename=\"gousei.jpg\"", mail);
			}
		}

		[Fact]
		public void The_history_lists_the_member_s_rows_newest_first()
		{
			Shop.MemberInput("member");
			const string code = "9200000006";
			Db.Exec("DELETE from 会員履歴 where 会員コード = @p0", code);
			// Two history rows two months apart; the later one must be listed first.
			Db.Exec("INSERT into 会員履歴 values (@p0, 10, 5, 15, 500, 100, '2025/01/02 10:00:00')", code);
			Db.Exec("INSERT into 会員履歴 values (@p0, 15, 20, 35, 2000, 100, '2025/03/04 11:00:00')", code);
			Module1.txtcode = code;
			using (var form = new histry1())
			{
				form.Show();
				var grid = Handler.Get<C1.Win.C1FlexGrid.C1FlexGrid>(form, "Grid");
				// Row 0 is the header, so two history rows give a count of 3.
				Assert.Equal(3, grid.Rows.Count);
				// Columns 1 to 6 show the time without seconds, then the table's fifth value
				// (2000), then the second to fourth values, then the sixth.
				Assert.Equal(new object[] { "2025/03/04 11:00", "2000", "15", "20", "35", "100" }, Enumerable.Range(1, 6).Select(c => grid[1, c]));
				Assert.Equal("2025/01/02 10:00", grid[2, 1]);
			}
		}
	}
}
