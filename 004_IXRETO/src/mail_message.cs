/*
 * Edits and test-sends the subject and body templates of three automatic mails (member
 * registration, re-registration and points), plus a logo image. On load it reads each template
 * from text files in sibling program folders. It swaps the $1, $2 and !!point placeholders for
 * bracketed display markers, and copies shop and mail settings from the first row of the システム
 * table into Module1 fields. Each test button writes the current subject and body to test.txt and
 * test2.txt, reads them back line by line into Module1 arrays and calls gosendmail; the two
 * registration tests also swap in a chosen logo for the send and restore the previous one
 * afterwards. The save button writes all templates back to their source files. Every send and save
 * path turns markers into placeholders just before writing and back again afterwards, and
 * mailerror.log is deleted before each test and checked after it.
 */
using Microsoft.VisualBasic;
using System;
using System.Drawing;
using System.Windows.Forms;

using TKMP.Net;
using CYDERIX;

using System.IO;
using System.Web;

namespace IXRETO
{
	public partial class mail_message : Form
	{
		/// <summary>
		/// Load is subscribed before the controls are built; the handler only runs when the form is
		/// first shown, by which time InitializeComponent has created every control it touches.
		/// </summary>
		public mail_message()
		{
			Load += mail_message_Load;
			InitializeComponent();
		}

		/// <summary>
		/// Fills the three subject boxes and body boxes from template files, loads the installed
		/// logo if there is one, then reads mail settings. Every template file is opened as file
		/// number 1, so each must be closed before the next FileOpen. A missing file makes FileOpen
		/// throw, and each subject file needs at least one line for LineInput to return.
		/// </summary>
		private void mail_message_Load(object sender, EventArgs e)
		{
			string data;
			string subject;
			// 会員登録時期時

			{
				var withBlock = this;

				FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\MailSubject_touroku.txt", OpenMode.Input);

				subject = withBlock.TextBox1.Text;
				// Only the first line of the subject file is used; anything after it is ignored.
				subject = FileSystem.LineInput(1);
				withBlock.TextBox1.Text = subject;

				FileSystem.FileClose();

				FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\mailbody_touroku.txt", OpenMode.Input);
				data = "";
				string testdata = "";
				// Rebuilds the body with CRLF after every line, so a file holding "Dear $2" and
				// "No. $1" becomes "Dear ［顧客氏名］\r\nNo. ［顧客番号］\r\n" once the replacements below
				// run, trailing line break included.
				while (!FileSystem.EOF(1))
				{
					testdata = FileSystem.LineInput(1);
					data = data + testdata + "\r\n";
				}
				// $1 and $2 become bracketed markers for editing; the send and save handlers turn
				// exactly these markers back, so both sets of strings must stay in step.
				data = data.Replace("$1", "［顧客番号］");
				data = data.Replace("$2", "［顧客氏名］");
				withBlock.RichTextBox1.Text = data;
				withBlock.RichTextBox1.Refresh();
				FileSystem.FileClose();

				testdata = "";
				data = "";


				// Dir returns an empty string when nothing matches, so a non-zero case-sensitive
				// compare against "" means the file exists.
				if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp"), "", false) != 0)
				{
					withBlock.TextBox4.Text = "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp";
					// Copying into a new Bitmap lets the stream close at once; an image made by
					// Image.FromStream needs its stream kept open, and an open handle on logo.bmp
					// would block the later delete and restore of that file.
					using (var s = new FileStream(withBlock.TextBox4.Text, FileMode.Open))
						withBlock.PictureBox1.Image = new Bitmap(Image.FromStream(s));
				}

				// 再会員登録時期時

				FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\MailSubject_saitouroku.txt", OpenMode.Input);

				{ var withBlock1 = this.TextBox2;
					subject = withBlock1.Text;
					subject = FileSystem.LineInput(1);
					withBlock1.Text = subject;
				}

				FileSystem.FileClose();


				FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\mailbody_saitouroku.txt", OpenMode.Input);
				data = "";
				testdata = "";
				while (!FileSystem.EOF(1))
				{
					testdata = FileSystem.LineInput(1);
					data = data + testdata + "\r\n";
				}
				data = data.Replace("$1", "［顧客番号］");
				data = data.Replace("$2", "［顧客氏名］");
				this.RichTextBox2.Text = data;
				FileSystem.FileClose();

				testdata = "";
				data = "";


				// ポイント時
				FileSystem.FileOpen(1, "..\\..\\\\VELRERO_SHOPPERS_Pointset\\bin\\MailSubject.txt", OpenMode.Input);


				{ var withBlock2 = this.TextBox3;
					subject = withBlock2.Text;
					subject = FileSystem.LineInput(1);
					withBlock2.Text = subject;
				}

				FileSystem.FileClose();


				FileSystem.FileOpen(1, "..\\..\\\\VELRERO_SHOPPERS_Pointset\\bin\\mailbody.txt", OpenMode.Input);
				data = "";
				testdata = "";
				while (!FileSystem.EOF(1))
				{

					testdata = FileSystem.LineInput(1);
					data = data + testdata + "\r\n";

				}
				// The points template has a single !!point placeholder instead of $1 and $2.
				data = data.Replace("!!point", "［ポイントメッセージ］");
				this.RichTextBox3.Text = data;
				FileSystem.FileClose();
				testdata = "";
				data = "";


				// 会員情報送加言語
				FileSystem.FileOpen(1, "..\\..\\PELTEBEX\\bin\\mail_chack.txt", OpenMode.Input);

				// Input reads one delimited field, not the whole line; Val takes its leading
				// number, so "1" gives 1 and text with no digits gives 0, and the checked cast
				// throws OverflowException for values outside the int range.
				FileSystem.Input(1, ref data);

				Module1.mail_ch = checked((int)Math.Round(Conversion.Val(data)));
				FileSystem.FileClose();

				// 会員情報送信加言語
				Module1.setCon();
				// setCon and clsCon bracket the query on Module1's shared command; sendmail starts
				// at 1 and drops to 0 only when the システム table returns no row, in which case the
				// setting fields keep whatever they held.
				Module1.sendmail = 1;
				Module1.SQLCmd.CommandText = "SELECT * from システム";
				Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
				if (Module1.SQLRead.Read() == true)
				{
					// Columns are read by position, 0 and 5 through 9, each trimmed of surrounding
					// spaces.
					Module1.shop_name = Strings.Trim(Module1.SQLRead.GetString(0));
					Module1.pop_s = Strings.Trim(Module1.SQLRead.GetString(5));
					Module1.smtp_s = Strings.Trim(Module1.SQLRead.GetString(6));
					Module1.sendfrom = Strings.Trim(Module1.SQLRead.GetString(7));
					Module1.u_id = Strings.Trim(Module1.SQLRead.GetString(8));
					Module1.u_pass = Strings.Trim(Module1.SQLRead.GetString(9));
				}
				else
				{
					Module1.sendmail = 0;
				}
				Module1.clsCon();
				Module1.qr_ray = 2;
				// Maximized with a fixed border, so the form cannot be resized by dragging its
				// edges.
				this.WindowState = FormWindowState.Maximized;
				this.FormBorderStyle = FormBorderStyle.Fixed3D;
			}


		}

		/// <summary>
		/// Lets the user pick a logo from any folder, shows it in PictureBox1 and keeps its path in
		/// TextBox4; nothing is copied until a test send or a save.
		/// </summary>
		private void Button1_Click(object sender, EventArgs e)
		{

			System.Windows.Forms.OpenFileDialog ofd = new System.Windows.Forms.OpenFileDialog();
			string f;
			//はじめに表示されるフォルダを指定する
			ofd.InitialDirectory = "c:\\";
			//[ファイルの種類]に表示される選択肢を指定する
			ofd.Filter = "All files (*.*)|*.*";
			//[ファイルの種類]ではじめに選択されるものを指定する
			ofd.FilterIndex = 1;
			//ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
			ofd.RestoreDirectory = true;
			//ダイアログを表示する
			if (ofd.ShowDialog() == DialogResult.OK)
			{
				//OKが選択された場合実行
				f = ofd.FileName;
				// InStr returns 0 when the text is absent, and & binds tighter than &&, so the
				// message shows only when all eight extensions are absent. A path containing .bmp,
				// .jpg, .gif or .png in all-lower or all-upper case passes, so "C:\a\logo.PNG" is
				// accepted.
				if (Strings.InStr(f, ".bmp", CompareMethod.Binary) < 1 & Strings.InStr(f, ".BMP", CompareMethod.Binary) < 1 && Strings.InStr(f, ".jpg", CompareMethod.Binary) < 1 & Strings.InStr(f, ".JPG", CompareMethod.Binary) < 1 && Strings.InStr(f, ".gif", CompareMethod.Binary) < 1 & Strings.InStr(f, ".GIF", CompareMethod.Binary) < 1 && Strings.InStr(f, ".png", CompareMethod.Binary) < 1 & Strings.InStr(f, ".PNG", CompareMethod.Binary) < 1)
				{
					Interaction.MsgBox("添付できる画像ファイルではありません。" + "\r\n" + "画像を選択してください。", MsgBoxStyle.OkOnly);
					return;
				}
				else
				{
					// Same stream-and-copy pattern as in the load, so the chosen file is not left
					// open.
					using (var s = new FileStream(ofd.FileName, FileMode.Open))
						PictureBox1.Image = new Bitmap(Image.FromStream(s));
					TextBox4.Text = ofd.FileName;
				}

			}

		}
		/// <summary>
		/// Test-sends the registration template with the current edits and the chosen logo, without
		/// saving the template.
		/// </summary>
		private void Button2_Click(object sender, EventArgs e)
		{
			QR_Encode_Class.QR_Encode qr = new QR_Encode_Class.QR_Encode(); //QR_Encodeクラス


			// Deleting any old mailerror.log first means its presence at the end reflects only
			// this send.
			if (string.Compare(FileSystem.Dir("mailerror.log"), "", false) != 0)
			{
				FileSystem.Kill("mailerror.log");
			}

			// ロゴファイル時
			if (string.Compare(TextBox4.Text, "", false) != 0 & string.Compare(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", false) != 0)
			{
				// When a different logo was chosen, the installed logo.bmp is kept as logo.back
				// and the chosen file copied over it, so the test mail goes out with the new logo;
				// the block after the send puts the backup back.
				if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back"), "", false) != 0)
				{

					FileSystem.Kill("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back");

				}
				if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp"), "", false) != 0)
				{
					FileSystem.FileCopy("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back");

				}
				FileSystem.FileCopy(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
			}

			// A negative return from EncodeData is treated as failure: only a message is shown and
			// nothing is sent.
			if (qr.EncodeData(1, 1, false, -1, 5, "test test001", ".\\outpics.jpg", false, 255, 255) < 0)
			{
				Interaction.MsgBox("QRえらー", MsgBoxStyle.OkOnly);
			}
			else
			{
				picmarg picmargfrm = new picmarg();
				// picmarg is shown modally, so the send continues only after that dialog closes.
				picmargfrm.ShowDialog();

				// The subject passes through test.txt: PrintLine writes it with a line ending, and
				// the LineInput below reads back only the first line.
				FileSystem.FileOpen(1, "test.txt", OpenMode.Output);


				object printdata;
				{ var withBlock = this.TextBox1;

					printdata = withBlock.Text;
				}

				FileSystem.PrintLine(1, printdata);

				FileSystem.FileClose();

				// Markers go back to $1 and $2 before the body is written, since the send arrays
				// must carry the placeholders; the reverse replacements after gosendmail restore
				// the display text.
				this.RichTextBox1.Text = this.RichTextBox1.Text.Replace("［顧客番号］", "$1");
				this.RichTextBox1.Text = this.RichTextBox1.Text.Replace("［顧客氏名］", "$2");
				// The body is written as raw bytes in Encoding.Default so it can be read back line
				// by line below.
				File.WriteAllBytes("test2.txt", System.Text.Encoding.Default.GetBytes(this.RichTextBox1.Text));
				FileSystem.FileClose();

				// メールサブジェクト時

				FileSystem.FileOpen(1, "test.txt", OpenMode.Input);

				Module1.sendsubject1 = FileSystem.LineInput(1);

				FileSystem.FileClose();

				// メールメッセージ時

				FileSystem.FileOpen(1, "test2.txt", OpenMode.Input);
				// Each line pre-increments bodycount1 before storing, so lines fill sendbody1 from
				// the index one past the counter's value on entry.
				while (!FileSystem.EOF(1))
				{
					Module1.bodycount1 = checked(Module1.bodycount1 + 1);

					Module1.sendbody1[Module1.bodycount1] = FileSystem.LineInput(1);
				}

				FileSystem.FileClose();

				// gosendmail receives 0 here, 1 from the re-registration test and 3 from the
				// points test.
				gosendmail(0);

				this.RichTextBox1.Text = this.RichTextBox1.Text.Replace("$1", "［顧客番号］");
				this.RichTextBox1.Text = this.RichTextBox1.Text.Replace("$2", "［顧客氏名］");

				// Undoes the logo swap under the same condition as before: the copied logo is
				// deleted and logo.back copied back when it exists.
				if (string.Compare(TextBox4.Text, "", false) != 0 & string.Compare(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", false) != 0)
				{

					if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp"), "", false) != 0)
					{

						FileSystem.Kill("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
					}

					if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back"), "", false) != 0)
					{

						FileSystem.FileCopy("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back", "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
					}
				}

				// Because the log was deleted at the start, a mailerror.log present now was
				// created since then; it is opened in Notepad for the user.
				if (string.Compare(FileSystem.Dir("mailerror.log"), "", false) != 0)
				{
					Interaction.MsgBox("メール送信でエラーが発生しています。\r\nシステム設定を見直してください。");
					Interaction.Shell("notepad.exe mailerror.log", AppWinStyle.NormalFocus);
				}

			}

		}

		/// <summary>
		/// Same sequence as Button2_Click for the re-registration template, using TextBox2,
		/// RichTextBox2, sendsubject2, bodycount2 and sendbody2.
		/// </summary>
		private void Button3_Click(object sender, EventArgs e)
		{
			QR_Encode_Class.QR_Encode qr = new QR_Encode_Class.QR_Encode(); //QR_Encodeクラス


			if (string.Compare(FileSystem.Dir("mailerror.log"), "", false) != 0)
			{
				FileSystem.Kill("mailerror.log");
			}

			// ロゴファイル時
			if (string.Compare(TextBox4.Text, "", false) != 0 & string.Compare(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", false) != 0)
			{
				if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back"), "", false) != 0)
				{
					FileSystem.Kill("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back");
				}
				if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp"), "", false) != 0)
				{
					FileSystem.FileCopy("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back");
				}
				FileSystem.FileCopy(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
			}

			if (qr.EncodeData(1, 1, false, -1, 5, "test test001", ".\\outpics.jpg", false, 255, 255) < 0)
			{
				Interaction.MsgBox("QRえらー", MsgBoxStyle.OkOnly);
			}
			else
			{
				picmarg picmargfrm = new picmarg();
				picmargfrm.ShowDialog();

				FileSystem.FileOpen(1, "test.txt", OpenMode.Output);

				object printdata = TextBox2.Text;
				FileSystem.PrintLine(1, printdata);

				FileSystem.FileClose();

				RichTextBox2.Text = RichTextBox2.Text.Replace("［顧客番号］", "$1");
				RichTextBox2.Text = RichTextBox2.Text.Replace("［顧客氏名］", "$2");
				File.WriteAllBytes("test2.txt", System.Text.Encoding.Default.GetBytes(RichTextBox2.Text));
				FileSystem.FileClose();

				// メールサブジェクト時
				FileSystem.FileOpen(1, "test.txt", OpenMode.Input);
				Module1.sendsubject2 = FileSystem.LineInput(1);
				FileSystem.FileClose();

				// メールメッセージ時
				FileSystem.FileOpen(1, "test2.txt", OpenMode.Input);
				while (!FileSystem.EOF(1))
				{
					Module1.bodycount2 = checked(Module1.bodycount2 + 1);
					Module1.sendbody2[Module1.bodycount2] = FileSystem.LineInput(1);
				}
				FileSystem.FileClose();

				gosendmail(1);

				RichTextBox2.Text = RichTextBox2.Text.Replace("$1", "［顧客番号］");
				RichTextBox2.Text = RichTextBox2.Text.Replace("$2", "［顧客氏名］");

				if (string.Compare(TextBox4.Text, "", false) != 0 & string.Compare(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", false) != 0)
				{
					if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp"), "", false) != 0)
					{
						FileSystem.Kill("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
					}
					if (string.Compare(FileSystem.Dir("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back"), "", false) != 0)
					{
						FileSystem.FileCopy("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.back", "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
					}
				}

				if (string.Compare(FileSystem.Dir("mailerror.log"), "", false) != 0)
				{
					Interaction.MsgBox("メール送信でエラーが発生しています。\r\nシステム設定を見直してください。");
					Interaction.Shell("notepad.exe mailerror.log", AppWinStyle.NormalFocus);
				}
			}
		}

		/// <summary>
		/// Test-sends the points template: no logo swap and no EncodeData or picmarg step, and the
		/// body carries the !!point placeholder instead of $1 and $2.
		/// </summary>
		private void Button4_Click(object sender, EventArgs e)
		{
			if (string.Compare(FileSystem.Dir("mailerror.log"), "", false) != 0)
			{
				FileSystem.Kill("mailerror.log");
			}

			FileSystem.FileOpen(1, "test.txt", OpenMode.Output);

			object printdata = TextBox3.Text;
			FileSystem.PrintLine(1, printdata);

			FileSystem.FileClose();

			RichTextBox3.Text = RichTextBox3.Text.Replace("［ポイントメッセージ］", "!!point");
			File.WriteAllBytes("test2.txt", System.Text.Encoding.Default.GetBytes(RichTextBox3.Text));
			FileSystem.FileClose();

			// メールサブジェクト時
			FileSystem.FileOpen(1, "test.txt", OpenMode.Input);
			Module1.sendsubject = FileSystem.LineInput(1);
			FileSystem.FileClose();

			// メールメッセージ時
			FileSystem.FileOpen(1, "test2.txt", OpenMode.Input);
			while (!FileSystem.EOF(1))
			{
				Module1.bodycount = checked(Module1.bodycount + 1);
				Module1.sendbody[Module1.bodycount] = FileSystem.LineInput(1);
				// Only a line that is exactly !!point counts; bodypoint keeps the index of the
				// last such line and is left unchanged when none is found. For example, lines
				// "Hi", "!!point", "Bye" read with bodycount at 0 set bodypoint to 2.
				if (string.Compare(Module1.sendbody[Module1.bodycount], "!!point", false) == 0)
				{
					Module1.bodypoint = Module1.bodycount;
				}
			}
			FileSystem.FileClose();

			gosendmail(3);

			RichTextBox3.Text = RichTextBox3.Text.Replace("!!point", "［ポイントメッセージ］");

			if (string.Compare(FileSystem.Dir("mailerror.log"), "", false) != 0)
			{
				Interaction.MsgBox("メール送信でエラーが発生しています。\r\nシステム設定を見直してください。");
				Interaction.Shell("notepad.exe mailerror.log", AppWinStyle.NormalFocus);
			}
		}

		/// <summary>
		/// Closes without writing anything, so edits not saved with Button6 are lost.
		/// </summary>
		private void Button5_Click(object sender, EventArgs e)
		{
			this.Close();
		}

		/// <summary>
		/// Saves all three templates to the same files the load reads, turning markers into
		/// placeholders for the write and restoring markers in the boxes afterwards.
		/// </summary>
		private void Button6_Click(object sender, EventArgs e)
		{
			object printdata;


			// 会員登録メッセージ時時

			{ var withBlock = this;
				FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\MailSubject_touroku.txt", OpenMode.Output);

				printdata = withBlock.TextBox1.Text;
				// PrintLine writes the subject plus a line ending, which the load reads back with
				// LineInput.
				FileSystem.PrintLine(1, printdata);

				FileSystem.FileClose();

				withBlock.RichTextBox1.Text = withBlock.RichTextBox1.Text.Replace("［顧客番号］", "$1");
				withBlock.RichTextBox1.Text = withBlock.RichTextBox1.Text.Replace("［顧客氏名］", "$2");
				File.WriteAllBytes("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\MailBody_touroku.txt", System.Text.Encoding.Default.GetBytes(withBlock.RichTextBox1.Text));
			}


			FileSystem.FileClose();

			RichTextBox1.Text = RichTextBox1.Text.Replace("$1", "［顧客番号］");
			RichTextBox1.Text = RichTextBox1.Text.Replace("$2", "［顧客氏名］");

			// 再会員登録時時
			FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\MailSubject_saitouroku.txt", OpenMode.Output);

			{ var withBlock1 = TextBox2;
				printdata = withBlock1.Text;
			}


			FileSystem.PrintLine(1, printdata);

			FileSystem.FileClose();

			{ var withBlock2 = RichTextBox2;
				withBlock2.Text = withBlock2.Text.Replace("［顧客番号］", "$1");
				withBlock2.Text = withBlock2.Text.Replace("［顧客氏名］", "$2");
				File.WriteAllBytes("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\MailBody_saitouroku.txt", System.Text.Encoding.Default.GetBytes(withBlock2.Text));
			}


			FileSystem.FileClose();

			RichTextBox2.Text = RichTextBox2.Text.Replace("$1", "［顧客番号］");
			RichTextBox2.Text = RichTextBox2.Text.Replace("$2", "［顧客氏名］");


			// ポイント登録協力メッセ時
			FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_Pointset\\bin\\MailSubject.txt", OpenMode.Output);

			{ var withBlock3 = TextBox3;
				printdata = withBlock3.Text;
			}


			FileSystem.PrintLine(1, printdata);

			FileSystem.FileClose();

			RichTextBox3.Text = RichTextBox3.Text.Replace("［ポイントメッセージ］", "!!point");
			File.WriteAllBytes("..\\..\\VELRERO_SHOPPERS_Pointset\\bin\\mailbody.txt", System.Text.Encoding.Default.GetBytes(RichTextBox3.Text));

			RichTextBox3.Text = RichTextBox3.Text.Replace("!!point", "［ポイントメッセージ］");

			// ロゴ登録ファイル時
			if (string.Compare(TextBox4.Text, "", false) != 0 & string.Compare(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", false) != 0)
			{

				// The chosen logo, its path trimmed, is copied over logo.bmp with no backup, so
				// this replaces the installed logo.
				FileSystem.FileCopy(Strings.Trim(TextBox4.Text), "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
			}

			// The confirmation appears only after every write; an exception at an earlier step
			// leaves some templates written and others not.
			Interaction.MsgBox("登録しました", MsgBoxStyle.OkOnly);


		}


		/// <summary>
		/// Shows the copy cursor only for file drops, so text or other drag data is refused before
		/// DragDrop runs.
		/// </summary>
		private void TextBox4_DragEnter(object sender, DragEventArgs e)
		{
			if (e.Data.GetDataPresent(DataFormats.FileDrop) == true)
			{
				e.Effect = DragDropEffects.Copy;
			}
			else
			{
				e.Effect = DragDropEffects.None;
			}
		}

		/// <summary>
		/// Only the first dropped file is used, and its path must contain .bmp or .BMP; other image
		/// types are refused here.
		/// </summary>
		private void TextBox4_DragDrop(object sender, DragEventArgs e)
		{
			string[] fname;
			fname = (string[])e.Data.GetData(DataFormats.FileDrop, true);

			// ロゴファイル時
			if ((Strings.InStr(fname[0], ".bmp", CompareMethod.Binary) == 0 & Strings.InStr(fname[0], ".BMP", CompareMethod.Binary) == 0))
			{
				Interaction.MsgBox("添付できる画像ファイルではありません。" + "\r\n" + "BMP画像を選択してください。", MsgBoxStyle.OkOnly);
				return;
			}
			else
			{
				using (var s = new FileStream(fname[0], FileMode.Open))
					PictureBox1.Image = new Bitmap(Image.FromStream(s));
				TextBox4.Text = fname[0];
			}

		}

		/// <summary>
		/// Clears the chosen logo; when the path is the installed logo.bmp the file itself is
		/// deleted from disk, otherwise only the selection is dropped.
		/// </summary>
		private void Button7_Click(object sender, EventArgs e)
		{

			// ロゴファイル削除
			if (string.Compare(TextBox4.Text, "", false) != 0)
			{

				if (string.Compare(TextBox4.Text, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp", false) == 0)
				{
					FileSystem.Kill("..\\..\\VELRERO_SHOPPERS_member_input\\bin\\logo.bmp");
				}
				TextBox4.Text = "";
				if (PictureBox1.Image != null)
				{
					// The old image is disposed to free its GDI+ resources before PictureBox2's
					// image is shown in its place.
					PictureBox1.Image.Dispose();
				}
				PictureBox1.Image = PictureBox2.Image;

			}
		}

		/// <summary>
		/// The hover and focus handlers change a button's background only when Module1.body_color
		/// is 0. Buttons 2, 3 and 4 use b151.bmp on enter or focus and b150.bmp on leave or blur;
		/// Button5 uses b091/b090 and Button6 b011/b010, all loaded from the working directory.
		/// </summary>
		private void Button2_MouseEnter(object sender, EventArgs e)
		{


			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b151.bmp");
				// The previous background is disposed before it is replaced, so repeated hovering
				// does not pile up live images; Image.FromFile keeps the bmp file locked while the
				// image exists.
				Button2.BackgroundImage?.Dispose();
				Button2.BackgroundImage = img;

			}

		}

		private void Button2_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b150.bmp");
				Button2.BackgroundImage?.Dispose();
				Button2.BackgroundImage = img;

			}

		}

		private void Button4_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b151.bmp");
				Button4.BackgroundImage?.Dispose();
				Button4.BackgroundImage = img;

			}

		}

		private void Button4_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b150.bmp");
				Button4.BackgroundImage?.Dispose();
				Button4.BackgroundImage = img;

			}

		}

		private void Button5_MouseEnter(object sender, EventArgs e)
		{


			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b091.bmp");
				Button5.BackgroundImage?.Dispose();
				Button5.BackgroundImage = img;

			}

		}

		private void Button5_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b090.bmp");
				Button5.BackgroundImage?.Dispose();
				Button5.BackgroundImage = img;

			}

		}

		private void Button6_MouseEnter(object sender, EventArgs e)
		{


			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b011.bmp");
				Button6.BackgroundImage?.Dispose();
				Button6.BackgroundImage = img;

			}

		}

		private void Button6_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b010.bmp");
				Button6.BackgroundImage?.Dispose();
				Button6.BackgroundImage = img;

			}

		}
		private void Button3_MouseEnter(object sender, EventArgs e)
		{


			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b151.bmp");
				Button3.BackgroundImage?.Dispose();
				Button3.BackgroundImage = img;

			}

		}

		private void Button3_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b150.bmp");
				Button3.BackgroundImage?.Dispose();
				Button3.BackgroundImage = img;

			}

		}

		/// <summary>
		/// The focus handlers mirror the mouse ones, so keyboard navigation shows the same
		/// highlight.
		/// </summary>
		private void Button6_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b011.bmp");
				Button6.BackgroundImage?.Dispose();
				Button6.BackgroundImage = img;

			}

		}

		private void Button6_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b010.bmp");
				Button6.BackgroundImage?.Dispose();
				Button6.BackgroundImage = img;

			}

		}

		private void Button5_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b091.bmp");
				Button5.BackgroundImage?.Dispose();
				Button5.BackgroundImage = img;

			}

		}

		private void Button5_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b090.bmp");
				Button5.BackgroundImage?.Dispose();
				Button5.BackgroundImage = img;

			}

		}

		private void Button2_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b151.bmp");
				Button2.BackgroundImage?.Dispose();
				Button2.BackgroundImage = img;

			}

		}

		private void Button2_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b150.bmp");
				Button2.BackgroundImage?.Dispose();
				Button2.BackgroundImage = img;

			}

		}

		private void Button3_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b151.bmp");
				Button3.BackgroundImage?.Dispose();
				Button3.BackgroundImage = img;

			}

		}

		private void Button3_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b150.bmp");
				Button3.BackgroundImage?.Dispose();
				Button3.BackgroundImage = img;

			}

		}

		private void Button4_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b151.bmp");
				Button4.BackgroundImage?.Dispose();
				Button4.BackgroundImage = img;

			}

		}

		private void Button4_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0)
			{
				var img = Image.FromFile("b150.bmp");
				Button4.BackgroundImage?.Dispose();
				Button4.BackgroundImage = img;

			}

		}

		/// <summary>
		/// Inserts a marker at the caret of RichTextBox1 by way of the clipboard; Paste replaces
		/// any selected text, and the user's previous clipboard content is overwritten.
		/// </summary>
		private void Button12_Click(object sender, EventArgs e)
		{
			Clipboard.SetDataObject("［顧客番号］");
			RichTextBox1.Paste();
		}

		private void Button13_Click(object sender, EventArgs e)
		{
			Clipboard.SetDataObject("［顧客氏名］");
			RichTextBox1.Paste();
		}

		/// <summary>
		/// Buttons 15 and 14 do the same for RichTextBox2, and Button17 inserts the point marker
		/// into RichTextBox3; these five handlers are attached through the designer's property
		/// setters.
		/// </summary>
		private void Button15_Click(object sender, EventArgs e)
		{
			Clipboard.SetDataObject("［顧客番号］");
			RichTextBox2.Paste();
		}

		private void Button14_Click(object sender, EventArgs e)
		{
			Clipboard.SetDataObject("［顧客氏名］");
			RichTextBox2.Paste();
		}

		private void Button17_Click(object sender, EventArgs e)
		{
			Clipboard.SetDataObject("［ポイントメッセージ］");
			RichTextBox3.Paste();
		}

		/// <summary>
		/// Appends each message to mail_mess.txt on file number 15, apart from number 1 used
		/// elsewhere, so logging can happen while a template file is open. temp_data starts null,
		/// so each entry is a CRLF followed by the message, and Print adds no line ending of its
		/// own.
		/// </summary>
		private void smtp_MessageReceive(object sender, MessageArgs e)
		{
			FileSystem.FileOpen(15, "mail_mess.txt", OpenMode.Append);

			string temp_data = default;
			temp_data = temp_data + "\r\n" + e.Message;

			FileSystem.Print(15, temp_data);
			FileSystem.FileClose(15);
		}

		/// <summary>
		/// Same logging as smtp_MessageReceive, for outgoing messages.
		/// </summary>
		private void smtp_MessageSend(object sender, MessageArgs e)
		{
			FileSystem.FileOpen(15, "mail_mess.txt", OpenMode.Append);

			string temp_data = default;
			temp_data = temp_data + "\r\n" + e.Message;

			FileSystem.Print(15, temp_data);
			FileSystem.FileClose(15);
		}
	}
}
