/*
 * Drives the mail template form against a fresh install layout and the velrero database. Each test
 * builds the folders with Layout and opens the form while MsgBoxAnswer collects the message boxes.
 * It then calls the form's private handlers through Handler and checks the files the form wrote.
 * The SMTP tests change the shared システム row and put SMTP back to 'localhost' in finally, even when
 * an assertion fails.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Helpers;
using IXRETO;
using Xunit;

namespace Mailor.Tests
{
	public class MailMessageTests
	{
		/// <summary>The mailer's bin folder with the data folders beside it, as a fresh install lays them out.</summary>
		private static string Layout()
		{
			string top = Handler.WorkDir("mailor");
			foreach (string program in new[] { "VELRERO_SHOPPERS_member_input", "VELRERO_SHOPPERS_Pointset", "PELTEBEX", "SHOPPERS_MAILOR" })
				Handler.Install(top, program);
			// The form works relative to the current folder, so gousei.jpg, mail_mess.txt and
			// mailerror.log below are looked for in the mailer's bin.
			Environment.CurrentDirectory = Path.Combine(top, "SHOPPERS_MAILOR", "bin");
			return top;
		}

		/// <summary>
		/// Trim drops any padding the stored address carries, so it can be matched inside the To
		/// and RCPT TO lines.
		/// </summary>
		private static string Shop => ((string)Db.Rows("SELECT ADDRESS from システム").First()[0]).Trim();

		private const string AddedLine = "ご来店の際は会員カードをお持ちください, ポイントは次回のお買い物から一ポイント単位でご利用いただけます。";

		private static string[] Lines(string text) => text.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries);

		[Fact]
		public void The_load_shows_the_markers_and_Button6_saves_the_templates_back()
		{
			string top = Layout();
			string[] edited;
			using (var answer = new MsgBoxAnswer())
			using (var form = new mail_message())
			{
				form.Show();
				string body1 = Handler.Get<RichTextBox>(form, "RichTextBox1").Text;
				Assert.Contains("［顧客番号］", body1);
				Assert.Contains("［顧客氏名］", body1);
				// The displayed body carries bracketed markers in place of the saved $1 and $2,
				// which the later asserts find again in the file.
				Assert.DoesNotContain("$1", body1);
				Assert.Contains("［顧客番号］", Handler.Get<RichTextBox>(form, "RichTextBox2").Text);
				Assert.Contains("［ポイントメッセージ］", Handler.Get<RichTextBox>(form, "RichTextBox3").Text);
				Assert.Equal("会員登録ありがとうございます", Handler.Get<TextBox>(form, "TextBox1").Text);

				Handler.Get<TextBox>(form, "TextBox1").Text = "新しい件名, ようこそ";
				// A line with a comma, longer than the box is wide: it is saved as one line, not as displayed.
				Handler.Get<RichTextBox>(form, "RichTextBox1").Text += AddedLine;
				// Lines splits on both CR and LF and drops empty entries, so \r\n against \n makes
				// no difference when the lines are compared after reopening.
				edited = Lines(Handler.Get<RichTextBox>(form, "RichTextBox1").Text);
				Handler.Call(form, "Button6_Click");
				Assert.Equal(new[] { "登録しました" }, answer.Texts);
			}
			string bin = Path.Combine(top, "VELRERO_SHOPPERS_member_input", "bin");
			// The templates are saved into the member input program's bin, not the mailer's own.
			Assert.Equal("新しい件名, ようこそ", File.ReadAllText(Path.Combine(bin, "MailSubject_touroku.txt")).Trim());
			string saved = File.ReadAllText(Path.Combine(bin, "MailBody_touroku.txt"));
			Assert.Contains("$1", saved);
			Assert.Contains("$2", saved);
			using (var answer = new MsgBoxAnswer())
			using (var form = new mail_message())
			{
				form.Show();
				Assert.Equal(edited, Lines(Handler.Get<RichTextBox>(form, "RichTextBox1").Text));
				Assert.Equal("新しい件名, ようこそ", Handler.Get<TextBox>(form, "TextBox1").Text);
			}
			Assert.Contains("!!point", File.ReadAllText(Path.Combine(top, "VELRERO_SHOPPERS_Pointset", "bin", "mailbody.txt")));
		}

		[Fact]
		public void A_dropped_file_that_is_not_a_BMP_is_refused_and_not_saved_as_the_logo()
		{
			string top = Layout();
			File.WriteAllText("logo.png", "not a bmp");
			using (var answer = new MsgBoxAnswer())
			using (var form = new mail_message())
			{
				form.Show();
				var drop = new DataObject(DataFormats.FileDrop, new[] { Path.GetFullPath("logo.png") });
				Handler.Call(form, "TextBox4_DragDrop", new DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy));
				Handler.Call(form, "Button6_Click");
				Assert.StartsWith("添付できる画像ファイルではありません。", answer.Texts.First());
			}
			// The refused file must not end up under the logo name in the member input program's
			// bin.
			Assert.False(File.Exists(Path.Combine(top, "VELRERO_SHOPPERS_member_input", "bin", "logo.bmp")));
		}

		[Fact]
		public void Button2_mails_the_registration_test_mail_with_the_card_to_the_shop()
		{
			string top = Layout();
			using (var sink = new SmtpSink())
			{
				Db.Exec("UPDATE システム set SMTP = @p0", sink.Address);
				try
				{
					using (var answer = new MsgBoxAnswer())
					using (var form = new mail_message())
					{
						form.Show();
						Handler.Call(form, "Button2_Click");
						// No message box at all is the success path of Button2.
						Assert.Empty(answer.Texts);
					}
				}
				finally
				{
					Db.Exec("UPDATE システム set SMTP = 'localhost'");
				}
				string mail = sink.Messages.Single();
				Assert.Contains("To: <" + Shop + ">", mail);
				Assert.Contains("test001", mail);
				// The body: the registration template's Japanese lines, with the test member in place of the markers.
				string body = Encoding.GetEncoding("iso-2022-jp").GetString(Encoding.ASCII.GetBytes(mail));
				foreach (string line in File.ReadAllLines(Path.Combine(top, "VELRERO_SHOPPERS_member_input", "bin", "MailBody_touroku.txt")))
					Assert.Contains("\r\n" + line.Replace("$1", "test001").Replace("$2", "test") + "\r\n", body);
				Assert.Contains("filename=\"gousei.jpg\"", mail);
				Assert.True(File.Exists("gousei.jpg"));
				Assert.Contains("RCPT TO:<" + Shop + ">", File.ReadAllText("mail_mess.txt"));
			}
		}

		[Fact]
		public void With_no_SMTP_server_the_failure_is_logged_and_reported()
		{
			Layout();
			// No SMTP server is expected on port 1 of the loopback, so the send fails and the form
			// takes its error path.
			Db.Exec("UPDATE システム set SMTP = '127.0.0.1:1'");
			try
			{
				using (var answer = new MsgBoxAnswer())
				using (var form = new mail_message())
				{
					form.Show();
					Handler.Call(form, "Button4_Click");
					Assert.StartsWith("メール送信でエラーが発生しています。", answer.Texts.Single());
				}
			}
			finally
			{
				Db.Exec("UPDATE システム set SMTP = 'localhost'");
			}
			// The log is written in the mailer's bin and must mention the shop address.
			Assert.Contains(Shop, File.ReadAllText("mailerror.log"));
		}
	}
}
