using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Windows.Forms;
namespace CYDERIX
{
	public partial class member_set : Form
	{
		/// <summary>
		/// Reads the theme (color_set.txt), the re-registration mail template and the shop's
		/// settings, then asks for the member card. A card reader types the card's QR text
		/// "&lt;shop&gt; &lt;code&gt;", a clerk may type the code alone: the code is what follows the last
		/// space. Nothing entered, or a deleted member, closes the form; a code with no row gets
		/// one, so that the save's UPDATE stores the registration.
		/// </summary>
		private void member_set_Load(object sender, EventArgs e)
		{
			string data = null;
			FileSystem.FileOpen(1, "color_set.txt", OpenMode.Input);
			FileSystem.Input(1, ref data);
			Module1.body_color = Conversion.Val(data);
			FileSystem.FileClose(1);
			color_set.screen_color_set();
			this.set_me_black();

			FileSystem.FileOpen(1, "MailSubject_saitouroku.txt", OpenMode.Input);
			Module1.sendsubject2 = FileSystem.LineInput(1);
			FileSystem.FileClose(1);
			FileSystem.FileOpen(1, "mailbody_saitouroku.txt", OpenMode.Input);
			Module1.bodycount2 = 0;
			while (!FileSystem.EOF(1))
			{
				Module1.bodycount2 = checked(Module1.bodycount2 + 1);
				Module1.sendbody2[Module1.bodycount2] = FileSystem.LineInput(1);
			}
			FileSystem.FileClose(1);

			Module1.setCon();
			Module1.SQLCmd.CommandText = "SELECT * from システム";
			Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
			if (Module1.SQLRead.Read())
			{
				Module1.shop_name = Strings.Trim(Module1.SQLRead.GetString(0));
				Module1.pop_s = Strings.Trim(Module1.SQLRead.GetString(5));
				Module1.smtp_s = Strings.Trim(Module1.SQLRead.GetString(6));
				Module1.sendfrom = Strings.Trim(Module1.SQLRead.GetString(7));
				Module1.u_id = Strings.Trim(Module1.SQLRead.GetString(8));
				Module1.u_pass = Strings.Trim(Module1.SQLRead.GetString(9));
			}
			Module1.clsRead();
			Module1.qr_ray = 2;

			string card = Strings.Trim(Interaction.InputBox("会員カードを読み取るか、会員コードを入力してください", this.Text, "", -1, -1));
			if (Operators.CompareString(card, "", false) == 0)
			{
				base.Close();
				return;
			}
			int space = Strings.InStrRev(card, " ", -1, CompareMethod.Binary);
			Module1.K_CODE = Strings.Trim(Strings.Mid(card, space + 1));
			Module1.x_mise = Strings.Trim(Strings.Left(card, Math.Max(space - 1, 0)));
			if (!this.chkMember(Module1.K_CODE, "set"))
			{
				if (Module1.i_del == 1)
				{
					base.Close();
					return;
				}
				// The next management number: one more than the highest, 10 digits.
				Module1.setCon();
				Module1.SQLCmd.CommandText = "SELECT max(管理番号) from 会員情報";
				object last = Module1.SQLCmd.ExecuteScalar();
				string id = Strings.Right("0000000000" + Conversions.ToString(Conversion.Val(Information.IsDBNull(last) ? "0" : Conversions.ToString(last)) + 1.0), 10);
				// Blank fields, no visit yet (1900 is the loader's "never"), no points, not deleted.
				Module1.SQLCmd.CommandText = "INSERT into 会員情報 values (@id, @code, '', '', 0, '1900/01/01', @joined, '', '', '', '', '', '', '', 0, '1900/01/01', 0, 0, @joined)";
				Module1.SQLCmd.Parameters.Clear();
				Module1.SQLCmd.Parameters.AddWithValue("@id", id);
				Module1.SQLCmd.Parameters.AddWithValue("@code", Module1.K_CODE);
				Module1.SQLCmd.Parameters.AddWithValue("@joined", DateAndTime.Today);
				Module1.SQLCmd.ExecuteNonQuery();
				Module1.clsCon();
				this.Label6.Text = id;
				this.Label2.Text = Module1.K_CODE;
				this.Date2.Text = Strings.Format(DateAndTime.Today, "yyyy/MM/dd");
			}
			this.WindowState = FormWindowState.Maximized;
			this.FormBorderStyle = FormBorderStyle.Fixed3D;
		}

		/// <summary>
		/// Mails template n (0 registration, 1 re-registration) with the member card gousei.jpg to
		/// the member's address; a failure goes to mailerror.log.
		/// </summary>
		private void gosendmail(int n)
		{
			if (n == 0)
			{
				Module1.send_mail(Strings.Trim(this.TextBox2.Text), Module1.sendsubject1, Module1.sendbody1, Module1.bodycount1, Strings.Trim(Module1.K_CODE), Strings.Trim(this.Edit1.Text), 0, "", "gousei.jpg", this.smtp_MessageSend, this.smtp_MessageReceive);
			}
			else
			{
				Module1.send_mail(Strings.Trim(this.TextBox2.Text), Module1.sendsubject2, Module1.sendbody2, Module1.bodycount2, Strings.Trim(Module1.K_CODE), Strings.Trim(this.Edit1.Text), 0, "", "gousei.jpg", this.smtp_MessageSend, this.smtp_MessageReceive);
			}
		}
	}
}
