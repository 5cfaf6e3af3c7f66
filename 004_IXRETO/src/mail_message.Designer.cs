using Microsoft.VisualBasic;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

using System.Web;

namespace IXRETO
{
	public partial class mail_message : Form
	{

#region Windows フォーム デザイナが生成したコード 
protected override void Dispose(bool disposing)
{
	if (disposing && components != null)
	{
		components.Dispose();
	}
	base.Dispose(disposing);
}

private System.Windows.Forms.Label _Label5;

internal virtual System.Windows.Forms.Label Label5
{
	get
	{
		return _Label5;
	}
	set
	{
		if (_Label5 != null)
		{
		}
		_Label5 = value;
		if (_Label5 != null)
		{
		}
	}
}


private System.Windows.Forms.Button _Button12;

internal virtual System.Windows.Forms.Button Button12
{
	get
	{
		return _Button12;
	}
	set
	{
		if (_Button12 != null)
		{
			_Button12.Click -= Button12_Click;
		}
		_Button12 = value;
		if (_Button12 != null)
		{
			_Button12.Click += Button12_Click;
		}
	}
}


private System.Windows.Forms.Button _Button13;

internal virtual System.Windows.Forms.Button Button13
{
	get
	{
		return _Button13;
	}
	set
	{
		if (_Button13 != null)
		{
			_Button13.Click -= Button13_Click;
		}
		_Button13 = value;
		if (_Button13 != null)
		{
			_Button13.Click += Button13_Click;
		}
	}
}


private System.Windows.Forms.Button _Button14;

internal virtual System.Windows.Forms.Button Button14
{
	get
	{
		return _Button14;
	}
	set
	{
		if (_Button14 != null)
		{
			_Button14.Click -= Button14_Click;
		}
		_Button14 = value;
		if (_Button14 != null)
		{
			_Button14.Click += Button14_Click;
		}
	}
}


private System.Windows.Forms.Button _Button15;

internal virtual System.Windows.Forms.Button Button15
{
	get
	{
		return _Button15;
	}
	set
	{
		if (_Button15 != null)
		{
			_Button15.Click -= Button15_Click;
		}
		_Button15 = value;
		if (_Button15 != null)
		{
			_Button15.Click += Button15_Click;
		}
	}
}


private System.Windows.Forms.Button _Button17;

internal virtual System.Windows.Forms.Button Button17
{
	get
	{
		return _Button17;
	}
	set
	{
		if (_Button17 != null)
		{
			_Button17.Click -= Button17_Click;
		}
		_Button17 = value;
		if (_Button17 != null)
		{
			_Button17.Click += Button17_Click;
		}
	}
}

private System.ComponentModel.IContainer components;
//メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
//Windows フォーム デザイナを使用して変更できます。 
//コード エディタを使って変更しないでください。
[DebuggerStepThrough()]private void InitializeComponent()
{
    System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(mail_message));
    this.TextBox1 = new System.Windows.Forms.TextBox();
    this.RichTextBox1 = new System.Windows.Forms.RichTextBox();
    this.RichTextBox2 = new System.Windows.Forms.RichTextBox();
    this.TextBox2 = new System.Windows.Forms.TextBox();
    this.RichTextBox3 = new System.Windows.Forms.RichTextBox();
    this.TextBox3 = new System.Windows.Forms.TextBox();
    this.PictureBox1 = new System.Windows.Forms.PictureBox();
    this.Button1 = new System.Windows.Forms.Button();
    this.TextBox4 = new System.Windows.Forms.TextBox();
    this.Button2 = new System.Windows.Forms.Button();
    this.Button3 = new System.Windows.Forms.Button();
    this.Button4 = new System.Windows.Forms.Button();
    this.Button5 = new System.Windows.Forms.Button();
    this.Button6 = new System.Windows.Forms.Button();
    this.OpenFileDialog1 = new System.Windows.Forms.OpenFileDialog();
    this.TextBox5 = new System.Windows.Forms.TextBox();
    this.Button7 = new System.Windows.Forms.Button();
    this.PictureBox2 = new System.Windows.Forms.PictureBox();
    this.PictureBox3 = new System.Windows.Forms.PictureBox();
    this.Button8 = new System.Windows.Forms.Button();
    this.Button9 = new System.Windows.Forms.Button();
    this.Button10 = new System.Windows.Forms.Button();
    this.Button11 = new System.Windows.Forms.Button();
    this.Label5 = new System.Windows.Forms.Label();
    this.Button12 = new System.Windows.Forms.Button();
    this.Button13 = new System.Windows.Forms.Button();
    this.Button14 = new System.Windows.Forms.Button();
    this.Button15 = new System.Windows.Forms.Button();
    this.Button17 = new System.Windows.Forms.Button();
    this.SuspendLayout();
    // 
    // TextBox1
    // 
    this.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.TextBox1.Location = new System.Drawing.Point(304, 204);
    this.TextBox1.Name = "TextBox1";
    this.TextBox1.Size = new System.Drawing.Size(192, 22);
    this.TextBox1.TabIndex = 1;
    this.TextBox1.Text = "";
    // 
    // RichTextBox1
    // 
    this.RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.RichTextBox1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.RichTextBox1.Location = new System.Drawing.Point(304, 284);
    this.RichTextBox1.Name = "RichTextBox1";
    this.RichTextBox1.Size = new System.Drawing.Size(192, 208);
    this.RichTextBox1.TabIndex = 2;
    this.RichTextBox1.Text = "";
    // 
    // RichTextBox2
    // 
    this.RichTextBox2.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.RichTextBox2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.RichTextBox2.Location = new System.Drawing.Point(528, 284);
    this.RichTextBox2.Name = "RichTextBox2";
    this.RichTextBox2.Size = new System.Drawing.Size(192, 208);
    this.RichTextBox2.TabIndex = 6;
    this.RichTextBox2.Text = "";
    // 
    // TextBox2
    // 
    this.TextBox2.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.TextBox2.Location = new System.Drawing.Point(528, 204);
    this.TextBox2.Name = "TextBox2";
    this.TextBox2.Size = new System.Drawing.Size(192, 22);
    this.TextBox2.TabIndex = 5;
    this.TextBox2.Text = "";
    // 
    // RichTextBox3
    // 
    this.RichTextBox3.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.RichTextBox3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.RichTextBox3.Location = new System.Drawing.Point(752, 284);
    this.RichTextBox3.Name = "RichTextBox3";
    this.RichTextBox3.Size = new System.Drawing.Size(200, 208);
    this.RichTextBox3.TabIndex = 10;
    this.RichTextBox3.Text = "";
    // 
    // TextBox3
    // 
    this.TextBox3.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.TextBox3.Location = new System.Drawing.Point(752, 204);
    this.TextBox3.Name = "TextBox3";
    this.TextBox3.Size = new System.Drawing.Size(192, 22);
    this.TextBox3.TabIndex = 9;
    this.TextBox3.Text = "";
    // 
    // PictureBox1
    // 
    this.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.PictureBox1.BackColor = System.Drawing.Color.White;
    this.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
    this.PictureBox1.Location = new System.Drawing.Point(72, 160);
    this.PictureBox1.Name = "PictureBox1";
    this.PictureBox1.Size = new System.Drawing.Size(200, 156);
    this.PictureBox1.TabIndex = 3;
    this.PictureBox1.TabStop = false;
    // 
    // Button1
    // 
    this.Button1.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button1.BackColor = System.Drawing.Color.Gainsboro;
    this.Button1.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
    this.Button1.Location = new System.Drawing.Point(72, 368);
    this.Button1.Name = "Button1";
    this.Button1.Size = new System.Drawing.Size(96, 24);
    this.Button1.TabIndex = 20;
    this.Button1.Text = "参照...";
    this.Button1.Click += new System.EventHandler(this.Button1_Click);
    // 
    // TextBox4
    // 
    this.TextBox4.AllowDrop = true;
    this.TextBox4.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.TextBox4.Location = new System.Drawing.Point(72, 336);
    this.TextBox4.Name = "TextBox4";
    this.TextBox4.Size = new System.Drawing.Size(200, 22);
    this.TextBox4.TabIndex = 19;
    this.TextBox4.Text = "";
    this.TextBox4.DragDrop += new System.Windows.Forms.DragEventHandler(this.TextBox4_DragDrop);
    this.TextBox4.DragEnter += new System.Windows.Forms.DragEventHandler(this.TextBox4_DragEnter);
    // 
    // Button2
    // 
    this.Button2.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button2.BackColor = System.Drawing.Color.White;
    this.Button2.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button2.BackgroundImage")));
    this.Button2.Location = new System.Drawing.Point(310, 566);
    this.Button2.Name = "Button2";
    this.Button2.Size = new System.Drawing.Size(178, 38);
    this.Button2.TabIndex = 14;
    this.Button2.MouseLeave += new System.EventHandler(this.Button2_MouseLeave);
    this.Button2.MouseEnter += new System.EventHandler(this.Button2_MouseEnter);
    this.Button2.Click += new System.EventHandler(this.Button2_Click);
    this.Button2.LostFocus += new System.EventHandler(this.Button2_LostFocus);
    this.Button2.GotFocus += new System.EventHandler(this.Button2_GotFocus);
    // 
    // Button3
    // 
    this.Button3.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button3.BackColor = System.Drawing.Color.White;
    this.Button3.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button3.BackgroundImage")));
    this.Button3.Location = new System.Drawing.Point(536, 566);
    this.Button3.Name = "Button3";
    this.Button3.Size = new System.Drawing.Size(178, 40);
    this.Button3.TabIndex = 15;
    this.Button3.MouseLeave += new System.EventHandler(this.Button3_MouseLeave);
    this.Button3.MouseEnter += new System.EventHandler(this.Button3_MouseEnter);
    this.Button3.Click += new System.EventHandler(this.Button3_Click);
    this.Button3.LostFocus += new System.EventHandler(this.Button3_LostFocus);
    this.Button3.GotFocus += new System.EventHandler(this.Button3_GotFocus);
    // 
    // Button4
    // 
    this.Button4.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button4.BackColor = System.Drawing.Color.White;
    this.Button4.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button4.BackgroundImage")));
    this.Button4.Location = new System.Drawing.Point(764, 564);
    this.Button4.Name = "Button4";
    this.Button4.Size = new System.Drawing.Size(180, 40);
    this.Button4.TabIndex = 16;
    this.Button4.Click += new System.EventHandler(this.Button4_Click);
    this.Button4.LostFocus += new System.EventHandler(this.Button4_LostFocus);
    this.Button4.GotFocus += new System.EventHandler(this.Button4_GotFocus);
    this.Button4.MouseLeave += new System.EventHandler(this.Button4_MouseLeave);
    this.Button4.MouseEnter += new System.EventHandler(this.Button4_MouseEnter);
    // 
    // Button5
    // 
    this.Button5.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button5.BackColor = System.Drawing.Color.Transparent;
    this.Button5.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button5.BackgroundImage")));
    this.Button5.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.Button5.Location = new System.Drawing.Point(792, 640);
    this.Button5.Name = "Button5";
    this.Button5.Size = new System.Drawing.Size(150, 60);
    this.Button5.TabIndex = 18;
    this.Button5.Click += new System.EventHandler(this.Button5_Click);
    this.Button5.MouseLeave += new System.EventHandler(this.Button5_MouseLeave);
    this.Button5.MouseEnter += new System.EventHandler(this.Button5_MouseEnter);
    this.Button5.LostFocus += new System.EventHandler(this.Button5_LostFocus);
    this.Button5.GotFocus += new System.EventHandler(this.Button5_GotFocus);
    // 
    // Button6
    // 
    this.Button6.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button6.BackColor = System.Drawing.Color.Transparent;
    this.Button6.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button6.BackgroundImage")));
    this.Button6.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.Button6.Location = new System.Drawing.Point(596, 640);
    this.Button6.Name = "Button6";
    this.Button6.Size = new System.Drawing.Size(150, 60);
    this.Button6.TabIndex = 17;
    this.Button6.Click += new System.EventHandler(this.Button6_Click);
    this.Button6.MouseLeave += new System.EventHandler(this.Button6_MouseLeave);
    this.Button6.MouseEnter += new System.EventHandler(this.Button6_MouseEnter);
    this.Button6.LostFocus += new System.EventHandler(this.Button6_LostFocus);
    this.Button6.GotFocus += new System.EventHandler(this.Button6_GotFocus);
    // 
    // TextBox5
    // 
    this.TextBox5.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.TextBox5.Location = new System.Drawing.Point(72, 576);
    this.TextBox5.Name = "TextBox5";
    this.TextBox5.Size = new System.Drawing.Size(200, 22);
    this.TextBox5.TabIndex = 13;
    this.TextBox5.Text = "";
    // 
    // Button7
    // 
    this.Button7.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button7.BackColor = System.Drawing.Color.Gainsboro;
    this.Button7.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
    this.Button7.Location = new System.Drawing.Point(176, 368);
    this.Button7.Name = "Button7";
    this.Button7.Size = new System.Drawing.Size(96, 24);
    this.Button7.TabIndex = 21;
    this.Button7.Text = "削除";
    this.Button7.Click += new System.EventHandler(this.Button7_Click);
    // 
    // PictureBox2
    // 
    this.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.PictureBox2.BackColor = System.Drawing.Color.White;
    this.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
    this.PictureBox2.Location = new System.Drawing.Point(674, 440);
    this.PictureBox2.Name = "PictureBox2";
    this.PictureBox2.Size = new System.Drawing.Size(168, 76);
    this.PictureBox2.TabIndex = 3;
    this.PictureBox2.TabStop = false;
    // 
    // PictureBox3
    // 
    this.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.PictureBox3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(217)))), ((int)(((byte)(217)))));
    this.PictureBox3.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("PictureBox3.BackgroundImage")));
    this.PictureBox3.Location = new System.Drawing.Point(0, 0);
    this.PictureBox3.Name = "PictureBox3";
    this.PictureBox3.Size = new System.Drawing.Size(1024, 768);
    this.PictureBox3.TabIndex = 29;
    this.PictureBox3.TabStop = false;
    // 
    // Button8
    // 
    this.Button8.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button8.BackColor = System.Drawing.Color.White;
    this.Button8.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button8.BackgroundImage")));
    this.Button8.Location = new System.Drawing.Point(452, 508);
    this.Button8.Name = "Button8";
    this.Button8.Size = new System.Drawing.Size(176, 40);
    this.Button8.TabIndex = 5;
    // 
    // Button9
    // 
    this.Button9.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button9.BackColor = System.Drawing.Color.Transparent;
    this.Button9.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button9.BackgroundImage")));
    this.Button9.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.Button9.Location = new System.Drawing.Point(724, 588);
    this.Button9.Name = "Button9";
    this.Button9.Size = new System.Drawing.Size(150, 60);
    this.Button9.TabIndex = 25;
    // 
    // Button10
    // 
    this.Button10.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button10.BackColor = System.Drawing.Color.Transparent;
    this.Button10.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button10.BackgroundImage")));
    this.Button10.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.Button10.Location = new System.Drawing.Point(500, 588);
    this.Button10.Name = "Button10";
    this.Button10.Size = new System.Drawing.Size(150, 60);
    this.Button10.TabIndex = 27;
    // 
    // Button11
    // 
    this.Button11.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button11.BackColor = System.Drawing.Color.White;
    this.Button11.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("Button11.BackgroundImage")));
    this.Button11.Location = new System.Drawing.Point(684, 508);
    this.Button11.Name = "Button11";
    this.Button11.Size = new System.Drawing.Size(176, 40);
    this.Button11.TabIndex = 5;
    // 
    // Label5
    // 
    this.Label5.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Label5.BackColor = System.Drawing.Color.White;
    this.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
    this.Label5.Location = new System.Drawing.Point(92, 412);
    this.Label5.Name = "Label5";
    this.Label5.Size = new System.Drawing.Size(208, 88);
    this.Label5.TabIndex = 28;
    this.Label5.Text = "$1　は、顧客番号へ　$2　は、顧客氏名へ送信時に変換されます。"; 
    // 
    // Button12
    // 
    this.Button12.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button12.Location = new System.Drawing.Point(304, 496);
    this.Button12.Name = "Button12";
    this.Button12.Size = new System.Drawing.Size(192, 24);
    this.Button12.TabIndex = 3;
    this.Button12.Text = "顧客番号挿入";
    // 
    // Button13
    // 
    this.Button13.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button13.Location = new System.Drawing.Point(304, 528);
    this.Button13.Name = "Button13";
    this.Button13.Size = new System.Drawing.Size(192, 24);
    this.Button13.TabIndex = 4;
    this.Button13.Text = "顧客氏名挿入";
    // 
    // Button14
    // 
    this.Button14.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button14.Location = new System.Drawing.Point(528, 528);
    this.Button14.Name = "Button14";
    this.Button14.Size = new System.Drawing.Size(192, 24);
    this.Button14.TabIndex = 8;
    this.Button14.Text = "顧客氏名挿入";
    // 
    // Button15
    // 
    this.Button15.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button15.Location = new System.Drawing.Point(528, 496);
    this.Button15.Name = "Button15";
    this.Button15.Size = new System.Drawing.Size(192, 24);
    this.Button15.TabIndex = 7;
    this.Button15.Text = "顧客番号挿入";
    // 
    // Button17
    // 
    this.Button17.Anchor = System.Windows.Forms.AnchorStyles.None;
    this.Button17.Location = new System.Drawing.Point(752, 496);
    this.Button17.Name = "Button17";
    this.Button17.Size = new System.Drawing.Size(200, 24);
    this.Button17.TabIndex = 11;
    this.Button17.Text = "ポイントメッセージ挿入";
    // 
    // mail_message
    // 
    this.AutoScaleBaseSize = new System.Drawing.Size(7, 15);
    this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(221)))), ((int)(((byte)(221)))));
    this.ClientSize = new System.Drawing.Size(1016, 734);
    this.Controls.Add(this.Button3);
    this.Controls.Add(this.Button17);
    this.Controls.Add(this.Button14);
    this.Controls.Add(this.Button15);
    this.Controls.Add(this.Button13);
    this.Controls.Add(this.Button12);
    this.Controls.Add(this.Button6);
    this.Controls.Add(this.Button5);
    this.Controls.Add(this.Button2);
    this.Controls.Add(this.Button1);
    this.Controls.Add(this.PictureBox1);
    this.Controls.Add(this.RichTextBox1);
    this.Controls.Add(this.TextBox1);
    this.Controls.Add(this.RichTextBox2);
    this.Controls.Add(this.TextBox2);
    this.Controls.Add(this.RichTextBox3);
    this.Controls.Add(this.TextBox3);
    this.Controls.Add(this.TextBox4);
    this.Controls.Add(this.Button4);
    this.Controls.Add(this.TextBox5);
    this.Controls.Add(this.Button7);
    this.Controls.Add(this.PictureBox3);
    this.Controls.Add(this.PictureBox2);
    this.Controls.Add(this.Button8);
    this.Controls.Add(this.Button9);
    this.Controls.Add(this.Button10);
    this.Controls.Add(this.Button11);
    this.Controls.Add(this.Label5);
    this.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
    this.Name = "mail_message";
    this.Text = "ポイントメールメッセージ変更";
    this.ResumeLayout(false);

}
internal virtual System.Windows.Forms.TextBox TextBox1 {get; set;}
internal virtual System.Windows.Forms.RichTextBox RichTextBox1 {get; set;}
internal virtual System.Windows.Forms.RichTextBox RichTextBox2 {get; set;}
internal virtual System.Windows.Forms.TextBox TextBox2 {get; set;}
internal virtual System.Windows.Forms.RichTextBox RichTextBox3 {get; set;}
internal virtual System.Windows.Forms.TextBox TextBox3 {get; set;}
internal virtual System.Windows.Forms.PictureBox PictureBox1 {get; set;}
internal virtual System.Windows.Forms.Button Button1 {get; set;}
internal virtual System.Windows.Forms.TextBox TextBox4 {get; set;}
internal virtual System.Windows.Forms.Button Button2 {get; set;}
internal virtual System.Windows.Forms.Button Button3 {get; set;}
internal virtual System.Windows.Forms.Button Button4 {get; set;}
internal virtual System.Windows.Forms.Button Button5 {get; set;}
internal virtual System.Windows.Forms.Button Button6 {get; set;}
internal virtual System.Windows.Forms.OpenFileDialog OpenFileDialog1 {get; set;}
internal virtual System.Windows.Forms.TextBox TextBox5 {get; set;}
internal virtual System.Windows.Forms.Button Button7 {get; set;}
internal virtual System.Windows.Forms.PictureBox PictureBox2 {get; set;}
internal virtual System.Windows.Forms.PictureBox PictureBox3 {get; set;}
internal virtual System.Windows.Forms.Button Button8 {get; set;}
internal virtual System.Windows.Forms.Button Button9 {get; set;}
internal virtual System.Windows.Forms.Button Button10 {get; set;}
internal virtual System.Windows.Forms.Button Button11 {get; set;}
#endregion 
}
}
