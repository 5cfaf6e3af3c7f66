/*
 * A Windows Forms screen shows one customer row from the 会員情報 table, saves changes to it, flags it
 * as deleted, looks up an address from a postal code, and switches between visual themes.
 * chkMember fills the controls from the row whose code matches an ID and keeps that row's
 * management number in Label6. Button2_Click checks the inputs and writes them back with an UPDATE
 * keyed by that number and Module1.K_CODE. btnDel_Click writes them with the delete flag set.
 * Every query shares Module1's single command object, in the order setCon, set CommandText, clear
 * and add parameters, execute, then clsCon or clsRead. Module1.body_color picks a bitmap theme (0)
 * or a colour theme, and the hover, focus and right-click handlers read it each time.
 */
using GrapeCity.Win.Input;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace CYDERIX
{
	public partial class member_set : Form
	{
		/// <summary>
		/// This handler and smtp_MessageSend both have empty bodies, and none of the property
		/// setters in this class attaches them.
		/// </summary>
		private void smtp_MessageReceive(object sender, TKMP.Net.MessageArgs e)
		{
		}

		private void smtp_MessageSend(object sender, TKMP.Net.MessageArgs e)
		{
		}

		/// <summary>
		/// Order matters here: Furigana first gets a standalone ImeHandler. InitializeComponent
		/// then builds Edit1. Only after that can Edit1's IME be taken over.
		/// </summary>
		public member_set()
		{
			this.Load += new EventHandler(this.member_set_Load);
			this.Furigana = new ImeHandler();
			this.InitializeComponent();
			// Edit1.Ime exists only once InitializeComponent has created Edit1. Assigning it
			// through the Furigana property unhooks the temporary handler and hooks
			// Furigana_ResultString to the name box's IME.
			this.Furigana = this.Edit1.Ime;
		}

		/// <summary>
		/// Appends each IME conversion reading from Edit1 to Edit2, converted first to full width
		/// and then to hiragana, so a half-width ｶ arrives as か. Edit2's existing text is kept, so
		/// successive conversions build the reading up piece by piece, and later edits to Edit1
		/// remove nothing from Edit2.
		/// </summary>
		private void Furigana_ResultString(object sender, ResultStringEventArgs e)
		{
			this.Edit2.Text = this.Edit2.Text + Strings.StrConv(Strings.StrConv(e.ReadString, VbStrConv.Wide, 0), VbStrConv.Hiragana, 0);
		}

		/// <summary>
		/// Releases the designer container only when called with disposing true and the container
		/// exists; the base class is disposed in every case.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && this.components != null)
			{
				this.components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Creates the controls, sets their layout and assigns each one through its property, which
		/// is what attaches the event handlers. BeginInit and EndInit bracket the five GrapeCity
		/// inputs, and layout stays suspended until all controls are added. Controls added earlier
		/// draw above those added later. So the inputs and value labels added before PictureBox1
		/// sit over it, while the captions and TextBox12/13 added after it lie beneath it whenever
		/// it is visible. TextBox11, 12 and 13 share nearly one position. Mask1's format is 〒, a
		/// space, three digits, a hyphen and four digits.
		/// </summary>
		[DebuggerStepThrough]
		private void InitializeComponent()
		{
			ResourceManager resourceManager = new ResourceManager(typeof(member_set));
			this.Label1 = new Label();
			this.Label3 = new Label();
			this.Label6 = new Label();
			this.Label8 = new Label();
			this.Label11 = new Label();
			this.Label14 = new Label();
			this.Label17 = new Label();
			this.Label20 = new Label();
			this.Label23 = new Label();
			this.Label26 = new Label();
			this.Label27 = new Label();
			this.TextBox7 = new TextBox();
			this.Label32 = new Label();
			this.Label34 = new Label();
			this.TextBox9 = new TextBox();
			this.Label39 = new Label();
			this.TextBox11 = new TextBox();
			this.TextBox12 = new TextBox();
			this.TextBox13 = new TextBox();
			this.Label48 = new Label();
			this.Label51 = new Label();
			this.Button1 = new Button();
			this.Button2 = new Button();
			this.Button3 = new Button();
			this.Label66 = new Label();
			this.btnDel = new Button();
			this.Edit1 = new Edit();
			this.Edit2 = new Edit();
			this.Date1 = new Date();
			this.Date2 = new Date();
			this.Mask1 = new Mask();
			this.Button4 = new Button();
			this.Label52 = new Label();
			this.Label61 = new Label();
			this.Label63 = new Label();
			this.Label65 = new Label();
			this.Label73 = new Label();
			this.TextBox2 = new TextBox();
			this.PictureBox1 = new PictureBox();
			this.Label2 = new Label();
			this.CheckBox2 = new CheckBox();
			this.CheckBox1 = new CheckBox();
			this.CheckBox3 = new CheckBox();
			this.CheckBox4 = new CheckBox();
			this.CheckBox5 = new CheckBox();
			this.CheckBox6 = new CheckBox();
			this.RadioButton1 = new RadioButton();
			this.RadioButton2 = new RadioButton();
			this.RadioButton3 = new RadioButton();
			((ISupportInitialize)this.Edit1).BeginInit();
			((ISupportInitialize)this.Edit2).BeginInit();
			((ISupportInitialize)this.Date1).BeginInit();
			((ISupportInitialize)this.Date2).BeginInit();
			((ISupportInitialize)this.Mask1).BeginInit();
			base.SuspendLayout();
			this.Label1.Anchor = AnchorStyles.None;
			this.Label1.BackColor = SystemColors.Desktop;
			this.Label1.BorderStyle = BorderStyle.FixedSingle;
			this.Label1.Font = new Font("ＭＳ ゴシック", 21.75f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label1.ForeColor = SystemColors.ActiveCaptionText;
			this.Label1.Location = new Point(70, 38);
			this.Label1.Name = "Label1";
			this.Label1.Size = new Size(208, 40);
			this.Label1.TabIndex = 0;
			this.Label1.Text = "顧客登録";
			this.Label1.TextAlign = ContentAlignment.MiddleCenter;
			this.Label3.Anchor = AnchorStyles.None;
			this.Label3.BackColor = SystemColors.Desktop;
			this.Label3.BorderStyle = BorderStyle.FixedSingle;
			this.Label3.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label3.ForeColor = SystemColors.ActiveCaptionText;
			this.Label3.Location = new Point(266, 46);
			this.Label3.Name = "Label3";
			this.Label3.Size = new Size(8, 26);
			this.Label3.TabIndex = 2;
			this.Label3.Text = "管理番号";
			this.Label3.TextAlign = ContentAlignment.MiddleCenter;
			this.Label6.Anchor = AnchorStyles.None;
			this.Label6.BackColor = Color.FromArgb(224, 224, 224);
			this.Label6.Location = new Point(228, 52);
			this.Label6.Name = "Label6";
			this.Label6.Size = new Size(4, 18);
			this.Label6.TabIndex = 2;
			this.Label6.TextAlign = ContentAlignment.MiddleCenter;
			this.Label8.Anchor = AnchorStyles.None;
			this.Label8.BackColor = SystemColors.Desktop;
			this.Label8.BorderStyle = BorderStyle.FixedSingle;
			this.Label8.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label8.ForeColor = SystemColors.ActiveCaptionText;
			this.Label8.Location = new Point(70, 108);
			this.Label8.Name = "Label8";
			this.Label8.Size = new Size(118, 32);
			this.Label8.TabIndex = 2;
			this.Label8.Text = "顧客コード";
			this.Label8.TextAlign = ContentAlignment.MiddleCenter;
			this.Label11.Anchor = AnchorStyles.None;
			this.Label11.BackColor = SystemColors.Desktop;
			this.Label11.BorderStyle = BorderStyle.FixedSingle;
			this.Label11.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label11.ForeColor = SystemColors.ActiveCaptionText;
			this.Label11.Location = new Point(70, 158);
			this.Label11.Name = "Label11";
			this.Label11.Size = new Size(118, 32);
			this.Label11.TabIndex = 2;
			this.Label11.Text = "顧客氏名";
			this.Label11.TextAlign = ContentAlignment.MiddleCenter;
			this.Label14.Anchor = AnchorStyles.None;
			this.Label14.BackColor = SystemColors.Desktop;
			this.Label14.BorderStyle = BorderStyle.FixedSingle;
			this.Label14.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label14.ForeColor = SystemColors.ActiveCaptionText;
			this.Label14.Location = new Point(70, 206);
			this.Label14.Name = "Label14";
			this.Label14.Size = new Size(120, 32);
			this.Label14.TabIndex = 2;
			this.Label14.Text = "ふりがな";
			this.Label14.TextAlign = ContentAlignment.MiddleCenter;
			this.Label17.Anchor = AnchorStyles.None;
			this.Label17.BackColor = SystemColors.Desktop;
			this.Label17.BorderStyle = BorderStyle.FixedSingle;
			this.Label17.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label17.ForeColor = SystemColors.ActiveCaptionText;
			this.Label17.Location = new Point(652, 206);
			this.Label17.Name = "Label17";
			this.Label17.Size = new Size(112, 28);
			this.Label17.TabIndex = 2;
			this.Label17.Text = "生年月日";
			this.Label17.TextAlign = ContentAlignment.MiddleCenter;
			this.Label20.Anchor = AnchorStyles.None;
			this.Label20.BackColor = SystemColors.Desktop;
			this.Label20.BorderStyle = BorderStyle.FixedSingle;
			this.Label20.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label20.ForeColor = SystemColors.ActiveCaptionText;
			this.Label20.Location = new Point(70, 252);
			this.Label20.Name = "Label20";
			this.Label20.Size = new Size(118, 32);
			this.Label20.TabIndex = 2;
			this.Label20.Text = "性別";
			this.Label20.TextAlign = ContentAlignment.MiddleCenter;
			this.Label23.Anchor = AnchorStyles.None;
			this.Label23.BackColor = SystemColors.Desktop;
			this.Label23.BorderStyle = BorderStyle.FixedSingle;
			this.Label23.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label23.ForeColor = SystemColors.ActiveCaptionText;
			this.Label23.Location = new Point(652, 160);
			this.Label23.Name = "Label23";
			this.Label23.Size = new Size(112, 32);
			this.Label23.TabIndex = 2;
			this.Label23.Text = "入会日";
			this.Label23.TextAlign = ContentAlignment.MiddleCenter;
			this.Label26.Anchor = AnchorStyles.None;
			this.Label26.BackColor = Color.Silver;
			this.Label26.BorderStyle = BorderStyle.Fixed3D;
			this.Label26.Location = new Point(768, 252);
			this.Label26.Name = "Label26";
			this.Label26.Size = new Size(64, 24);
			this.Label26.TabIndex = 2;
			this.Label26.TextAlign = ContentAlignment.MiddleRight;
			this.Label27.Anchor = AnchorStyles.None;
			this.Label27.BackColor = SystemColors.Desktop;
			this.Label27.BorderStyle = BorderStyle.FixedSingle;
			this.Label27.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label27.ForeColor = SystemColors.ActiveCaptionText;
			this.Label27.Location = new Point(70, 346);
			this.Label27.Name = "Label27";
			this.Label27.Size = new Size(120, 32);
			this.Label27.TabIndex = 2;
			this.Label27.Text = "住所1";
			this.Label27.TextAlign = ContentAlignment.MiddleCenter;
			this.TextBox7.Anchor = AnchorStyles.None;
			this.TextBox7.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.TextBox7.ImeMode = ImeMode.Hiragana;
			this.TextBox7.Location = new Point(192, 350);
			this.TextBox7.Multiline = true;
			this.TextBox7.Name = "TextBox7";
			this.TextBox7.Size = new Size(664, 24);
			this.TextBox7.TabIndex = 8;
			this.TextBox7.Text = "";
			this.Label32.Anchor = AnchorStyles.None;
			this.Label32.BackColor = SystemColors.Desktop;
			this.Label32.BorderStyle = BorderStyle.FixedSingle;
			this.Label32.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label32.ForeColor = SystemColors.ActiveCaptionText;
			this.Label32.Location = new Point(70, 302);
			this.Label32.Name = "Label32";
			this.Label32.Size = new Size(120, 32);
			this.Label32.TabIndex = 2;
			this.Label32.Text = "郵便番号";
			this.Label32.TextAlign = ContentAlignment.MiddleCenter;
			this.Label34.Anchor = AnchorStyles.None;
			this.Label34.BackColor = SystemColors.Desktop;
			this.Label34.BorderStyle = BorderStyle.FixedSingle;
			this.Label34.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label34.ForeColor = SystemColors.ActiveCaptionText;
			this.Label34.Location = new Point(70, 390);
			this.Label34.Name = "Label34";
			this.Label34.Size = new Size(120, 32);
			this.Label34.TabIndex = 2;
			this.Label34.Text = "住所2";
			this.Label34.TextAlign = ContentAlignment.MiddleCenter;
			this.TextBox9.Anchor = AnchorStyles.None;
			this.TextBox9.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.TextBox9.ImeMode = ImeMode.Hiragana;
			this.TextBox9.Location = new Point(192, 394);
			this.TextBox9.Multiline = true;
			this.TextBox9.Name = "TextBox9";
			this.TextBox9.Size = new Size(664, 24);
			this.TextBox9.TabIndex = 9;
			this.TextBox9.Text = "";
			this.Label39.Anchor = AnchorStyles.None;
			this.Label39.BackColor = SystemColors.Desktop;
			this.Label39.BorderStyle = BorderStyle.FixedSingle;
			this.Label39.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label39.ForeColor = SystemColors.ActiveCaptionText;
			this.Label39.Location = new Point(70, 484);
			this.Label39.Name = "Label39";
			this.Label39.Size = new Size(120, 32);
			this.Label39.TabIndex = 2;
			this.Label39.Text = "カルテ";
			this.Label39.TextAlign = ContentAlignment.MiddleCenter;
			this.TextBox11.Anchor = AnchorStyles.None;
			this.TextBox11.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.TextBox11.ImeMode = ImeMode.Hiragana;
			this.TextBox11.Location = new Point(192, 488);
			this.TextBox11.Multiline = true;
			this.TextBox11.Name = "TextBox11";
			this.TextBox11.Size = new Size(408, 26);
			this.TextBox11.TabIndex = 15;
			this.TextBox11.Text = "";
			this.TextBox12.Anchor = AnchorStyles.None;
			this.TextBox12.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.TextBox12.ImeMode = ImeMode.Hiragana;
			this.TextBox12.Location = new Point(192, 488);
			this.TextBox12.Multiline = true;
			this.TextBox12.Name = "TextBox12";
			this.TextBox12.Size = new Size(408, 26);
			this.TextBox12.TabIndex = 16;
			this.TextBox12.TabStop = false;
			this.TextBox12.Text = "";
			this.TextBox13.Anchor = AnchorStyles.None;
			this.TextBox13.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.TextBox13.ImeMode = ImeMode.Hiragana;
			this.TextBox13.Location = new Point(194, 488);
			this.TextBox13.Multiline = true;
			this.TextBox13.Name = "TextBox13";
			this.TextBox13.Size = new Size(408, 26);
			this.TextBox13.TabIndex = 17;
			this.TextBox13.TabStop = false;
			this.TextBox13.Text = "";
			this.Label48.Anchor = AnchorStyles.None;
			this.Label48.BackColor = SystemColors.Desktop;
			this.Label48.BorderStyle = BorderStyle.FixedSingle;
			this.Label48.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label48.ForeColor = SystemColors.ActiveCaptionText;
			this.Label48.Location = new Point(652, 572);
			this.Label48.Name = "Label48";
			this.Label48.Size = new Size(114, 32);
			this.Label48.TabIndex = 2;
			this.Label48.Text = "ポイント";
			this.Label48.TextAlign = ContentAlignment.MiddleCenter;
			this.Label51.Anchor = AnchorStyles.None;
			this.Label51.BackColor = SystemColors.Desktop;
			this.Label51.BorderStyle = BorderStyle.FixedSingle;
			this.Label51.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label51.ForeColor = SystemColors.ActiveCaptionText;
			this.Label51.Location = new Point(650, 486);
			this.Label51.Name = "Label51";
			this.Label51.Size = new Size(114, 32);
			this.Label51.TabIndex = 2;
			this.Label51.Text = "最新来店日";
			this.Label51.TextAlign = ContentAlignment.MiddleCenter;
			this.Button1.Anchor = AnchorStyles.None;
			this.Button1.BackColor = Color.Transparent;
			this.Button1.BackgroundImage = (Image)resourceManager.GetObject("Button1.BackgroundImage");
			this.Button1.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Button1.ForeColor = SystemColors.HighlightText;
			this.Button1.Location = new Point(420, 646);
			this.Button1.Name = "Button1";
			this.Button1.Size = new Size(150, 62);
			this.Button1.TabIndex = 24;
			this.Button2.Anchor = AnchorStyles.None;
			this.Button2.BackColor = Color.Transparent;
			this.Button2.BackgroundImage = (Image)resourceManager.GetObject("Button2.BackgroundImage");
			this.Button2.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Button2.ForeColor = SystemColors.HighlightText;
			this.Button2.Location = new Point(72, 646);
			this.Button2.Name = "Button2";
			this.Button2.Size = new Size(150, 62);
			this.Button2.TabIndex = 22;
			this.Button3.Anchor = AnchorStyles.None;
			this.Button3.BackColor = Color.Transparent;
			this.Button3.BackgroundImage = (Image)resourceManager.GetObject("Button3.BackgroundImage");
			this.Button3.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Button3.ForeColor = SystemColors.HighlightText;
			this.Button3.Location = new Point(804, 646);
			this.Button3.Name = "Button3";
			this.Button3.Size = new Size(150, 62);
			this.Button3.TabIndex = 26;
			this.Label66.Anchor = AnchorStyles.None;
			this.Label66.BackColor = SystemColors.Desktop;
			this.Label66.BorderStyle = BorderStyle.FixedSingle;
			this.Label66.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label66.ForeColor = SystemColors.ActiveCaptionText;
			this.Label66.Location = new Point(654, 250);
			this.Label66.Name = "Label66";
			this.Label66.Size = new Size(110, 28);
			this.Label66.TabIndex = 51;
			this.Label66.Text = "年齢";
			this.Label66.TextAlign = ContentAlignment.MiddleCenter;
			this.btnDel.Anchor = AnchorStyles.None;
			this.btnDel.BackColor = Color.Transparent;
			this.btnDel.BackgroundImage = (Image)resourceManager.GetObject("btnDel.BackgroundImage");
			this.btnDel.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.btnDel.ForeColor = SystemColors.HighlightText;
			this.btnDel.Location = new Point(248, 646);
			this.btnDel.Name = "btnDel";
			this.btnDel.Size = new Size(150, 62);
			this.btnDel.TabIndex = 23;
			this.Edit1.AllowSpace = AllowSpace.Narrow;
			this.Edit1.Anchor = AnchorStyles.None;
			this.Edit1.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Edit1.ImeMode = ImeMode.Hiragana;
			this.Edit1.Location = new Point(192, 162);
			this.Edit1.Name = "Edit1";
			this.Edit1.Size = new Size(232, 24);
			this.Edit1.TabIndex = 2;
			this.Edit2.Anchor = AnchorStyles.None;
			this.Edit2.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Edit2.ImeMode = ImeMode.Hiragana;
			this.Edit2.Location = new Point(192, 208);
			this.Edit2.Name = "Edit2";
			this.Edit2.Size = new Size(232, 24);
			this.Edit2.TabIndex = 3;
			this.Date1.Anchor = AnchorStyles.None;
			this.Date1.DisplayFormat = new DateDisplayFormat("yyy/M/d", "", "");
			this.Date1.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Date1.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date1.ImeMode = ImeMode.Disable;
			this.Date1.Location = new Point(768, 204);
			this.Date1.MaxDate = new DateTimeEx(new DateTime(9999, 12, 31, 0, 0, 0, 0));
			this.Date1.Name = "Date1";
			this.Date1.Size = new Size(136, 32);
			this.Date1.TabIndex = 6;
			this.Date1.TextVAlign = AlignVertical.Middle;
			this.Date1.Value = null;
			this.Date2.Anchor = AnchorStyles.None;
			this.Date2.DisplayFormat = new DateDisplayFormat("yyy/M/d", "", "");
			this.Date2.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Date2.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date2.ImeMode = ImeMode.Disable;
			this.Date2.Location = new Point(766, 160);
			this.Date2.Name = "Date2";
			this.Date2.Size = new Size(136, 32);
			this.Date2.TabIndex = 5;
			this.Date2.TextVAlign = AlignVertical.Middle;
			this.Date2.Value = null;
			this.Mask1.Anchor = AnchorStyles.None;
			this.Mask1.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Mask1.Format = new GrapeCity.Win.Input.MaskFormat("〒 \\D{3}-\\D{4}", "", "");
			this.Mask1.ImeMode = ImeMode.Disable;
			this.Mask1.Location = new Point(192, 302);
			this.Mask1.Name = "Mask1";
			this.Mask1.Size = new Size(112, 32);
			this.Mask1.TabIndex = 7;
			this.Mask1.TextVAlign = AlignVertical.Middle;
			this.Mask1.Value = "";
			this.Button4.Anchor = AnchorStyles.None;
			this.Button4.BackColor = Color.Transparent;
			this.Button4.BackgroundImage = (Image)resourceManager.GetObject("Button4.BackgroundImage");
			this.Button4.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Button4.ForeColor = SystemColors.HighlightText;
			this.Button4.Location = new Point(598, 646);
			this.Button4.Name = "Button4";
			this.Button4.Size = new Size(150, 62);
			this.Button4.TabIndex = 25;
			this.Label52.Anchor = AnchorStyles.None;
			this.Label52.BackColor = SystemColors.Desktop;
			this.Label52.BorderStyle = BorderStyle.FixedSingle;
			this.Label52.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label52.ForeColor = SystemColors.ActiveCaptionText;
			this.Label52.Location = new Point(650, 530);
			this.Label52.Name = "Label52";
			this.Label52.Size = new Size(114, 32);
			this.Label52.TabIndex = 2;
			this.Label52.Text = "来店回数";
			this.Label52.TextAlign = ContentAlignment.MiddleCenter;
			this.Label61.Anchor = AnchorStyles.None;
			this.Label61.BackColor = Color.Silver;
			this.Label61.BorderStyle = BorderStyle.Fixed3D;
			this.Label61.ForeColor = Color.Black;
			this.Label61.Location = new Point(770, 488);
			this.Label61.Name = "Label61";
			this.Label61.Size = new Size(96, 28);
			this.Label61.TabIndex = 62;
			this.Label61.TextAlign = ContentAlignment.MiddleRight;
			this.Label63.Anchor = AnchorStyles.None;
			this.Label63.BackColor = Color.Silver;
			this.Label63.BorderStyle = BorderStyle.Fixed3D;
			this.Label63.ForeColor = Color.Black;
			this.Label63.Location = new Point(770, 532);
			this.Label63.Name = "Label63";
			this.Label63.Size = new Size(136, 28);
			this.Label63.TabIndex = 62;
			this.Label63.TextAlign = ContentAlignment.MiddleRight;
			this.Label65.Anchor = AnchorStyles.None;
			this.Label65.BackColor = Color.Silver;
			this.Label65.BorderStyle = BorderStyle.Fixed3D;
			this.Label65.ForeColor = Color.Black;
			this.Label65.Location = new Point(770, 576);
			this.Label65.Name = "Label65";
			this.Label65.Size = new Size(96, 28);
			this.Label65.TabIndex = 62;
			this.Label65.TextAlign = ContentAlignment.MiddleRight;
			this.Label73.Anchor = AnchorStyles.None;
			this.Label73.BackColor = SystemColors.Desktop;
			this.Label73.BorderStyle = BorderStyle.FixedSingle;
			this.Label73.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label73.ForeColor = SystemColors.ActiveCaptionText;
			this.Label73.Location = new Point(70, 434);
			this.Label73.Name = "Label73";
			this.Label73.Size = new Size(120, 32);
			this.Label73.TabIndex = 2;
			this.Label73.Text = "メール";
			this.Label73.TextAlign = ContentAlignment.MiddleCenter;
			this.TextBox2.Anchor = AnchorStyles.None;
			this.TextBox2.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.TextBox2.ImeMode = ImeMode.Disable;
			this.TextBox2.Location = new Point(192, 438);
			this.TextBox2.Multiline = true;
			this.TextBox2.Name = "TextBox2";
			this.TextBox2.Size = new Size(664, 26);
			this.TextBox2.TabIndex = 9;
			this.TextBox2.Text = "";
			this.PictureBox1.Anchor = AnchorStyles.None;
			this.PictureBox1.BackgroundImage = (Image)resourceManager.GetObject("PictureBox1.BackgroundImage");
			this.PictureBox1.Location = new Point(0, 0);
			this.PictureBox1.Name = "PictureBox1";
			this.PictureBox1.Size = new Size(1024, 760);
			this.PictureBox1.TabIndex = 63;
			this.PictureBox1.TabStop = false;
			this.Label2.Anchor = AnchorStyles.None;
			this.Label2.BackColor = Color.Silver;
			this.Label2.Font = new Font("ＭＳ ゴシック", 14.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Label2.Location = new Point(190, 112);
			this.Label2.Name = "Label2";
			this.Label2.Size = new Size(156, 26);
			this.Label2.TabIndex = 64;
			this.Label2.TextAlign = ContentAlignment.MiddleRight;
			this.CheckBox2.Anchor = AnchorStyles.None;
			this.CheckBox2.BackColor = Color.Transparent;
			this.CheckBox2.Location = new Point(328, 524);
			this.CheckBox2.Name = "CheckBox2";
			this.CheckBox2.Size = new Size(120, 36);
			this.CheckBox2.TabIndex = 66;
			this.CheckBox2.TabStop = false;
			this.CheckBox1.Anchor = AnchorStyles.None;
			this.CheckBox1.BackColor = Color.Transparent;
			this.CheckBox1.Location = new Point(194, 524);
			this.CheckBox1.Name = "CheckBox1";
			this.CheckBox1.Size = new Size(120, 36);
			this.CheckBox1.TabIndex = 64;
			this.CheckBox1.TabStop = false;
			this.CheckBox3.Anchor = AnchorStyles.None;
			this.CheckBox3.BackColor = Color.Transparent;
			this.CheckBox3.Location = new Point(456, 524);
			this.CheckBox3.Name = "CheckBox3";
			this.CheckBox3.Size = new Size(120, 36);
			this.CheckBox3.TabIndex = 64;
			this.CheckBox3.TabStop = false;
			this.CheckBox4.Anchor = AnchorStyles.None;
			this.CheckBox4.BackColor = Color.Transparent;
			this.CheckBox4.Location = new Point(194, 562);
			this.CheckBox4.Name = "CheckBox4";
			this.CheckBox4.Size = new Size(120, 36);
			this.CheckBox4.TabIndex = 64;
			this.CheckBox4.TabStop = false;
			this.CheckBox5.Anchor = AnchorStyles.None;
			this.CheckBox5.BackColor = Color.Transparent;
			this.CheckBox5.Location = new Point(328, 562);
			this.CheckBox5.Name = "CheckBox5";
			this.CheckBox5.Size = new Size(120, 36);
			this.CheckBox5.TabIndex = 64;
			this.CheckBox5.TabStop = false;
			this.CheckBox6.Anchor = AnchorStyles.None;
			this.CheckBox6.BackColor = Color.Transparent;
			this.CheckBox6.Location = new Point(456, 562);
			this.CheckBox6.Name = "CheckBox6";
			this.CheckBox6.Size = new Size(120, 36);
			this.CheckBox6.TabIndex = 64;
			this.CheckBox6.TabStop = false;
			this.RadioButton1.Anchor = AnchorStyles.None;
			this.RadioButton1.BackColor = Color.Transparent;
			this.RadioButton1.Location = new Point(196, 254);
			this.RadioButton1.Name = "RadioButton1";
			this.RadioButton1.Size = new Size(76, 22);
			this.RadioButton1.TabIndex = 67;
			this.RadioButton1.Text = "未選択";
			this.RadioButton2.Anchor = AnchorStyles.None;
			this.RadioButton2.BackColor = Color.Transparent;
			this.RadioButton2.Location = new Point(282, 254);
			this.RadioButton2.Name = "RadioButton2";
			this.RadioButton2.Size = new Size(74, 22);
			this.RadioButton2.TabIndex = 67;
			this.RadioButton2.Text = "男性";
			this.RadioButton3.Anchor = AnchorStyles.None;
			this.RadioButton3.BackColor = Color.Transparent;
			this.RadioButton3.Location = new Point(364, 254);
			this.RadioButton3.Name = "RadioButton3";
			this.RadioButton3.Size = new Size(74, 22);
			this.RadioButton3.TabIndex = 4;
			this.RadioButton3.Text = "女性";
			this.AutoScaleBaseSize = new Size(8, 15);
			this.BackColor = SystemColors.Control;
			this.ClientSize = new Size(1016, 726);
			base.Controls.Add(this.RadioButton3);
			base.Controls.Add(this.RadioButton2);
			base.Controls.Add(this.RadioButton1);
			base.Controls.Add(this.CheckBox4);
			base.Controls.Add(this.CheckBox5);
			base.Controls.Add(this.CheckBox6);
			base.Controls.Add(this.CheckBox1);
			base.Controls.Add(this.CheckBox3);
			base.Controls.Add(this.CheckBox2);
			base.Controls.Add(this.Label2);
			base.Controls.Add(this.Label65);
			base.Controls.Add(this.Label63);
			base.Controls.Add(this.Label61);
			base.Controls.Add(this.Button4);
			base.Controls.Add(this.Mask1);
			base.Controls.Add(this.Date2);
			base.Controls.Add(this.Date1);
			base.Controls.Add(this.Edit1);
			base.Controls.Add(this.Button1);
			base.Controls.Add(this.TextBox7);
			base.Controls.Add(this.TextBox9);
			base.Controls.Add(this.TextBox11);
			base.Controls.Add(this.TextBox2);
			base.Controls.Add(this.Label26);
			base.Controls.Add(this.Button2);
			base.Controls.Add(this.btnDel);
			base.Controls.Add(this.Edit2);
			base.Controls.Add(this.Button3);
			base.Controls.Add(this.PictureBox1);
			base.Controls.Add(this.Label27);
			base.Controls.Add(this.Label32);
			base.Controls.Add(this.Label34);
			base.Controls.Add(this.Label39);
			base.Controls.Add(this.Label73);
			base.Controls.Add(this.Label8);
			base.Controls.Add(this.Label11);
			base.Controls.Add(this.Label14);
			base.Controls.Add(this.Label20);
			base.Controls.Add(this.Label48);
			base.Controls.Add(this.Label51);
			base.Controls.Add(this.Label52);
			base.Controls.Add(this.Label1);
			base.Controls.Add(this.Label17);
			base.Controls.Add(this.Label23);
			base.Controls.Add(this.Label66);
			base.Controls.Add(this.Label3);
			base.Controls.Add(this.Label6);
			base.Controls.Add(this.TextBox12);
			base.Controls.Add(this.TextBox13);
			this.Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			this.Icon = (Icon)resourceManager.GetObject("$this.Icon");
			this.Location = new Point(-4000, 0);
			this.MaximizeBox = false;
			this.Name = "member_set";
			this.StartPosition = FormStartPosition.CenterScreen;
			this.Text = "Shoppers 顧客登録";
			this.WindowState = FormWindowState.Minimized;
			((ISupportInitialize)this.Edit1).EndInit();
			((ISupportInitialize)this.Edit2).EndInit();
			((ISupportInitialize)this.Date1).EndInit();
			((ISupportInitialize)this.Date2).EndInit();
			((ISupportInitialize)this.Mask1).EndInit();
			base.ResumeLayout(false);
		}

		/// <summary>
		/// Closes the form without writing anything.
		/// </summary>
		private void Button3_Click(object sender, EventArgs e)
		{
			base.Close();
		}

		/// <summary>
		/// Looks up address 1 when the postal-code mask loses focus. The text is laid out as 〒,
		/// space, three digits, hyphen, four digits. Mid at positions 3 and 7 picks out the two
		/// digit groups, so 〒 123-4567 yields 123 and 4567, which are looked up as 1234567.
		/// </summary>
		private void Mask1_LostFocus(object sender, EventArgs e)
		{
			// The all-prompt text means nothing was typed, so neither the check nor the lookup
			// runs.
			if (Operators.CompareString(this.Mask1.Text, "〒 ___-____", false) != 0)
			{
				string zip3 = Strings.Mid(this.Mask1.Text, 3, 3);
				string zip4 = Strings.Mid(this.Mask1.Text, 7, 4);
				// A group that still holds prompt characters is not numeric. A partly filled code
				// therefore shows the message and puts focus back on the mask.
				if (!Information.IsNumeric(zip3))
				{
					Interaction.MsgBox("郵便番号には７桁までの数字を入れてください", MsgBoxStyle.OkOnly, null);
					this.Mask1.Focus();
				}
				else
				{
					if (!Information.IsNumeric(zip4))
					{
						Interaction.MsgBox("郵便番号には７桁までの数字を入れてください", MsgBoxStyle.OkOnly, null);
						this.Mask1.Focus();
					}
					else
					{
						// The lookup key has no hyphen, unlike the value Button2_Click stores.
						// Only the first matching row is read. If its column 1 is present it
						// replaces TextBox7; with no match the address stays as typed.
						Module1.setCon();
						Module1.SQLCmd.CommandText = "SELECT * from 郵便番号 where 郵便番号 = @zip";
						Module1.SQLCmd.Parameters.Clear();
						Module1.SQLCmd.Parameters.AddWithValue("@zip", zip3 + zip4);
						Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
						if (Module1.SQLRead.Read() && !Module1.SQLRead.IsDBNull(1))
						{
							this.TextBox7.Text = Strings.Trim(Module1.SQLRead.GetString(1));
						}
						Module1.clsCon();
					}
				}
			}
		}

		/// <summary>
		/// Recomputes the age in Label26 whenever the birth date loses focus. An empty or
		/// all-prompt date leaves Label26 as it was.
		/// </summary>
		private void Date1_LostFocus(object sender, EventArgs e)
		{
			if (Operators.CompareString(this.Date1.Text, "____/__/__", false) != 0)
			{
				if (Operators.CompareString(this.Date1.Text, "", false) != 0)
				{
					// Text that does not parse as a date shows the message and returns focus to
					// Date1.
					if (!Information.IsDate(Strings.Mid(this.Date1.Text, 1, 10)))
					{
						Interaction.MsgBox("日付へ変換できません", MsgBoxStyle.OkOnly, null);
						this.Date1.Focus();
					}
					// Positions 1, 6 and 9 split a yyyy/MM/dd text. Text shorter than 10
					// characters is read as a two-character year at 1, month at 4 and day at 7.
					string birthYear = Strings.Mid(this.Date1.Text, 1, 4);
					string birthMonth = Strings.Mid(this.Date1.Text, 6, 2);
					string birthDay = Strings.Mid(this.Date1.Text, 9, 2);
					if (Strings.Len(this.Date1.Text) < 10)
					{
						birthYear = Strings.Mid(this.Date1.Text, 1, 2);
						birthMonth = Strings.Mid(this.Date1.Text, 4, 2);
						birthDay = Strings.Mid(this.Date1.Text, 7, 2);
					}
					// Today is formatted in the same layout so both dates can be joined into
					// eight-digit yyyyMMdd numbers.
					string todayYear = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 1, 4);
					string todayMonth = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 6, 2);
					string todayDay = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 9, 2);
					// The age is the difference of the two yyyyMMdd numbers divided by 10000 and
					// truncated by the int cast. A year gap of 34 with today's MMdd 0615 and a
					// birth MMdd 0720 gives 340000 − 105 = 339895, so the age shows 33 until the
					// birthday is reached. checked makes an out-of-range result throw
					// OverflowException instead of wrapping.
					int age = checked((int)(Math.Round(Conversion.Val(todayYear + todayMonth + todayDay) - Conversion.Val(birthYear + birthMonth + birthDay)) / 10000.0));
					this.Label26.Text = Strings.Trim(Conversion.Str(age));
				}
			}
		}

		/// <summary>
		/// Checks field lengths, writes the shown member back to 会員情報 and closes the form. Each
		/// length check stops at the first field that is too long, shows its message and focuses
		/// that field, so nothing is written until all checks pass.
		/// </summary>
		private void Button2_Click(object sender, EventArgs e)
		{
			if (Strings.Len(this.Edit1.Text) > 10)
			{
				Interaction.MsgBox("氏名は１０文字以内にお願いします", MsgBoxStyle.OkOnly, null);
				this.Edit1.Focus();
				return;
			}
			if (Strings.Len(this.Edit2.Text) > 20)
			{
				Interaction.MsgBox("氏名は２０文字以内にお願いします", MsgBoxStyle.OkOnly, null);
				this.Edit2.Focus();
				return;
			}
			if (Strings.Len(this.TextBox7.Text) > 30)
			{
				Interaction.MsgBox("住所1は３０文字以内にお願いします", MsgBoxStyle.OkOnly, null);
				this.TextBox7.Focus();
				return;
			}
			if (Strings.Len(this.TextBox9.Text) > 30)
			{
				Interaction.MsgBox("住所2は３０文字以内にお願いします", MsgBoxStyle.OkOnly, null);
				this.TextBox9.Focus();
				return;
			}
			if (Strings.Len(this.TextBox11.Text) > 30)
			{
				Interaction.MsgBox("情報Ａは３０文字以内にお願いします", MsgBoxStyle.OkOnly, null);
				this.TextBox11.Focus();
				return;
			}
			if (Strings.Len(this.TextBox12.Text) > 30)
			{
				Interaction.MsgBox("情報Ｂは３０文字以内にお願いします", MsgBoxStyle.OkOnly, null);
				this.TextBox12.Focus();
				return;
			}
			if (Strings.Len(this.TextBox13.Text) > 30)
			{
				Interaction.MsgBox("情報Ｃは３０文字以内にお願いします", MsgBoxStyle.OkOnly, null);
				this.TextBox13.Focus();
				return;
			}
			// infoB collects the ticked CheckBox1 to CheckBox6 as their digits, each followed by a
			// space.
			string infoB = "";
			string birthYear;
			string birthMonth;
			string birthDay;
			// A blank or all-prompt birth date is stored as 1900-01-01, and chkMember later shows
			// 未設定 as the age for that year.
			if (Strings.Len(this.Date1.Text) > 1 & Operators.CompareString(this.Date1.Text, "____/__/__", false) != 0)
			{
				birthYear = Strings.Mid(this.Date1.Text, 1, 4);
				birthMonth = Strings.Mid(this.Date1.Text, 6, 2);
				birthDay = Strings.Mid(this.Date1.Text, 9, 2);
				// These are the same two layouts Date1_LostFocus reads: yyyy/MM/dd, or a
				// two-character year when the text is shorter than 10.
				if (Strings.Len(this.Date1.Text) < 10)
				{
					birthYear = Strings.Mid(this.Date1.Text, 1, 2);
					birthMonth = Strings.Mid(this.Date1.Text, 4, 2);
					birthDay = Strings.Mid(this.Date1.Text, 7, 2);
				}
			}
			else
			{
				birthYear = "1900";
				birthMonth = "01";
				birthDay = "01";
			}
			string joinYear;
			string joinMonth;
			string joinDay;
			// The join date follows the same split rules and the same 1900-01-01 fallback when
			// blank.
			if (Strings.Len(this.Date2.Text) > 1 & Operators.CompareString(this.Date2.Text, "____/__/__", false) != 0)
			{
				joinYear = Strings.Mid(this.Date2.Text, 1, 4);
				joinMonth = Strings.Mid(this.Date2.Text, 6, 2);
				joinDay = Strings.Mid(this.Date2.Text, 9, 2);
				if (Strings.Len(this.Date2.Text) < 10)
				{
					joinYear = Strings.Mid(this.Date2.Text, 1, 2);
					joinMonth = Strings.Mid(this.Date2.Text, 4, 2);
					joinDay = Strings.Mid(this.Date2.Text, 7, 2);
				}
			}
			else
			{
				joinYear = "1900";
				joinMonth = "01";
				joinDay = "01";
			}
			// Ticking CheckBox1 and CheckBox3, for example, gives "1 3 ", which is stored trimmed
			// as 1 3. chkMember restores the boxes by searching this string for each digit.
			if (this.CheckBox1.Checked)
			{
				infoB = "1 ";
			}
			if (this.CheckBox2.Checked)
			{
				infoB += "2 ";
			}
			if (this.CheckBox3.Checked)
			{
				infoB += "3 ";
			}
			if (this.CheckBox4.Checked)
			{
				infoB += "4 ";
			}
			if (this.CheckBox5.Checked)
			{
				infoB += "5 ";
			}
			if (this.CheckBox6.Checked)
			{
				infoB += "6 ";
			}
			// Sex is coded 0, 1 or 2 from the radio buttons. With none checked it stays 0, the
			// same code as 未選択.
			int sex = 0;
			if (this.RadioButton1.Checked)
			{
				sex = 0;
			}
			if (this.RadioButton2.Checked)
			{
				sex = 1;
			}
			if (this.RadioButton3.Checked)
			{
				sex = 2;
			}
			// These cuts come after the checks above, so fields already limited to 10, 20 or 30
			// characters pass through unchanged. The mail text in TextBox2 has no earlier check,
			// so 256 is its only limit.
			this.Edit1.Text = Strings.Left(this.Edit1.Text, 20);
			this.Edit2.Text = Strings.Left(this.Edit2.Text, 20);
			this.TextBox2.Text = Strings.Left(this.TextBox2.Text, 256);
			this.TextBox7.Text = Strings.Left(this.TextBox7.Text, 40);
			this.TextBox9.Text = Strings.Left(this.TextBox9.Text, 40);
			this.TextBox11.Text = Strings.Left(this.TextBox11.Text, 40);
			this.TextBox12.Text = Strings.Left(this.TextBox12.Text, 40);
			this.TextBox13.Text = Strings.Left(this.TextBox13.Text, 40);
			// When the mail text contains @, the program writes a QR image of Module1.x_mise, a
			// space and the trimmed K_CODE to outpics.jpg in the working directory, then shows the
			// picmarg dialog. A negative EncodeData result shows an error and returns, so the
			// record is not updated.
			if (Operators.CompareString(this.TextBox2.Text, "", false) != 0 & Strings.InStr(this.TextBox2.Text, "@", CompareMethod.Binary) > 0)
			{
				QR_Encode_Class.QR_Encode qrEncoder = new QR_Encode_Class.QR_Encode();
				Module1.K_num = Strings.Trim(Module1.K_CODE);
				if (qrEncoder.EncodeData(1, 1, false, -1, 5, Module1.x_mise + " " + Strings.Trim(Module1.K_CODE), ".\\outpics.jpg", false, 255, 255) < 0)
				{
					Interaction.MsgBox("QRえらー", MsgBoxStyle.OkOnly, null);
					return;
				}
				picmarg cardForm = new picmarg();
				// TopMost is lowered while the modal picmarg dialog is open and raised again after
				// it closes.
				this.TopMost = false;
				cardForm.ShowDialog();
				this.TopMost = true;
			}
			Module1.setCon();
			// The key is Label6's number zero-padded to 10 digits: 123 becomes 0000000123, and an
			// empty Label6 gives 0 and so 0000000000. Str puts a leading space before positive
			// numbers, which Trim removes before padding.
			string id = Strings.Right("00000000000" + Strings.Trim(Conversion.Str(Conversion.Val(this.Label6.Text))), 10);
			// Only a row whose management number and code both match is changed. The statement
			// also sets the delete flag back to 0.
			Module1.SQLCmd.CommandText = "UPDATE 会員情報 set 会員コード = @code, 会員氏名 = @name, ふりがな = @kana, 性別 = @sex, 生年月日 = @birth, 入会日 = @joined, 郵便番号 = @zip, 住所１ = @addr1, 住所２ = @addr2, 情報A = @infoA, 情報B = @infoB, 情報C = @infoC, メール = @mail, 削除フラグ = 0, 更新日時 = @updated where 管理番号 = @id and 会員コード = @code";
			Module1.SQLCmd.Parameters.Clear();
			Module1.SQLCmd.Parameters.AddWithValue("@code", Module1.K_CODE ?? "");
			Module1.SQLCmd.Parameters.AddWithValue("@name", Strings.Trim(this.Edit1.Text));
			Module1.SQLCmd.Parameters.AddWithValue("@kana", Strings.Trim(this.Edit2.Text));
			Module1.SQLCmd.Parameters.AddWithValue("@sex", sex);
			// Dates are sent as yyyy-MM-dd 00:00:00 text assembled from the split parts, or from
			// the 1900 fallback.
			Module1.SQLCmd.Parameters.AddWithValue("@birth", birthYear + "-" + birthMonth + "-" + birthDay + " 00:00:00");
			Module1.SQLCmd.Parameters.AddWithValue("@joined", joinYear + "-" + joinMonth + "-" + joinDay + " 00:00:00");
			// Dropping the first two characters, 〒 and the space, stores the code with its hyphen.
			// chkMember puts the 〒 prefix back when loading.
			Module1.SQLCmd.Parameters.AddWithValue("@zip", Strings.Mid(Strings.Trim(this.Mask1.Text), 3));
			Module1.SQLCmd.Parameters.AddWithValue("@addr1", Strings.Trim(this.TextBox7.Text));
			Module1.SQLCmd.Parameters.AddWithValue("@addr2", Strings.Trim(this.TextBox9.Text));
			Module1.SQLCmd.Parameters.AddWithValue("@infoA", Strings.Trim(this.TextBox11.Text));
			Module1.SQLCmd.Parameters.AddWithValue("@infoB", Strings.Trim(infoB));
			Module1.SQLCmd.Parameters.AddWithValue("@infoC", Strings.Trim(this.TextBox13.Text));
			Module1.SQLCmd.Parameters.AddWithValue("@mail", Strings.Trim(this.TextBox2.Text));
			// The update time is sent as text in the current culture's default date and time
			// format.
			Module1.SQLCmd.Parameters.AddWithValue("@updated", Conversions.ToString(DateAndTime.Now));
			Module1.SQLCmd.Parameters.AddWithValue("@id", id);
			Module1.SQLCmd.ExecuteNonQuery();
			Module1.clsCon();
			// & binds tighter than &&, so the reissue question is asked only when the mail text is
			// non-empty and contains @. A Yes calls gosendmail with 1.
			if (Operators.CompareString(this.TextBox2.Text, "", false) != 0 & Strings.InStr(this.TextBox2.Text, "@", CompareMethod.Binary) > 0 && Interaction.MsgBox("会員カードを再発行しますか？", MsgBoxStyle.YesNo, null) == MsgBoxResult.Yes)
			{
				this.gosendmail(1);
			}
			Interaction.MsgBox("更新しました", MsgBoxStyle.OkOnly, null);
			this.clearDisplay();
			base.Close();
		}

		/// <summary>
		/// Loads the member whose code equals ID into the form and returns true when a live record
		/// is shown. For an empty or unknown ID it disables delete and captions Button2 登録実行; for a
		/// loaded record it enables delete and captions Button2 登録変更. Module1.i_del is reset to 0
		/// and becomes 1 only when the record carries the delete flag.
		/// </summary>
		private bool chkMember(string ID, string mode)
		{
			string infoB = "";
			bool result = false;
			Module1.i_del = 0;
			if (Operators.CompareString(ID, "", false) == 0)
			{
				result = false;
				this.btnDel.Enabled = false;
				this.Button2.Text = "登録実行";
				this.Button3.Text = "閉じる";
			}
			else
			{
				Module1.setCon();
				Module1.SQLCmd.CommandText = "SELECT * from 会員情報 where 会員コード = @code";
				Module1.SQLCmd.Parameters.Clear();
				Module1.SQLCmd.Parameters.AddWithValue("@code", ID);
				Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
				// No row at all puts the form in the new-entry state and closes the reader before
				// returning false.
				bool found = Module1.SQLRead.Read();
				if (!found)
				{
					result = false;
					this.btnDel.Enabled = false;
					this.Button2.Text = "登録実行";
					this.Button3.Text = "閉じる";
					Module1.clsRead();
					return result;
				}
				// The database match is followed by an exact comparison of trimmed column 1 with
				// ID. This skips rows the query matched but that differ after trimming, for
				// example by letter case under a case-insensitive collation. GetString(1) is
				// called on every row examined.
				while (found && Operators.CompareString(Strings.Trim(Module1.SQLRead.GetString(1)), ID, false) != 0)
				{
					found = Module1.SQLRead.Read();
				}
				if (found)
				{
					if (!Module1.SQLRead.IsDBNull(1))
					{
						// Column 0 is the management number. Label6 keeps it as the key for the
						// update and delete statements.
						this.Label6.Text = Strings.Trim(Module1.SQLRead.GetString(0));
						object deleted = null;
						// Column 17 holds the delete flag. A null flag leaves deleted as Nothing, and
						// the VB comparison treats Nothing as 0, so a null flag counts as not
						// deleted.
						if (!Module1.SQLRead.IsDBNull(17))
						{
							deleted = Module1.SQLRead.GetValue(17);
						}
						if (Operators.ConditionalCompareObjectNotEqual(deleted, 0, false))
						{
							Interaction.MsgBox("このデータは、削除されていてます。", MsgBoxStyle.OkOnly, null);
							this.clearDisplay();
							Module1.i_del = 1;
							Module1.clsRead();
							return result;
						}
						Module1.xkcode = Strings.Trim(Module1.SQLRead.GetString(0));
						if (!Module1.SQLRead.IsDBNull(1))
						{
							this.Label2.Text = Strings.Trim(Module1.SQLRead.GetString(1));
						}
						if (!Module1.SQLRead.IsDBNull(2))
						{
							this.Edit1.Text = Strings.Trim(Module1.SQLRead.GetString(2));
						}
						if (!Module1.SQLRead.IsDBNull(3))
						{
							this.Edit2.Text = Strings.Trim(Module1.SQLRead.GetString(3));
						}
						if (!Module1.SQLRead.IsDBNull(4))
						{
							// A stored value other than 0, 1 or 2 leaves every radio button as it
							// was.
							int sex = Module1.SQLRead.GetInt32(4);
							if (sex == 0)
							{
								this.RadioButton1.Checked = true;
							}
							if (sex == 1)
							{
								this.RadioButton2.Checked = true;
							}
							if (sex == 2)
							{
								this.RadioButton3.Checked = true;
							}
						}
						if (!Module1.SQLRead.IsDBNull(5))
						{
							// Dates come back as DateTime values and reach the Date controls as
							// strings in the current culture's format.
							this.Date1.Text = Strings.Trim(Conversions.ToString(Module1.SQLRead.GetDateTime(5)));
						}
						if (!Module1.SQLRead.IsDBNull(6))
						{
							this.Date2.Text = Strings.Trim(Conversions.ToString(Module1.SQLRead.GetDateTime(6)));
						}
						if (!Module1.SQLRead.IsDBNull(7))
						{
							// The stored code, which includes the hyphen, is shown behind the 〒
							// prefix that Button2_Click strips when saving.
							this.Mask1.Text = "〒 " + Strings.Trim(Module1.SQLRead.GetString(7));
						}
						if (!Module1.SQLRead.IsDBNull(8))
						{
							this.TextBox7.Text = Strings.Trim(Module1.SQLRead.GetString(8));
						}
						if (!Module1.SQLRead.IsDBNull(9))
						{
							this.TextBox9.Text = Strings.Trim(Module1.SQLRead.GetString(9));
						}
						if (!Module1.SQLRead.IsDBNull(10))
						{
							this.TextBox11.Text = Strings.Trim(Module1.SQLRead.GetString(10));
						}
						if (!Module1.SQLRead.IsDBNull(11))
						{
							// Column 11 is the space-separated digit list written from the check
							// boxes, and each digit found ticks its box. Boxes are only ever set
							// to ticked here; clearDisplay is what unticks them.
							infoB = Strings.Trim(Module1.SQLRead.GetString(11));
						}
						if (!Module1.SQLRead.IsDBNull(12))
						{
							this.TextBox13.Text = Strings.Trim(Module1.SQLRead.GetString(12));
						}
						if (Strings.InStr(infoB, "1", CompareMethod.Binary) != 0)
						{
							this.CheckBox1.Checked = true;
						}
						if (Strings.InStr(infoB, "2", CompareMethod.Binary) != 0)
						{
							this.CheckBox2.Checked = true;
						}
						if (Strings.InStr(infoB, "3", CompareMethod.Binary) != 0)
						{
							this.CheckBox3.Checked = true;
						}
						if (Strings.InStr(infoB, "4", CompareMethod.Binary) != 0)
						{
							this.CheckBox4.Checked = true;
						}
						if (Strings.InStr(infoB, "5", CompareMethod.Binary) != 0)
						{
							this.CheckBox5.Checked = true;
						}
						if (Strings.InStr(infoB, "6", CompareMethod.Binary) != 0)
						{
							this.CheckBox6.Checked = true;
						}
						if (!Module1.SQLRead.IsDBNull(13))
						{
							this.TextBox2.Text = Strings.Trim(Module1.SQLRead.GetString(13));
						}
						if (!Module1.SQLRead.IsDBNull(14))
						{
							// Columns 14 and 16 are money values shown as whole numbers beside the
							// 来店回数 and ポイント captions. Convert.ToInt32 rounds to the nearest
							// integer with halves going to the even one, so 2.5 shows as 2.
							this.Label63.Text = Conversions.ToString(Convert.ToInt32(Module1.SQLRead.GetSqlMoney(14).ToDecimal()));
						}
						if (!Module1.SQLRead.IsDBNull(15))
						{
							// The first 10 characters of the culture-formatted last-visit date are
							// shown. A year of 1900 blanks it.
							this.Label61.Text = Strings.Mid(Strings.Trim(Conversions.ToString(Module1.SQLRead.GetDateTime(15))), 1, 10);
							string visitYear = Strings.Mid(this.Label61.Text, 1, 4);
							if (Strings.Len(this.Date1.Text) < 10)
							{
								visitYear = Strings.Mid(this.Label61.Text, 1, 2);
							}
							if (Operators.CompareString(visitYear, "1900", false) == 0)
							{
								this.Label61.Text = "";
							}
						}
						if (!Module1.SQLRead.IsDBNull(16))
						{
							this.Label65.Text = Conversions.ToString(Convert.ToInt32(Module1.SQLRead.GetSqlMoney(16).ToDecimal()));
						}
						// This is the same age formula as Date1_LostFocus, applied to the birth
						// date just loaded. Year 1900, which Button2_Click stores for a blank
						// birth date, shows 未設定 instead.
						string birthYear = Strings.Mid(this.Date1.Text, 1, 4);
						string birthMonth = Strings.Mid(this.Date1.Text, 6, 2);
						string birthDay = Strings.Mid(this.Date1.Text, 9, 2);
						if (Strings.Len(this.Date1.Text) < 10)
						{
							birthYear = Strings.Mid(this.Date1.Text, 1, 2);
							birthMonth = Strings.Mid(this.Date1.Text, 4, 2);
							birthDay = Strings.Mid(this.Date1.Text, 7, 2);
						}
						string todayYear = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 1, 4);
						string todayMonth = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 6, 2);
						string todayDay = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 9, 2);
						int age = checked((int)(Math.Round(Conversion.Val(todayYear + todayMonth + todayDay) - Conversion.Val(birthYear + birthMonth + birthDay)) / 10000.0));
						if (Operators.CompareString(birthYear, "1900", false) == 0)
						{
							this.Label26.Text = "未設定";
						}
						else
						{
							this.Label26.Text = Strings.Trim(Conversion.Str(age));
						}
						result = true;
						this.btnDel.Enabled = true;
						// The enabled delete image is loaded from b120.bmp in the current working
						// directory, and Image.FromFile throws if that file is missing.
						this.btnDel.BackgroundImage = Image.FromFile("b120.bmp");
						this.Button2.Text = "登録変更";
					}
					else
					{
						result = true;
						if (Operators.CompareString(mode, "set", false) == 0)
						{
							this.clearDisplay();
							if (!Information.IsDBNull(Module1.SQLRead.GetValue(15)))
							{
								this.Button2.Text = "登録変更";
								this.btnDel.Enabled = true;
								this.btnDel.BackgroundImage = Image.FromFile("b120.bmp");
							}
						}
						else
						{
							this.btnDel.Enabled = false;
							this.btnDel.BackgroundImage = Image.FromFile("b123.bmp");
							this.Button2.Text = "登録実行";
							this.Button3.Text = "閉じる";
						}
					}
				}
				// The reader is closed through clsRead on every path that opened it, including the
				// early returns above.
				Module1.clsRead();
			}
			return result;
		}

		/// <summary>
		/// Blanks every input, value label, radio button and check box, and turns Multiline back on
		/// for the five text boxes that the KeyDown handlers switch off. It always returns null,
		/// which the callers ignore.
		/// </summary>
		private object clearDisplay()
		{
			this.Label6.Text = "";
			this.Label2.Text = "";
			this.Edit1.Text = "";
			this.Edit2.Text = "";
			this.RadioButton1.Checked = false;
			this.RadioButton2.Checked = false;
			this.RadioButton3.Checked = false;
			this.Date1.Text = "";
			this.Date2.Text = "";
			this.Mask1.Text = "";
			this.TextBox7.Text = "";
			this.TextBox9.Text = "";
			this.TextBox11.Text = "";
			this.TextBox2.Text = "";
			this.TextBox12.Text = "";
			this.TextBox13.Text = "";
			this.Label61.Text = "";
			this.Label63.Text = "";
			this.Label65.Text = "";
			this.Label26.Text = "";
			this.CheckBox1.Checked = false;
			this.CheckBox2.Checked = false;
			this.CheckBox3.Checked = false;
			this.CheckBox4.Checked = false;
			this.CheckBox5.Checked = false;
			this.CheckBox6.Checked = false;
			this.TextBox7.Multiline = true;
			this.TextBox9.Multiline = true;
			this.TextBox11.Multiline = true;
			this.TextBox12.Multiline = true;
			this.TextBox13.Multiline = true;
			return null;
		}

		/// <summary>
		/// Marks the shown member as deleted. After confirmation, the row keyed by Label6 is
		/// rewritten from the controls with 削除フラグ = 1, which makes chkMember refuse to load it
		/// afterwards. Any answer other than No goes ahead.
		/// </summary>
		private void btnDel_Click(object sender, EventArgs e)
		{
			if (Interaction.MsgBox("表示されている会員様の削除を行います。よろしいですか？", MsgBoxStyle.YesNo, null) != MsgBoxResult.No)
			{
				// The check boxes and radio buttons are encoded the same way as in Button2_Click.
				string infoB = "";
				if (this.CheckBox1.Checked)
				{
					infoB = "1 ";
				}
				if (this.CheckBox2.Checked)
				{
					infoB += "2 ";
				}
				if (this.CheckBox3.Checked)
				{
					infoB += "3 ";
				}
				if (this.CheckBox4.Checked)
				{
					infoB += "4 ";
				}
				if (this.CheckBox5.Checked)
				{
					infoB += "5 ";
				}
				if (this.CheckBox6.Checked)
				{
					infoB += "6 ";
				}
				int sex = 0;
				if (this.RadioButton1.Checked)
				{
					sex = 0;
				}
				if (this.RadioButton2.Checked)
				{
					sex = 1;
				}
				if (this.RadioButton3.Checked)
				{
					sex = 2;
				}
				Module1.setCon();
				// This WHERE clause matches on the management number alone, not on the code as
				// well.
				Module1.SQLCmd.CommandText = "update 会員情報 set 会員コード = @code, 会員氏名 = @name,ふりがな = @kana, 性別 = @sex, 生年月日 = @birth, 入会日 = @joined, 郵便番号 = @zip, 住所１ = @addr1, 住所２ = @addr2, メール = @mail, 情報A = @infoA, 情報B = @infoB, 情報C = @infoC, 削除フラグ = 1, 更新日時 = @updated where 管理番号 = @id";
				Module1.SQLCmd.Parameters.Clear();
				Module1.SQLCmd.Parameters.AddWithValue("@code", Strings.Trim(Module1.K_CODE));
				Module1.SQLCmd.Parameters.AddWithValue("@name", Strings.Trim(this.Edit1.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@kana", Strings.Trim(this.Edit2.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@sex", sex);
				// Unlike Button2_Click, the dates are sent as the controls' trimmed text with no
				// 1900 fallback, and the key is Label6's text without zero padding.
				Module1.SQLCmd.Parameters.AddWithValue("@birth", Strings.Trim(this.Date1.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@joined", Strings.Trim(this.Date2.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@zip", Strings.Mid(Strings.Trim(this.Mask1.Text), 3));
				Module1.SQLCmd.Parameters.AddWithValue("@addr1", Strings.Trim(this.TextBox7.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@addr2", Strings.Trim(this.TextBox9.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@mail", Strings.Trim(this.TextBox2.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@infoA", Strings.Trim(this.TextBox11.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@infoB", Strings.Trim(infoB));
				Module1.SQLCmd.Parameters.AddWithValue("@infoC", Strings.Trim(this.TextBox13.Text));
				Module1.SQLCmd.Parameters.AddWithValue("@updated", Conversions.ToString(DateAndTime.Now));
				Module1.SQLCmd.Parameters.AddWithValue("@id", this.Label6.Text ?? "");
				Module1.SQLCmd.ExecuteNonQuery();
				Module1.clsCon();
				this.Button2.Text = "登録実行";
				this.btnDel.Enabled = false;
				Interaction.MsgBox("削除しました", MsgBoxStyle.OkOnly, null);
				this.clearDisplay();
				base.Close();
			}
		}

		/// <summary>
		/// Opens the histry1 dialog modally. The trimmed current code is placed in Module1.txtcode
		/// before ShowDialog, and TopMost is lowered for the dialog's duration.
		/// </summary>
		private void Button1_Click(object sender, EventArgs e)
		{
			histry1 histry = new histry1();
			this.TopMost = false;
			Module1.txtcode = Strings.Trim(Module1.K_CODE);
			histry.ShowDialog();
			this.TopMost = true;
		}

		/// <summary>
		/// Clicking the 入会日 caption fills the join date with today; Label17_Click does the same for
		/// the birth date under 生年月日.
		/// </summary>
		private void Label23_Click(object sender, EventArgs e)
		{
			this.Date2.Text = Strings.Format(DateAndTime.Now, "yyyy/MM/dd");
		}

		private void Label17_Click(object sender, EventArgs e)
		{
			this.Date1.Text = Strings.Format(DateAndTime.Now, "yyyy/MM/dd");
		}

		/// <summary>
		/// Return moves focus along a fixed chain: Edit1, Edit2, Date2, Date1, Mask1, TextBox7,
		/// TextBox9, TextBox2, TextBox11, then Button2. TextBox12 leads to TextBox13 and then to
		/// Button2. Setting Handled stops the control from acting on the key itself.
		/// </summary>
		private void Edit1_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.Edit2.Focus();
			}
		}

		private void Edit2_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.Date2.Focus();
			}
		}

		/// <summary>
		/// TextBox7 is made multiline again before it receives focus.
		/// </summary>
		private void mask1_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.TextBox7.Multiline = true;
				this.TextBox7.Focus();
			}
		}

		/// <summary>
		/// When Return leaves a text box, that box is set to single-line. Later handlers turn an
		/// earlier box back to multiline on their first key of any kind.
		/// </summary>
		private void TextBox7_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.TextBox7.Multiline = false;
				this.TextBox9.Focus();
			}
		}

		/// <summary>
		/// Any key here, not only Return, turns TextBox7 back to multiline.
		/// </summary>
		private void TextBox9_KeyDown(object sender, KeyEventArgs e)
		{
			this.TextBox7.Multiline = true;
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.TextBox9.Multiline = false;
				this.TextBox2.Focus();
			}
		}

		/// <summary>
		/// TextBox2 restores its own Multiline on every key, then clears it when Return leaves for
		/// TextBox11.
		/// </summary>
		private void TextBox2_KeyDown(object sender, KeyEventArgs e)
		{
			this.TextBox2.Multiline = true;
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.TextBox2.Multiline = false;
				this.TextBox11.Focus();
			}
		}

		/// <summary>
		/// Any key here turns TextBox9 back to multiline; Return sends focus straight to the save
		/// button.
		/// </summary>
		private void TextBox11_KeyDown(object sender, KeyEventArgs e)
		{
			this.TextBox9.Multiline = true;
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.TextBox11.Multiline = false;
				this.Button2.Focus();
			}
		}

		private void TextBox12_KeyDown(object sender, KeyEventArgs e)
		{
			this.TextBox11.Multiline = true;
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.TextBox12.Multiline = false;
				this.TextBox13.Focus();
			}
		}

		private void TextBox13_KeyDown(object sender, KeyEventArgs e)
		{
			this.TextBox12.Multiline = true;
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.TextBox13.Multiline = false;
				this.Button2.Focus();
			}
		}

		/// <summary>
		/// Any key in Date1 turns TextBox13 back to multiline.
		/// </summary>
		private void Date1_KeyDown(object sender, KeyEventArgs e)
		{
			this.TextBox13.Multiline = true;
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.Mask1.Focus();
			}
		}

		private void Date2_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.Date1.Focus();
			}
		}

		private void listbox1_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Return)
			{
				e.Handled = true;
				this.Date2.Focus();
			}
		}

		/// <summary>
		/// Prepares a value for embedding in SQL text according to its Microsoft.VisualBasic
		/// VariantType code. Empty (0) gives the two-quote literal '', and Null (1, as for DBNull)
		/// gives NULL. A String (8) has each single quote doubled, so it's becomes it''s, with no
		/// surrounding quotes added. Every other type, dates included, is returned unchanged.
		/// </summary>
		public object es(object s)
		{
			object result;
			object varType = Information.VarType(RuntimeHelpers.GetObjectValue(s));
			if (Operators.ConditionalCompareObjectEqual(varType, 0, false))
			{
				result = "''";
			}
			else
			{
				if (Operators.ConditionalCompareObjectEqual(varType, 1, false))
				{
					result = "NULL";
				}
				else
				{
					// Codes 2 to 6 are Short, Integer, Single, Double and Currency, which are
					// passed through as they are.
					if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.ConditionalCompareObjectEqual(varType, 2, false), Operators.ConditionalCompareObjectEqual(varType, 3, false)), Operators.ConditionalCompareObjectEqual(varType, 4, false)), Operators.ConditionalCompareObjectEqual(varType, 5, false)), Operators.ConditionalCompareObjectEqual(varType, 6, false))))
					{
						result = RuntimeHelpers.GetObjectValue(s);
					}
					else
					{
						if (Operators.ConditionalCompareObjectEqual(varType, 8, false))
						{
							result = Strings.Replace(Conversions.ToString(s), "'", "''", 1, -1, CompareMethod.Binary);
						}
						else
						{
							if (Operators.ConditionalCompareObjectEqual(varType, 9, false))
							{
								result = RuntimeHelpers.GetObjectValue(s);
							}
							else
							{
								if (Operators.ConditionalCompareObjectEqual(varType, 10, false))
								{
									result = RuntimeHelpers.GetObjectValue(s);
								}
								else
								{
									if (Operators.ConditionalCompareObjectEqual(varType, 11, false))
									{
										result = RuntimeHelpers.GetObjectValue(s);
									}
									else
									{
										if (Operators.ConditionalCompareObjectEqual(varType, 12, false))
										{
											result = RuntimeHelpers.GetObjectValue(s);
										}
										else
										{
											if (Operators.ConditionalCompareObjectEqual(varType, 13, false))
											{
												result = RuntimeHelpers.GetObjectValue(s);
											}
											else
											{
												result = RuntimeHelpers.GetObjectValue(s);
											}
										}
									}
								}
							}
						}
					}
				}
			}
			return RuntimeHelpers.GetObjectValue(result);
		}

		/// <summary>
		/// This is the クリア button of the colour theme: it disables delete, blanks the fields and
		/// closes the form.
		/// </summary>
		private void Button4_Click(object sender, EventArgs e)
		{
			this.btnDel.Enabled = false;
			this.clearDisplay();
			base.Close();
		}

		/// <summary>
		/// Returns the folder of the executing assembly's file. The bitmaps in this form are loaded
		/// by bare names instead, which resolve against the current working directory.
		/// </summary>
		public static string GetAppPath()
		{
			return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
		}

		/// <summary>
		/// Applies the theme selected by Module1.body_color. At 0 it shows PictureBox1, clears the
		/// captions of Button1 to Button3 and loads the bitmap faces from the working directory,
		/// where a missing file throws. Any other value hides PictureBox1, gives every button a
		/// text caption and no image, and colours the form and its controls from Module1.fbc, ctlbc
		/// and ctlfc at the rounded index. It returns null.
		/// </summary>
		private object set_me_black()
		{
			if (Module1.body_color == 0.0)
			{
				this.Button3.Text = "";
				this.Button1.Text = "";
				this.Button2.Text = "";
				this.PictureBox1.Visible = true;
				this.PictureBox1.BackgroundImage = Image.FromFile("touroku.bmp");
				this.BackgroundImage = Image.FromFile("backgrand.bmp");
				this.Button1.BackgroundImage = Image.FromFile("b040.bmp");
				this.Button2.BackgroundImage = Image.FromFile("b010.bmp");
				this.Button3.BackgroundImage = Image.FromFile("b090.bmp");
				this.Button4.BackgroundImage = Image.FromFile("b030.bmp");
				this.btnDel.BackgroundImage = Image.FromFile("b123.bmp");
				this.Button1.ForeColor = Color.Transparent;
				this.Button2.ForeColor = Color.Transparent;
				this.Button3.ForeColor = Color.Transparent;
				this.Button4.ForeColor = Color.Transparent;
				this.btnDel.ForeColor = Color.Transparent;
				this.Button1.BackColor = Color.Transparent;
				this.Button2.BackColor = Color.Transparent;
				this.Button3.BackColor = Color.Transparent;
				this.Button4.BackColor = Color.Transparent;
				this.btnDel.BackColor = Color.Transparent;
			}
			else
			{
				this.PictureBox1.Visible = false;
				this.Button1.Text = "履歴表示";
				this.Button2.Text = "登録実行";
				this.Button3.Text = "閉じる";
				this.btnDel.Text = "削除実行";
				this.Button4.Text = "クリア";
				this.Button1.BackgroundImage = null;
				this.Button2.BackgroundImage = null;
				this.Button3.BackgroundImage = null;
				this.Button4.BackgroundImage = null;
				this.btnDel.BackgroundImage = null;
				// The arrays hold boxed Color values. ?? supplies Color.Empty before the unboxing
				// cast, which would throw on a null entry.
				this.BackColor = (Color)(Module1.fbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label73.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label52.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button4.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.btnDel.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label66.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button3.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button2.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button1.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label51.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label48.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label39.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label34.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label32.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label27.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label23.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label20.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label17.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label14.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label11.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label8.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label6.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label3.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label1.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox1.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox2.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox3.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox4.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox5.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox6.BackColor = (Color)(Module1.ctlbc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label73.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label52.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button4.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.btnDel.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label66.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button3.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button2.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Button1.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label51.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label48.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label39.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label34.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label32.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label27.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label23.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label20.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label17.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label14.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label11.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label8.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label6.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label3.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.Label1.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox1.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox2.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox3.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox4.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox5.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
				this.CheckBox6.ForeColor = (Color)(Module1.ctlfc[checked((int)Math.Round(Module1.body_color))] ?? Color.Empty);
			}
			return null;
		}

		/// <summary>
		/// The hover and focus handlers swap a button's face only in the bitmap theme. MouseEnter
		/// and GotFocus load the file name ending in 1, and MouseLeave and LostFocus load the one
		/// ending in 0.
		/// </summary>
		private void Button3_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b091.bmp");
				// The new image is loaded before the old one is disposed, so a missing file leaves
				// the current face in place. Disposing the replaced image also releases the file
				// lock that Image.FromFile holds.
				this.Button3.BackgroundImage?.Dispose();
				this.Button3.BackgroundImage = image;
			}
		}

		private void Button3_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b090.bmp");
				this.Button3.BackgroundImage?.Dispose();
				this.Button3.BackgroundImage = image;
			}
		}

		private void Button2_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b011.bmp");
				this.Button2.BackgroundImage?.Dispose();
				this.Button2.BackgroundImage = image;
			}
		}

		private void Button2_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b010.bmp");
				this.Button2.BackgroundImage?.Dispose();
				this.Button2.BackgroundImage = image;
			}
		}

		private void Button1_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b041.bmp");
				this.Button1.BackgroundImage?.Dispose();
				this.Button1.BackgroundImage = image;
			}
		}

		private void Button1_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b040.bmp");
				this.Button1.BackgroundImage?.Dispose();
				this.Button1.BackgroundImage = image;
			}
		}

		private void Button4_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b031.bmp");
				this.Button4.BackgroundImage?.Dispose();
				this.Button4.BackgroundImage = image;
			}
		}

		private void Button4_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b030.bmp");
				this.Button4.BackgroundImage?.Dispose();
				this.Button4.BackgroundImage = image;
			}
		}

		/// <summary>
		/// The delete button shows b121 on hover only while it is enabled; a disabled button keeps
		/// b123.
		/// </summary>
		private void btnDel_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				if (this.btnDel.Enabled)
				{
					Image image = Image.FromFile("b121.bmp");
					this.btnDel.BackgroundImage?.Dispose();
					this.btnDel.BackgroundImage = image;
				}
				else
				{
					Image image = Image.FromFile("b123.bmp");
					this.btnDel.BackgroundImage?.Dispose();
					this.btnDel.BackgroundImage = image;
				}
			}
		}

		/// <summary>
		/// On leaving, an enabled delete button returns to b120 and a disabled one to b123.
		/// </summary>
		private void btnDel_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				if (this.btnDel.Enabled)
				{
					Image image = Image.FromFile("b120.bmp");
					this.btnDel.BackgroundImage?.Dispose();
					this.btnDel.BackgroundImage = image;
				}
				else
				{
					Image image = Image.FromFile("b123.bmp");
					this.btnDel.BackgroundImage?.Dispose();
					this.btnDel.BackgroundImage = image;
				}
			}
		}

		/// <summary>
		/// A right click on the close button steps to the next theme and reapplies it. Above
		/// Module1.max_body_color the value wraps to 0, so with a maximum of 3 the sequence runs 0,
		/// 1, 2, 3, 0. Button's Click is raised only for the left button, so this does not close
		/// the form.
		/// </summary>
		private void Button3_MouseDown(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Right)
			{
				Module1.body_color += 1.0;
				if (Module1.body_color > Module1.max_body_color)
				{
					Module1.body_color = 0.0;
				}
				this.set_me_black();
			}
		}

		/// <summary>
		/// Focus gives the same face swap as hovering, so moving through the buttons with the
		/// keyboard highlights them too.
		/// </summary>
		private void Button1_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b041.bmp");
				this.Button1.BackgroundImage?.Dispose();
				this.Button1.BackgroundImage = image;
			}
		}

		private void Button1_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b040.bmp");
				this.Button1.BackgroundImage?.Dispose();
				this.Button1.BackgroundImage = image;
			}
		}

		private void Button2_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b011.bmp");
				this.Button2.BackgroundImage?.Dispose();
				this.Button2.BackgroundImage = image;
			}
		}

		private void Button2_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b010.bmp");
				this.Button2.BackgroundImage?.Dispose();
				this.Button2.BackgroundImage = image;
			}
		}

		private void Button3_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b091.bmp");
				this.Button3.BackgroundImage?.Dispose();
				this.Button3.BackgroundImage = image;
			}
		}

		private void Button3_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b090.bmp");
				this.Button3.BackgroundImage?.Dispose();
				this.Button3.BackgroundImage = image;
			}
		}

		private void Button4_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b031.bmp");
				this.Button4.BackgroundImage?.Dispose();
				this.Button4.BackgroundImage = image;
			}
		}

		private void Button4_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color == 0.0)
			{
				Image image = Image.FromFile("b030.bmp");
				this.Button4.BackgroundImage?.Dispose();
				this.Button4.BackgroundImage = image;
			}
		}

		/// <summary>
		/// Every control property follows one pattern. The setter detaches this form's handlers
		/// from the old control, stores the new one and attaches them to it. InitializeComponent's
		/// assignments are therefore what wire the events, and reassigning a control moves them.
		/// Synchronized makes each setter hold the form instance's lock while it runs.
		/// </summary>
		internal virtual Edit Edit1
		{
			get
			{
				return this._Edit1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Edit1 != null)
				{
					this._Edit1.KeyDown -= this.Edit1_KeyDown;
				}
				this._Edit1 = value;
				if (this._Edit1 != null)
				{
					this._Edit1.KeyDown += this.Edit1_KeyDown;
				}
			}
		}

		/// <summary>
		/// This property holds an IME object rather than a control. Its ResultString event drives
		/// Furigana_ResultString, and the constructor reassigns it once to Edit1's IME.
		/// </summary>
		internal virtual ImeHandler Furigana
		{
			get
			{
				return this._Furigana;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Furigana != null)
				{
					this._Furigana.ResultString -= this.Furigana_ResultString;
				}
				this._Furigana = value;
				if (this._Furigana != null)
				{
					this._Furigana.ResultString += this.Furigana_ResultString;
				}
			}
		}

		internal virtual Edit Edit2
		{
			get
			{
				return this._Edit2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Edit2 != null)
				{
					this._Edit2.KeyDown -= this.Edit2_KeyDown;
				}
				this._Edit2 = value;
				if (this._Edit2 != null)
				{
					this._Edit2.KeyDown += this.Edit2_KeyDown;
				}
			}
		}

		/// <summary>
		/// Attaches both the Return navigation and the postal-code lookup that runs on losing
		/// focus.
		/// </summary>
		internal virtual Mask Mask1
		{
			get
			{
				return this._Mask1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Mask1 != null)
				{
					this._Mask1.KeyDown -= this.mask1_KeyDown;
					this._Mask1.LostFocus -= this.Mask1_LostFocus;
				}
				this._Mask1 = value;
				if (this._Mask1 != null)
				{
					this._Mask1.KeyDown += this.mask1_KeyDown;
					this._Mask1.LostFocus += this.Mask1_LostFocus;
				}
			}
		}

		internal virtual Date Date2
		{
			get
			{
				return this._Date2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Date2 != null)
				{
					this._Date2.KeyDown -= this.Date2_KeyDown;
				}
				this._Date2 = value;
				if (this._Date2 != null)
				{
					this._Date2.KeyDown += this.Date2_KeyDown;
				}
			}
		}

		/// <summary>
		/// Attaches the Return navigation and the age recalculation that runs on losing focus.
		/// </summary>
		internal virtual Date Date1
		{
			get
			{
				return this._Date1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Date1 != null)
				{
					this._Date1.KeyDown -= this.Date1_KeyDown;
					this._Date1.LostFocus -= this.Date1_LostFocus;
				}
				this._Date1 = value;
				if (this._Date1 != null)
				{
					this._Date1.KeyDown += this.Date1_KeyDown;
					this._Date1.LostFocus += this.Date1_LostFocus;
				}
			}
		}

		internal virtual Button Button1
		{
			get
			{
				return this._Button1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Button1 != null)
				{
					this._Button1.LostFocus -= this.Button1_LostFocus;
					this._Button1.GotFocus -= this.Button1_GotFocus;
					this._Button1.MouseLeave -= this.Button1_MouseLeave;
					this._Button1.MouseEnter -= this.Button1_MouseEnter;
					this._Button1.Click -= this.Button1_Click;
				}
				this._Button1 = value;
				if (this._Button1 != null)
				{
					this._Button1.LostFocus += this.Button1_LostFocus;
					this._Button1.GotFocus += this.Button1_GotFocus;
					this._Button1.MouseLeave += this.Button1_MouseLeave;
					this._Button1.MouseEnter += this.Button1_MouseEnter;
					this._Button1.Click += this.Button1_Click;
				}
			}
		}

		/// <summary>
		/// This is the save button; chkMember switches its caption between 登録実行 and 登録変更.
		/// </summary>
		internal virtual Button Button2
		{
			get
			{
				return this._Button2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Button2 != null)
				{
					this._Button2.LostFocus -= this.Button2_LostFocus;
					this._Button2.GotFocus -= this.Button2_GotFocus;
					this._Button2.MouseLeave -= this.Button2_MouseLeave;
					this._Button2.MouseEnter -= this.Button2_MouseEnter;
					this._Button2.Click -= this.Button2_Click;
				}
				this._Button2 = value;
				if (this._Button2 != null)
				{
					this._Button2.LostFocus += this.Button2_LostFocus;
					this._Button2.GotFocus += this.Button2_GotFocus;
					this._Button2.MouseLeave += this.Button2_MouseLeave;
					this._Button2.MouseEnter += this.Button2_MouseEnter;
					this._Button2.Click += this.Button2_Click;
				}
			}
		}

		/// <summary>
		/// The close button carries the Click handler, the right-click theme switch on MouseDown,
		/// and the hover and focus face swaps.
		/// </summary>
		internal virtual Button Button3
		{
			get
			{
				return this._Button3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Button3 != null)
				{
					this._Button3.Click -= this.Button3_Click;
					this._Button3.MouseDown -= this.Button3_MouseDown;
					this._Button3.LostFocus -= this.Button3_LostFocus;
					this._Button3.GotFocus -= this.Button3_GotFocus;
					this._Button3.MouseLeave -= this.Button3_MouseLeave;
					this._Button3.MouseEnter -= this.Button3_MouseEnter;
				}
				this._Button3 = value;
				if (this._Button3 != null)
				{
					this._Button3.Click += this.Button3_Click;
					this._Button3.MouseDown += this.Button3_MouseDown;
					this._Button3.LostFocus += this.Button3_LostFocus;
					this._Button3.GotFocus += this.Button3_GotFocus;
					this._Button3.MouseLeave += this.Button3_MouseLeave;
					this._Button3.MouseEnter += this.Button3_MouseEnter;
				}
			}
		}

		/// <summary>
		/// The delete button has hover swaps but, unlike the other buttons, no focus handlers.
		/// </summary>
		internal virtual Button btnDel
		{
			get
			{
				return this._btnDel;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._btnDel != null)
				{
					this._btnDel.MouseLeave -= this.btnDel_MouseLeave;
					this._btnDel.MouseEnter -= this.btnDel_MouseEnter;
					this._btnDel.Click -= this.btnDel_Click;
				}
				this._btnDel = value;
				if (this._btnDel != null)
				{
					this._btnDel.MouseLeave += this.btnDel_MouseLeave;
					this._btnDel.MouseEnter += this.btnDel_MouseEnter;
					this._btnDel.Click += this.btnDel_Click;
				}
			}
		}

		internal virtual Button Button4
		{
			get
			{
				return this._Button4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Button4 != null)
				{
					this._Button4.LostFocus -= this.Button4_LostFocus;
					this._Button4.GotFocus -= this.Button4_GotFocus;
					this._Button4.Click -= this.Button4_Click;
					this._Button4.MouseLeave -= this.Button4_MouseLeave;
					this._Button4.MouseEnter -= this.Button4_MouseEnter;
				}
				this._Button4 = value;
				if (this._Button4 != null)
				{
					this._Button4.LostFocus += this.Button4_LostFocus;
					this._Button4.GotFocus += this.Button4_GotFocus;
					this._Button4.Click += this.Button4_Click;
					this._Button4.MouseLeave += this.Button4_MouseLeave;
					this._Button4.MouseEnter += this.Button4_MouseEnter;
				}
			}
		}

		/// <summary>
		/// Properties whose if blocks are empty keep the same shape but attach nothing. Among the
		/// labels, only Label17 and Label23 have a Click handler.
		/// </summary>
		internal virtual Label Label66
		{
			get
			{
				return this._Label66;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label66 != null)
				{
				}
				this._Label66 = value;
				if (this._Label66 != null)
				{
				}
			}
		}

		internal virtual Label Label1
		{
			get
			{
				return this._Label1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label1 != null)
				{
				}
				this._Label1 = value;
				if (this._Label1 != null)
				{
				}
			}
		}

		internal virtual Label Label3
		{
			get
			{
				return this._Label3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label3 != null)
				{
				}
				this._Label3 = value;
				if (this._Label3 != null)
				{
				}
			}
		}

		/// <summary>
		/// Label6 holds the management number read from column 0 by chkMember. Button2_Click pads
		/// it to 10 digits for its key; btnDel_Click uses it as shown.
		/// </summary>
		internal virtual Label Label6
		{
			get
			{
				return this._Label6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label6 != null)
				{
				}
				this._Label6 = value;
				if (this._Label6 != null)
				{
				}
			}
		}

		internal virtual Label Label8
		{
			get
			{
				return this._Label8;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label8 != null)
				{
				}
				this._Label8 = value;
				if (this._Label8 != null)
				{
				}
			}
		}

		internal virtual Label Label11
		{
			get
			{
				return this._Label11;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label11 != null)
				{
				}
				this._Label11 = value;
				if (this._Label11 != null)
				{
				}
			}
		}

		internal virtual Label Label14
		{
			get
			{
				return this._Label14;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label14 != null)
				{
				}
				this._Label14 = value;
				if (this._Label14 != null)
				{
				}
			}
		}

		internal virtual Label Label48
		{
			get
			{
				return this._Label48;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label48 != null)
				{
				}
				this._Label48 = value;
				if (this._Label48 != null)
				{
				}
			}
		}

		internal virtual Label Label51
		{
			get
			{
				return this._Label51;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label51 != null)
				{
				}
				this._Label51 = value;
				if (this._Label51 != null)
				{
				}
			}
		}

		/// <summary>
		/// Clicking this caption sets Date1 to today.
		/// </summary>
		internal virtual Label Label17
		{
			get
			{
				return this._Label17;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label17 != null)
				{
					this._Label17.Click -= this.Label17_Click;
				}
				this._Label17 = value;
				if (this._Label17 != null)
				{
					this._Label17.Click += this.Label17_Click;
				}
			}
		}

		internal virtual Label Label20
		{
			get
			{
				return this._Label20;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label20 != null)
				{
				}
				this._Label20 = value;
				if (this._Label20 != null)
				{
				}
			}
		}

		/// <summary>
		/// Clicking this caption sets Date2 to today.
		/// </summary>
		internal virtual Label Label23
		{
			get
			{
				return this._Label23;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label23 != null)
				{
					this._Label23.Click -= this.Label23_Click;
				}
				this._Label23 = value;
				if (this._Label23 != null)
				{
					this._Label23.Click += this.Label23_Click;
				}
			}
		}

		/// <summary>
		/// Label26 shows the computed age, or 未設定 for the 1900 placeholder birth year.
		/// </summary>
		internal virtual Label Label26
		{
			get
			{
				return this._Label26;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label26 != null)
				{
				}
				this._Label26 = value;
				if (this._Label26 != null)
				{
				}
			}
		}

		internal virtual Label Label27
		{
			get
			{
				return this._Label27;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label27 != null)
				{
				}
				this._Label27 = value;
				if (this._Label27 != null)
				{
				}
			}
		}

		internal virtual TextBox TextBox7
		{
			get
			{
				return this._TextBox7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._TextBox7 != null)
				{
					this._TextBox7.KeyDown -= this.TextBox7_KeyDown;
				}
				this._TextBox7 = value;
				if (this._TextBox7 != null)
				{
					this._TextBox7.KeyDown += this.TextBox7_KeyDown;
				}
			}
		}

		internal virtual Label Label32
		{
			get
			{
				return this._Label32;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label32 != null)
				{
				}
				this._Label32 = value;
				if (this._Label32 != null)
				{
				}
			}
		}

		internal virtual Label Label34
		{
			get
			{
				return this._Label34;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label34 != null)
				{
				}
				this._Label34 = value;
				if (this._Label34 != null)
				{
				}
			}
		}

		internal virtual TextBox TextBox9
		{
			get
			{
				return this._TextBox9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._TextBox9 != null)
				{
					this._TextBox9.KeyDown -= this.TextBox9_KeyDown;
				}
				this._TextBox9 = value;
				if (this._TextBox9 != null)
				{
					this._TextBox9.KeyDown += this.TextBox9_KeyDown;
				}
			}
		}

		internal virtual Label Label39
		{
			get
			{
				return this._Label39;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label39 != null)
				{
				}
				this._Label39 = value;
				if (this._Label39 != null)
				{
				}
			}
		}

		internal virtual TextBox TextBox11
		{
			get
			{
				return this._TextBox11;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._TextBox11 != null)
				{
					this._TextBox11.KeyDown -= this.TextBox11_KeyDown;
				}
				this._TextBox11 = value;
				if (this._TextBox11 != null)
				{
					this._TextBox11.KeyDown += this.TextBox11_KeyDown;
				}
			}
		}

		internal virtual TextBox TextBox12
		{
			get
			{
				return this._TextBox12;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._TextBox12 != null)
				{
					this._TextBox12.KeyDown -= this.TextBox12_KeyDown;
				}
				this._TextBox12 = value;
				if (this._TextBox12 != null)
				{
					this._TextBox12.KeyDown += this.TextBox12_KeyDown;
				}
			}
		}

		internal virtual TextBox TextBox13
		{
			get
			{
				return this._TextBox13;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._TextBox13 != null)
				{
					this._TextBox13.KeyDown -= this.TextBox13_KeyDown;
				}
				this._TextBox13 = value;
				if (this._TextBox13 != null)
				{
					this._TextBox13.KeyDown += this.TextBox13_KeyDown;
				}
			}
		}

		internal virtual Label Label52
		{
			get
			{
				return this._Label52;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label52 != null)
				{
				}
				this._Label52 = value;
				if (this._Label52 != null)
				{
				}
			}
		}

		/// <summary>
		/// Label61 shows the last-visit date from column 15, blank when its year is 1900.
		/// </summary>
		internal virtual Label Label61
		{
			get
			{
				return this._Label61;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label61 != null)
				{
				}
				this._Label61 = value;
				if (this._Label61 != null)
				{
				}
			}
		}

		internal virtual Label Label63
		{
			get
			{
				return this._Label63;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label63 != null)
				{
				}
				this._Label63 = value;
				if (this._Label63 != null)
				{
				}
			}
		}

		internal virtual Label Label65
		{
			get
			{
				return this._Label65;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label65 != null)
				{
				}
				this._Label65 = value;
				if (this._Label65 != null)
				{
				}
			}
		}

		internal virtual Label Label73
		{
			get
			{
				return this._Label73;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label73 != null)
				{
				}
				this._Label73 = value;
				if (this._Label73 != null)
				{
				}
			}
		}

		internal virtual TextBox TextBox2
		{
			get
			{
				return this._TextBox2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._TextBox2 != null)
				{
					this._TextBox2.KeyDown -= this.TextBox2_KeyDown;
				}
				this._TextBox2 = value;
				if (this._TextBox2 != null)
				{
					this._TextBox2.KeyDown += this.TextBox2_KeyDown;
				}
			}
		}

		/// <summary>
		/// PictureBox1 is a full-form backdrop that set_me_black makes visible only in the bitmap
		/// theme.
		/// </summary>
		internal virtual PictureBox PictureBox1
		{
			get
			{
				return this._PictureBox1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._PictureBox1 != null)
				{
				}
				this._PictureBox1 = value;
				if (this._PictureBox1 != null)
				{
				}
			}
		}

		/// <summary>
		/// Label2 shows the code from column 1. The update statements take the code from
		/// Module1.K_CODE rather than from this label.
		/// </summary>
		internal virtual Label Label2
		{
			get
			{
				return this._Label2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label2 != null)
				{
				}
				this._Label2 = value;
				if (this._Label2 != null)
				{
				}
			}
		}

		/// <summary>
		/// The six check boxes map to digits 1 to 6 of the 情報B string, and InitializeComponent
		/// gives them no caption.
		/// </summary>
		internal virtual CheckBox CheckBox2
		{
			get
			{
				return this._CheckBox2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._CheckBox2 != null)
				{
				}
				this._CheckBox2 = value;
				if (this._CheckBox2 != null)
				{
				}
			}
		}

		internal virtual CheckBox CheckBox1
		{
			get
			{
				return this._CheckBox1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._CheckBox1 != null)
				{
				}
				this._CheckBox1 = value;
				if (this._CheckBox1 != null)
				{
				}
			}
		}

		internal virtual CheckBox CheckBox3
		{
			get
			{
				return this._CheckBox3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._CheckBox3 != null)
				{
				}
				this._CheckBox3 = value;
				if (this._CheckBox3 != null)
				{
				}
			}
		}

		internal virtual CheckBox CheckBox4
		{
			get
			{
				return this._CheckBox4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._CheckBox4 != null)
				{
				}
				this._CheckBox4 = value;
				if (this._CheckBox4 != null)
				{
				}
			}
		}

		internal virtual CheckBox CheckBox5
		{
			get
			{
				return this._CheckBox5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._CheckBox5 != null)
				{
				}
				this._CheckBox5 = value;
				if (this._CheckBox5 != null)
				{
				}
			}
		}

		internal virtual CheckBox CheckBox6
		{
			get
			{
				return this._CheckBox6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._CheckBox6 != null)
				{
				}
				this._CheckBox6 = value;
				if (this._CheckBox6 != null)
				{
				}
			}
		}

		/// <summary>
		/// RadioButton1 to RadioButton3 encode sex as 0, 1 and 2. As siblings in the form's
		/// controls they form one group, so checking one clears the others.
		/// </summary>
		internal virtual RadioButton RadioButton1
		{
			get
			{
				return this._RadioButton1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._RadioButton1 != null)
				{
				}
				this._RadioButton1 = value;
				if (this._RadioButton1 != null)
				{
				}
			}
		}

		internal virtual RadioButton RadioButton2
		{
			get
			{
				return this._RadioButton2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._RadioButton2 != null)
				{
				}
				this._RadioButton2 = value;
				if (this._RadioButton2 != null)
				{
				}
			}
		}

		internal virtual RadioButton RadioButton3
		{
			get
			{
				return this._RadioButton3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._RadioButton3 != null)
				{
				}
				this._RadioButton3 = value;
				if (this._RadioButton3 != null)
				{
				}
			}
		}

		/// <summary>
		/// This is the designer container that Dispose releases when it is not null.
		/// </summary>
		private IContainer components;

		/// <summary>
		/// These are the backing fields for the control properties. AccessedThroughProperty names
		/// the property whose setter manages each field's events, so assign through that property
		/// rather than the field to keep the handlers attached.
		/// </summary>
		[AccessedThroughProperty("TextBox12")]
		private TextBox _TextBox12;

		[AccessedThroughProperty("Button3")]
		private Button _Button3;

		[AccessedThroughProperty("PictureBox1")]
		private PictureBox _PictureBox1;

		[AccessedThroughProperty("Button4")]
		private Button _Button4;

		[AccessedThroughProperty("TextBox11")]
		private TextBox _TextBox11;

		[AccessedThroughProperty("TextBox2")]
		private TextBox _TextBox2;

		[AccessedThroughProperty("btnDel")]
		private Button _btnDel;

		[AccessedThroughProperty("Label8")]
		private Label _Label8;

		[AccessedThroughProperty("Label11")]
		private Label _Label11;

		[AccessedThroughProperty("Label3")]
		private Label _Label3;

		[AccessedThroughProperty("Button2")]
		private Button _Button2;

		[AccessedThroughProperty("Label6")]
		private Label _Label6;

		[AccessedThroughProperty("Label14")]
		private Label _Label14;

		[AccessedThroughProperty("TextBox13")]
		private TextBox _TextBox13;

		[AccessedThroughProperty("Button1")]
		private Button _Button1;

		[AccessedThroughProperty("Label1")]
		private Label _Label1;

		[AccessedThroughProperty("RadioButton3")]
		private RadioButton _RadioButton3;

		[AccessedThroughProperty("Label39")]
		private Label _Label39;

		[AccessedThroughProperty("RadioButton2")]
		private RadioButton _RadioButton2;

		[AccessedThroughProperty("Label48")]
		private Label _Label48;

		[AccessedThroughProperty("RadioButton1")]
		private RadioButton _RadioButton1;

		[AccessedThroughProperty("Label73")]
		private Label _Label73;

		[AccessedThroughProperty("Label65")]
		private Label _Label65;

		[AccessedThroughProperty("Label63")]
		private Label _Label63;

		[AccessedThroughProperty("Label17")]
		private Label _Label17;

		[AccessedThroughProperty("Label61")]
		private Label _Label61;

		[AccessedThroughProperty("Label52")]
		private Label _Label52;

		[AccessedThroughProperty("TextBox9")]
		private TextBox _TextBox9;

		[AccessedThroughProperty("Label20")]
		private Label _Label20;

		[AccessedThroughProperty("Mask1")]
		private Mask _Mask1;

		[AccessedThroughProperty("Date2")]
		private Date _Date2;

		[AccessedThroughProperty("Label2")]
		private Label _Label2;

		[AccessedThroughProperty("Date1")]
		private Date _Date1;

		[AccessedThroughProperty("Edit2")]
		private Edit _Edit2;

		[AccessedThroughProperty("CheckBox1")]
		private CheckBox _CheckBox1;

		[AccessedThroughProperty("CheckBox3")]
		private CheckBox _CheckBox3;

		[AccessedThroughProperty("Edit1")]
		private Edit _Edit1;

		[AccessedThroughProperty("Label34")]
		private Label _Label34;

		[AccessedThroughProperty("Label66")]
		private Label _Label66;

		[AccessedThroughProperty("CheckBox4")]
		private CheckBox _CheckBox4;

		[AccessedThroughProperty("CheckBox5")]
		private CheckBox _CheckBox5;

		[AccessedThroughProperty("CheckBox6")]
		private CheckBox _CheckBox6;

		[AccessedThroughProperty("CheckBox2")]
		private CheckBox _CheckBox2;

		[AccessedThroughProperty("Label32")]
		private Label _Label32;

		[AccessedThroughProperty("TextBox7")]
		private TextBox _TextBox7;

		/// <summary>
		/// Holds the IME whose conversion readings feed Edit2. Assign it through Furigana so the
		/// ResultString subscription moves with it.
		/// </summary>
		[AccessedThroughProperty("Furigana")]
		private ImeHandler _Furigana;

		[AccessedThroughProperty("Label23")]
		private Label _Label23;

		[AccessedThroughProperty("Label51")]
		private Label _Label51;

		[AccessedThroughProperty("Label26")]
		private Label _Label26;

		[AccessedThroughProperty("Label27")]
		private Label _Label27;
	}
}
