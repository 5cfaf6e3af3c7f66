using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace FENNOVO
{
	/// <summary>
	/// The registration dialog that the trial check offers: the register key and the mail address.
	/// No key can be checked here, so registering answers that the key is not valid and the trial
	/// stays as it is.
	/// </summary>
	public class regest : Form
	{
		internal Label Label1;
		internal Label Label2;
		internal TextBox TextBox1;
		internal TextBox TextBox2;
		internal Button Button1;
		internal Button Button2;

		public regest()
		{
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			Label1 = new Label();
			Label2 = new Label();
			TextBox1 = new TextBox();
			TextBox2 = new TextBox();
			Button1 = new Button();
			Button2 = new Button();
			Label1.Location = new Point(24, 24);
			Label1.Size = new Size(160, 24);
			Label1.Text = "レジストキー";
			TextBox1.Location = new Point(192, 24);
			TextBox1.Size = new Size(280, 24);
			Label2.Location = new Point(24, 64);
			Label2.Size = new Size(160, 24);
			Label2.Text = "メールアドレス";
			TextBox2.Location = new Point(192, 64);
			TextBox2.Size = new Size(280, 24);
			Button1.Location = new Point(192, 112);
			Button1.Size = new Size(128, 40);
			Button1.Text = "登録";
			Button1.Click += Button1_Click;
			Button2.Location = new Point(344, 112);
			Button2.Size = new Size(128, 40);
			Button2.Text = "閉じる";
			Button2.Click += Button2_Click;
			ClientSize = new Size(496, 168);
			Controls.Add(Label1);
			Controls.Add(TextBox1);
			Controls.Add(Label2);
			Controls.Add(TextBox2);
			Controls.Add(Button1);
			Controls.Add(Button2);
			Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			StartPosition = FormStartPosition.CenterScreen;
			Text = "ユーザー登録";
		}

		private void Button1_Click(object sender, EventArgs e)
		{
			Interaction.MsgBox("レジストキーが正しくありません。", MsgBoxStyle.OkOnly);
		}

		private void Button2_Click(object sender, EventArgs e)
		{
			Close();
		}
	}
}
