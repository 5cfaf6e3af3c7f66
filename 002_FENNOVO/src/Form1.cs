/*
 * Shows a full-screen menu window that starts other programs, backs up database tables to CSV
 * files, and keeps a per-user trial period in the registry. On load it refuses a second running
 * copy, checks or creates the trial dates, reads a colour number from a text file and styles the
 * buttons either with bitmaps (colour 0) or with colours from the Module1 tables. Most buttons
 * hide the menu, change the working directory to a sibling program's bin folder, run that program
 * and wait, then change back. All relative file names, including the hover bitmaps, resolve
 * against that working directory, so the restore after each child program matters.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using FENNOVO;
using SymeDor;

namespace FENNOVO
{
	/// <summary>
	/// The menu form; its controls and their event wiring come from InitializeComponent, and its
	/// theme depends on the shared Module1.body_color value.
	/// </summary>
	public class Form1 : Form
	{
		/// <summary>
		/// Backing fields for the designer controls, reached only through the properties below so
		/// that assigning a control also moves its event handlers.
		/// </summary>
		[AccessedThroughProperty("Button6")]
		private Button _Button6;

		[AccessedThroughProperty("Button5")]
		private Button _Button5;

		[AccessedThroughProperty("PictureBox1")]
		private PictureBox _PictureBox1;

		[AccessedThroughProperty("Label1")]
		private Label _Label1;

		[AccessedThroughProperty("Button3")]
		private Button _Button3;

		[AccessedThroughProperty("Button1")]
		private Button _Button1;

		[AccessedThroughProperty("Button2")]
		private Button _Button2;

		[AccessedThroughProperty("Button4")]
		private Button _Button4;

		private IContainer components;

		/// <summary>
		/// Load is hooked before the controls exist; the form is then hidden so nothing shows until
		/// Form1_Load has passed its instance and trial checks.
		/// </summary>
		public Form1()
		{
			base.Load += Form1_Load;
			InitializeComponent();
			Visible = false;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Each button property unhooks its handlers from the old control before storing the new
		/// one and hooking them again, so reassigning a button never leaves handlers on two
		/// controls or hooked twice.
		/// </summary>
		internal virtual Button Button1
		{
			get
			{
				return _Button1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Button1 != null)
				{
					_Button1.LostFocus -= Button1_LostFocus;
					_Button1.GotFocus -= Button1_GotFocus;
					_Button1.MouseLeave -= Button1_MouseLeave;
					_Button1.MouseEnter -= Button1_MouseEnter;
					_Button1.Click -= Button1_Click;
				}
				_Button1 = value;
				if (_Button1 != null)
				{
					_Button1.LostFocus += Button1_LostFocus;
					_Button1.GotFocus += Button1_GotFocus;
					_Button1.MouseLeave += Button1_MouseLeave;
					_Button1.MouseEnter += Button1_MouseEnter;
					_Button1.Click += Button1_Click;
				}
			}
		}

		internal virtual Button Button2
		{
			get
			{
				return _Button2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Button2 != null)
				{
					_Button2.GotFocus -= Button2_GotFocus;
					_Button2.Click -= Button2_Click;
					_Button2.MouseLeave -= Button2_MouseLeave;
					_Button2.MouseEnter -= Button2_MouseEnter;
					_Button2.LostFocus -= Button2_LostFocus;
				}
				_Button2 = value;
				if (_Button2 != null)
				{
					_Button2.GotFocus += Button2_GotFocus;
					_Button2.Click += Button2_Click;
					_Button2.MouseLeave += Button2_MouseLeave;
					_Button2.MouseEnter += Button2_MouseEnter;
					_Button2.LostFocus += Button2_LostFocus;
				}
			}
		}

		internal virtual Button Button3
		{
			get
			{
				return _Button3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Button3 != null)
				{
					_Button3.Click -= Button3_Click;
					_Button3.MouseLeave -= Button3_MouseLeave;
					_Button3.MouseEnter -= Button3_MouseEnter;
					_Button3.LostFocus -= Button3_LostFocus;
					_Button3.GotFocus -= Button3_GotFocus;
				}
				_Button3 = value;
				if (_Button3 != null)
				{
					_Button3.Click += Button3_Click;
					_Button3.MouseLeave += Button3_MouseLeave;
					_Button3.MouseEnter += Button3_MouseEnter;
					_Button3.LostFocus += Button3_LostFocus;
					_Button3.GotFocus += Button3_GotFocus;
				}
			}
		}

		internal virtual Button Button4
		{
			get
			{
				return _Button4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Button4 != null)
				{
					_Button4.MouseLeave -= Button4_MouseLeave;
					_Button4.MouseEnter -= Button4_MouseEnter;
					_Button4.Click -= Button4_Click;
					_Button4.LostFocus -= Button4_LostFocus;
					_Button4.GotFocus -= Button4_GotFocus;
				}
				_Button4 = value;
				if (_Button4 != null)
				{
					_Button4.MouseLeave += Button4_MouseLeave;
					_Button4.MouseEnter += Button4_MouseEnter;
					_Button4.Click += Button4_Click;
					_Button4.LostFocus += Button4_LostFocus;
					_Button4.GotFocus += Button4_GotFocus;
				}
			}
		}

		internal virtual Label Label1
		{
			get
			{
				return _Label1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label1 = value;
			}
		}

		internal virtual Button Button5
		{
			get
			{
				return _Button5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Button5 != null)
				{
					_Button5.MouseLeave -= Button5_MouseLeave;
					_Button5.MouseEnter -= Button5_MouseEnter;
					_Button5.Click -= Button5_Click;
					_Button5.LostFocus -= Button5_LostFocus;
					_Button5.GotFocus -= Button5_GotFocus;
				}
				_Button5 = value;
				if (_Button5 != null)
				{
					_Button5.MouseLeave += Button5_MouseLeave;
					_Button5.MouseEnter += Button5_MouseEnter;
					_Button5.Click += Button5_Click;
					_Button5.LostFocus += Button5_LostFocus;
					_Button5.GotFocus += Button5_GotFocus;
				}
			}
		}

		internal virtual Button Button6
		{
			get
			{
				return _Button6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_Button6 != null)
				{
					_Button6.MouseLeave -= Button6_MouseLeave;
					_Button6.MouseEnter -= Button6_MouseEnter;
					_Button6.Click -= Button6_Click;
					_Button6.LostFocus -= Button6_LostFocus;
					_Button6.GotFocus -= Button6_GotFocus;
				}
				_Button6 = value;
				if (_Button6 != null)
				{
					_Button6.MouseLeave += Button6_MouseLeave;
					_Button6.MouseEnter += Button6_MouseEnter;
					_Button6.Click += Button6_Click;
					_Button6.LostFocus += Button6_LostFocus;
					_Button6.GotFocus += Button6_GotFocus;
				}
			}
		}

		internal virtual PictureBox PictureBox1
		{
			get
			{
				return _PictureBox1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_PictureBox1 = value;
			}
		}

		/// <summary>
		/// Lays out six 102x102 buttons in a row at y 514; TabIndex follows their x order, so
		/// Button3 (x 136) is first, then Button6, Button1, Button2, Button5 and Button4 (x 784).
		/// The buttons are added to Controls before PictureBox1, and PictureBox1 before Label1, so
		/// the buttons draw above the picture and the picture above the label. The form starts
		/// minimized.
		/// </summary>
		[DebuggerStepThrough]
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(Form1));
			this.Button1 = new System.Windows.Forms.Button();
			this.Button2 = new System.Windows.Forms.Button();
			this.Button3 = new System.Windows.Forms.Button();
			this.Button4 = new System.Windows.Forms.Button();
			this.Label1 = new System.Windows.Forms.Label();
			this.Button5 = new System.Windows.Forms.Button();
			this.Button6 = new System.Windows.Forms.Button();
			this.PictureBox1 = new System.Windows.Forms.PictureBox();
			this.SuspendLayout();
			//
			//Button1
			//
			this.Button1.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.Button1.BackColor = System.Drawing.Color.Transparent;
			this.Button1.BackgroundImage = (System.Drawing.Image)resources.GetObject("Button1.BackgroundImage");
			this.Button1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Button1.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button1.Location = new System.Drawing.Point(398, 514);
			this.Button1.Name = "Button1";
			this.Button1.Size = new System.Drawing.Size(102, 102);
			this.Button1.TabIndex = 3;
			//
			//Button2
			//
			this.Button2.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.Button2.BackColor = System.Drawing.Color.Transparent;
			this.Button2.BackgroundImage = (System.Drawing.Image)resources.GetObject("Button2.BackgroundImage");
			this.Button2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Button2.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button2.Location = new System.Drawing.Point(528, 514);
			this.Button2.Name = "Button2";
			this.Button2.Size = new System.Drawing.Size(102, 102);
			this.Button2.TabIndex = 4;
			//
			//Button3
			//
			this.Button3.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.Button3.BackColor = System.Drawing.Color.Transparent;
			this.Button3.BackgroundImage = (System.Drawing.Image)resources.GetObject("Button3.BackgroundImage");
			this.Button3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Button3.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button3.Location = new System.Drawing.Point(136, 514);
			this.Button3.Name = "Button3";
			this.Button3.Size = new System.Drawing.Size(102, 102);
			this.Button3.TabIndex = 1;
			//
			//Button4
			//
			this.Button4.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.Button4.BackColor = System.Drawing.Color.Transparent;
			this.Button4.BackgroundImage = (System.Drawing.Image)resources.GetObject("Button4.BackgroundImage");
			this.Button4.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Button4.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button4.Location = new System.Drawing.Point(784, 514);
			this.Button4.Name = "Button4";
			this.Button4.Size = new System.Drawing.Size(102, 102);
			this.Button4.TabIndex = 6;
			//
			//Label1
			//
			this.Label1.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.Label1.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label1.Font = new System.Drawing.Font("ＭＳ ゴシック", 27.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Label1.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Label1.Location = new System.Drawing.Point(140, 66);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(744, 408);
			this.Label1.TabIndex = 2;
			this.Label1.Text = "VELRERO SHOPPERS MENU";
			this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//Button5
			//
			this.Button5.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.Button5.BackColor = System.Drawing.Color.Transparent;
			this.Button5.BackgroundImage = (System.Drawing.Image)resources.GetObject("Button5.BackgroundImage");
			this.Button5.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Button5.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button5.Location = new System.Drawing.Point(656, 514);
			this.Button5.Name = "Button5";
			this.Button5.Size = new System.Drawing.Size(102, 102);
			this.Button5.TabIndex = 5;
			//
			//Button6
			//
			this.Button6.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.Button6.BackColor = System.Drawing.Color.Transparent;
			this.Button6.BackgroundImage = (System.Drawing.Image)resources.GetObject("Button6.BackgroundImage");
			this.Button6.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Button6.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button6.Location = new System.Drawing.Point(264, 514);
			this.Button6.Name = "Button6";
			this.Button6.Size = new System.Drawing.Size(102, 102);
			this.Button6.TabIndex = 2;
			//
			//PictureBox1
			//
			this.PictureBox1.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
			this.PictureBox1.BackColor = System.Drawing.Color.Transparent;
			this.PictureBox1.BackgroundImage = (System.Drawing.Image)resources.GetObject("PictureBox1.BackgroundImage");
			this.PictureBox1.Location = new System.Drawing.Point(0, 0);
			this.PictureBox1.Name = "PictureBox1";
			this.PictureBox1.Size = new System.Drawing.Size(1024, 740);
			this.PictureBox1.TabIndex = 7;
			this.PictureBox1.TabStop = false;
			//
			//Form1
			//
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 12);
			this.ClientSize = new System.Drawing.Size(1016, 732);
			this.Controls.Add(this.Button1);
			this.Controls.Add(this.Button2);
			this.Controls.Add(this.Button3);
			this.Controls.Add(this.Button4);
			this.Controls.Add(this.Button5);
			this.Controls.Add(this.Button6);
			this.Controls.Add(this.PictureBox1);
			this.Controls.Add(this.Label1);
			this.Font = new System.Drawing.Font("ＭＳ ゴシック", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.MaximizeBox = false;
			this.Name = "Form1";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Shoppers menu";
			this.WindowState = System.Windows.Forms.FormWindowState.Minimized;
			this.ResumeLayout(false);
		}

		/// <summary>
		/// Runs once at startup: single-instance check, trial check, colour load, then shows the
		/// form maximized.
		/// </summary>
		private void Form1_Load(object sender, EventArgs e)
		{
			Visible = false;
			// UBound returns the last index, so with two processes of this name the array has
			// indexes 0 and 1 and UBound 1 stops the second copy; a lone process gives 0 and
			// continues.
			if (Information.UBound((Array)Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName), 1) > 0)
			{
				Interaction.MsgBox("多重起動はできません。");
				Application.Exit();
				return;
			}
			string left;
			string text;
			// The key's absence marks a first run; its presence means the stored end date decides
			// whether the trial has run out.
			Microsoft.Win32.RegistryKey entryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("shoppers\\entry\\velrero");
			if (entryKey == null)
			{
				// A first run stores today as the start value and today plus 30 days as the end
				// value, then continues with no prompt.
				Microsoft.Win32.RegistryKey registryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("shoppers\\entry\\velrero");
				text = Strings.Format(DateAndTime.Now, "yyyy/MM/dd");
				left = StringType.FromDate(DateAndTime.DateAdd(DateInterval.Day, 30.0, DateAndTime.Now));
				registryKey.SetValue("start", text);
				registryKey.SetValue("endt", left);
				registryKey.Close();
			}
			else
			{
				// A missing "endt" value comes back as null, which StringType.FromObject turns
				// into a string before the comparisons below.
				string text6 = StringType.FromObject(entryKey.GetValue("endt"));
				// When the end value is exactly this literal, both trial prompts are skipped and
				// startup goes straight on.
				if (StringType.StrCmp(text6, "0000/00/00", false) != 0)
				{
					// The comparison is a plain string comparison, not a date comparison: today is
					// formatted year first, so a later day sorts higher, and only the first 10
					// characters of the stored end value are compared.
					if (StringType.StrCmp(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), Strings.Left(text6, 10), false) > 0)
					{
						if (Interaction.MsgBox("試用期間を過ぎました。\r\nレジストキーおよびメールアドレスの登録をお願いします\r\n 登録を行いますか？", MsgBoxStyle.YesNo) == MsgBoxResult.Yes)
						{
							go_regest();
						}
						// After the expiry prompt the menu closes whether or not the registration
						// dialog was shown.
						Close();
						return;
					}
					// While the trial is still running the offer is optional and startup continues
					// after either answer.
					if (Interaction.MsgBox("試用期間中です。\r\nレジストキーおよびメールアドレスの\r\n 登録を行いますか？", MsgBoxStyle.YesNo) == MsgBoxResult.Yes)
					{
						go_regest();
					}
				}
			}
			checked
			{
				// File number 1 is shared with the backup code, so it must be closed again before
				// any other use of that number.
				FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\color_set.txt", OpenMode.Input);
				string data = null;
				FileSystem.Input(1, ref data);
				// Val reads the leading number of the first field, so "2" gives 2, "2.6" rounds to
				// 3 and text with no leading digits gives 0, which selects the bitmap theme.
				Module1.body_color = (int)Math.Round(Conversion.Val(data));
				color_set.screen_color_set();
				FileSystem.FileClose();
				set_me_nomal();
				Visible = true;
				base.WindowState = FormWindowState.Maximized;
				base.FormBorderStyle = FormBorderStyle.Fixed3D;
				// Dir returns an empty string when the file is absent, so the registry edits below
				// run only when that executable exists under Program Files. Each key is opened
				// writable and is skipped if it does not exist.
				if (StringType.StrCmp(FileSystem.Dir("C:\\Program Files\\SoftAdvance\\QRIME\\QRIME.exe", FileAttribute.Normal), "", false) != 0)
				{
					Microsoft.Win32.RegistryKey registryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\Softadvance\\QRIME\\Option", true);
					if (registryKey != null)
					{
						registryKey.SetValue("CRLF", 1);
						registryKey.SetValue("SendKeyEvent", 1);
						registryKey.Close();
					}
					Microsoft.Win32.RegistryKey registryKey2 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\Softadvance\\QRIME\\Hotkey", true);
					if (registryKey2 != null)
					{
						registryKey2.SetValue("Modifiers", 0);
						registryKey2.SetValue("VirtualKeyCode", 112);
						registryKey2.Close();
					}
				}
			}
		}

		/// <summary>
		/// Applies the theme for Module1.body_color: 0 loads bitmaps and clears button captions;
		/// any other value hides the picture, clears button images, sets captions and takes colours
		/// from the Module1 tables.
		/// </summary>
		private object set_me_nomal()
		{
			if (Module1.body_color == 0)
			{
				Button6.Text = "";
				Button3.Text = "";
				Button1.Text = "";
				Button5.Text = "";
				Button2.Text = "";
				Button4.Text = "";
				// These bare file names are read from the current working directory, which is why
				// every button handler changes back to the menu's bin folder before showing the
				// form again.
				PictureBox1.BackgroundImage = Image.FromFile("menu.bmp");
				BackgroundImage = Image.FromFile("backgrand.bmp");
				PictureBox1.Visible = true;
				Button3.BackgroundImage = Image.FromFile("m010.bmp");
				Button2.BackgroundImage = Image.FromFile("m050.bmp");
				Button1.BackgroundImage = Image.FromFile("m030.bmp");
				Button4.BackgroundImage = Image.FromFile("m040.bmp");
				Button5.BackgroundImage = Image.FromFile("m060.bmp");
				Button6.BackgroundImage = Image.FromFile("m020.bmp");
				return null;
			}
			PictureBox1.Visible = false;
			Button1.BackgroundImage = null;
			Button2.BackgroundImage = null;
			Button3.BackgroundImage = null;
			Button4.BackgroundImage = null;
			Button5.BackgroundImage = null;
			Button6.BackgroundImage = null;
			Button6.Text = "Ｅメール";
			Button3.Text = "ポイント\r\n発行";
			Button1.Text = "顧客登録";
			Button5.Text = "システム\r\n設定";
			Button2.Text = "顧客検索";
			Button4.Text = "閉じる";
			// body_color must be a valid index into fbc, ctlbc and ctlfc; a null entry in any of
			// them falls back to Color.Empty.
			BackColor = (Color)(Module1.fbc[Module1.body_color] ?? Color.Empty);
			Label1.BackColor = (Color)(Module1.ctlbc[Module1.body_color] ?? Color.Empty);
			Label1.ForeColor = (Color)(Module1.ctlfc[Module1.body_color] ?? Color.Empty);
			Button1.BackColor = (Color)(Module1.ctlbc[Module1.body_color] ?? Color.Empty);
			Button1.ForeColor = (Color)(Module1.ctlfc[Module1.body_color] ?? Color.Empty);
			Button2.BackColor = (Color)(Module1.ctlbc[Module1.body_color] ?? Color.Empty);
			Button2.ForeColor = (Color)(Module1.ctlfc[Module1.body_color] ?? Color.Empty);
			Button3.BackColor = (Color)(Module1.ctlbc[Module1.body_color] ?? Color.Empty);
			Button3.ForeColor = (Color)(Module1.ctlfc[Module1.body_color] ?? Color.Empty);
			Button5.BackColor = (Color)(Module1.ctlbc[Module1.body_color] ?? Color.Empty);
			Button5.ForeColor = (Color)(Module1.ctlfc[Module1.body_color] ?? Color.Empty);
			Button6.BackColor = (Color)(Module1.ctlbc[Module1.body_color] ?? Color.Empty);
			Button6.ForeColor = (Color)(Module1.ctlfc[Module1.body_color] ?? Color.Empty);
			Button4.BackColor = (Color)(Module1.ctlbc[Module1.body_color] ?? Color.Empty);
			Button4.ForeColor = (Color)(Module1.ctlfc[Module1.body_color] ?? Color.Empty);
			return null;
		}

		/// <summary>
		/// Asks whether to back up; after the backup, or after a No, the menu closes.
		/// </summary>
		private void Button4_Click(object sender, EventArgs e)
		{
			if (Interaction.MsgBox("データのバックアップを行いますか？", MsgBoxStyle.YesNo) == MsgBoxResult.Yes)
			{
				// A read that fails partway leaves neither the file nor the connection open.
				try
				{
					gobackup();
				}
				finally
				{
					FileSystem.FileClose(1);
					if (Module1.SQLCon != null)
					{
						Module1.clsCon();
					}
				}
			}
			// Close is reached only when gobackup returns normally or the user declines; an
			// exception from the backup still runs the cleanup above and then propagates without
			// closing.
			Close();
		}

		/// <summary>
		/// Hides the menu while a sibling program runs, then shows it again once that program
		/// exits.
		/// </summary>
		private void Button1_Click(object sender, EventArgs e)
		{
			Visible = false;
			FileSystem.ChDir("..\\..\\VELRERO_SHOPPERS_member_input\\bin");
			// The final true makes Shell wait until the started program exits, so the next lines
			// run only after it has closed.
			Interaction.Shell("VELRERO_SHOPPERS_member_input.exe", AppWinStyle.NormalFocus, true);
			// The path is relative to the child's bin folder set above, which moves up two levels
			// and into the menu's own bin folder.
			FileSystem.ChDir("..\\..\\VELROREX\\bin");
			Visible = true;
		}

		private void Button2_Click(object sender, EventArgs e)
		{
			Visible = false;
			FileSystem.ChDir("..\\..\\VELRERO_SHOPPERS_search\\bin");
			Interaction.Shell("VELRERO_SHOPPERS_search.exe", AppWinStyle.NormalFocus, true);
			FileSystem.ChDir("..\\..\\VELROREX\\bin");
			Visible = true;
		}

		private void Button3_Click(object sender, EventArgs e)
		{
			Visible = false;
			FileSystem.ChDir("..\\..\\VELRERO_SHOPPERS_Pointset\\bin");
			Interaction.Shell("VELRERO_SHOPPERS.exe", AppWinStyle.NormalFocus, true);
			FileSystem.ChDir("..\\..\\VELROREX\\bin");
			Visible = true;
		}

		/// <summary>
		/// Like the other launch buttons, but afterwards it reloads the colour number from the same
		/// file as Form1_Load and reapplies the theme, because the settings program may have
		/// changed it.
		/// </summary>
		private void Button5_Click(object sender, EventArgs e)
		{
			Visible = false;
			FileSystem.ChDir("..\\..\\VELRERO_SHOPPERS_SYSTEM_SETING\\bin");
			Interaction.Shell("VELRERO_SHOPPERS_SYSTEM_SETING.exe", AppWinStyle.NormalFocus, true);
			FileSystem.ChDir("..\\..\\VELROREX\\bin");
			checked
			{
				FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\color_set.txt", OpenMode.Input);
				string data = null;
				FileSystem.Input(1, ref data);
				Module1.body_color = (int)Math.Round(Conversion.Val(data));
				color_set.screen_color_set();
				FileSystem.FileClose();
				set_me_nomal();
				Visible = true;
			}
		}

		private void Button6_Click(object sender, EventArgs e)
		{
			Visible = false;
			FileSystem.ChDir("..\\..\\SHOPPERS_MAILOR\\bin");
			Interaction.Shell("SHOPPERS_MAILOR.exe", AppWinStyle.NormalFocus, true);
			FileSystem.ChDir("..\\..\\VELROREX\\bin");
			Visible = true;
		}

		/// <summary>
		/// Exports four tables to CSV files named from the chosen file name plus a per-table
		/// suffix, and stamps the backup time into the system table. Each table is read between its
		/// own setCon and clsCon pair and written through file number 1, which is closed before the
		/// next table opens it.
		/// </summary>
		private object gobackup()
		{
			SaveFileDialog saveFileDialog = new SaveFileDialog();
			saveFileDialog.Filter = "csv files (*.csv)|*.csv|All files (*.*)|*.*";
			// Index 2 preselects the "All files" filter, and RestoreDirectory puts the working
			// directory back after the dialog so relative paths elsewhere keep working.
			saveFileDialog.FilterIndex = 2;
			saveFileDialog.RestoreDirectory = true;
			if (saveFileDialog.ShowDialog() == DialogResult.OK)
			{
				string fileName = saveFileDialog.FileName;
				checked
				{
					string sysname = null;
					// The suffix is appended to the full chosen name, so choosing "backup.csv"
					// produces "backup.csv" followed by the table suffix.
					FileSystem.FileOpen(1, fileName + ".システムテーブル.csv", OpenMode.Output);
					Module1.setCon();
					Module1.SQLCmd.CommandText = "SELECT * from システム";
					Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
					// Only the first row of the system table is exported; an empty table leaves an
					// empty file and sysname null.
					if (Module1.SQLRead.Read())
					{
						sysname = Strings.Trim(Module1.SQLRead.GetString(0));
						string chr = Strings.Trim(Module1.SQLRead.GetString(1));
						string tel = Strings.Trim(Module1.SQLRead.GetString(2));
						string zip = Strings.Trim(Module1.SQLRead.GetString(3));
						string add = Strings.Trim(Module1.SQLRead.GetString(4));
						string pop = Strings.Trim(Module1.SQLRead.GetString(5));
						string smtp = Strings.Trim(Module1.SQLRead.GetString(6));
						string address = Strings.Trim(Module1.SQLRead.GetString(7));
						string id = Strings.Trim(Module1.SQLRead.GetString(8));
						string pass = Strings.Trim(Module1.SQLRead.GetString(9));
						// GetString and GetDateTime throw on a NULL column, so every exported
						// column must hold a value or the export stops at that row.
						string sdate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(10)));
						string ldate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(11)));
						string bdate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(12)));
						string ldate2 = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(13)));
						// FileSystem.Write separates fields with commas and quotes strings;
						// WriteLine writes the last field and ends the record.
						FileSystem.Write(1, sysname);
						FileSystem.Write(1, chr);
						FileSystem.Write(1, tel);
						FileSystem.Write(1, zip);
						FileSystem.Write(1, add);
						FileSystem.Write(1, pop);
						FileSystem.Write(1, smtp);
						FileSystem.Write(1, address);
						FileSystem.Write(1, id);
						FileSystem.Write(1, pass);
						FileSystem.Write(1, sdate);
						FileSystem.Write(1, ldate);
						FileSystem.Write(1, bdate);
						FileSystem.WriteLine(1, ldate2);
					}
					FileSystem.FileClose(1);
					Module1.clsCon();
					Module1.setCon();
					// The shop name read from the first column selects the row to stamp; the
					// parameters keep the values out of the SQL text.
					Module1.SQLCmd.CommandText = "UPDATE システム set 最終バックアップ = @lastBackup, 更新日時 = @updatedAt where 店舗名称 = @shopName";
					// SQLCmd is shared, so parameters are cleared before this update and again
					// after it, keeping them off the later SELECT commands.
					Module1.SQLCmd.Parameters.Clear();
					Module1.SQLCmd.Parameters.AddWithValue("@lastBackup", StringType.FromDate(DateAndTime.Now));
					Module1.SQLCmd.Parameters.AddWithValue("@updatedAt", StringType.FromDate(DateAndTime.Now));
					// With no system row sysname is null and an empty string is sent instead,
					// since a null value would not be accepted as a parameter value.
					Module1.SQLCmd.Parameters.AddWithValue("@shopName", sysname ?? "");
					Module1.SQLCmd.ExecuteNonQuery();
					Module1.SQLCmd.Parameters.Clear();
					Module1.clsCon();
					FileSystem.FileOpen(1, fileName + ".レート設定テーブル.csv", OpenMode.Output);
					Module1.setCon();
					Module1.SQLCmd.CommandText = "SELECT * from レート設定";
					Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
					if (Module1.SQLRead.Read())
					{
						// Convert.ToInt32 on a decimal rounds halves to the even neighbour, so
						// 12.5 becomes 12 and 13.5 becomes 14.
						int rate = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(0).ToDecimal());
						int urate = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(1).ToDecimal());
						string ddate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(2)));
						FileSystem.Write(1, rate);
						FileSystem.Write(1, urate);
						FileSystem.WriteLine(1, ddate);
					}
					FileSystem.FileClose(1);
					Module1.clsCon();
					FileSystem.FileOpen(1, fileName + ".会員情報テーブル.csv", OpenMode.Output);
					Module1.setCon();
					Module1.SQLCmd.CommandText = "SELECT * from 会員情報";
					Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
					// Unlike the two tables above, every row of the member table is written, one
					// CSV record per row with 19 fields.
					while (Module1.SQLRead.Read())
					{
						string kno = Strings.Trim(Module1.SQLRead.GetString(0));
						string kcode = Strings.Trim(Module1.SQLRead.GetString(1));
						string kname = Strings.Trim(Module1.SQLRead.GetString(2));
						string yomigana = Strings.Trim(Module1.SQLRead.GetString(3));
						int sex = Module1.SQLRead.GetInt32(4);
						string birthday = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(5)));
						string ldate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(6)));
						string zipno = Strings.Trim(Module1.SQLRead.GetString(7));
						string add1 = Strings.Trim(Module1.SQLRead.GetString(8));
						string add2 = Strings.Trim(Module1.SQLRead.GetString(9));
						string infoA = Strings.Trim(Module1.SQLRead.GetString(10));
						string infoB = Strings.Trim(Module1.SQLRead.GetString(11));
						string infoC = Strings.Trim(Module1.SQLRead.GetString(12));
						string email = Strings.Trim(Module1.SQLRead.GetString(13));
						int lcnt = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(14).ToDecimal());
						string lcdate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(15)));
						string point = StringType.FromInteger(Convert.ToInt32(Module1.SQLRead.GetSqlMoney(16).ToDecimal()));
						// Column 17 is read with GetValue and converted to text, so any column
						// type is accepted there.
						string alive = Strings.Trim(StringType.FromObject(Module1.SQLRead.GetValue(17)));
						string tdate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(18)));
						FileSystem.Write(1, kno);
						FileSystem.Write(1, kcode);
						FileSystem.Write(1, kname);
						FileSystem.Write(1, yomigana);
						FileSystem.Write(1, sex);
						FileSystem.Write(1, birthday);
						FileSystem.Write(1, ldate);
						FileSystem.Write(1, zipno);
						FileSystem.Write(1, add1);
						FileSystem.Write(1, add2);
						FileSystem.Write(1, infoA);
						FileSystem.Write(1, infoB);
						FileSystem.Write(1, infoC);
						FileSystem.Write(1, email);
						FileSystem.Write(1, lcnt);
						FileSystem.Write(1, lcdate);
						FileSystem.Write(1, point);
						FileSystem.Write(1, alive);
						FileSystem.WriteLine(1, tdate);
					}
					FileSystem.FileClose(1);
					Module1.clsCon();
					FileSystem.FileOpen(1, fileName + ".会員履歴テーブル.csv", OpenMode.Output);
					Module1.setCon();
					Module1.SQLCmd.CommandText = "SELECT * from 会員履歴";
					Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
					// Every history row is written as one record with seven fields.
					while (Module1.SQLRead.Read())
					{
						string kcode = Strings.Trim(Module1.SQLRead.GetString(0));
						int bpoint = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(1).ToDecimal());
						int addpoint = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(2).ToDecimal());
						int apoint = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(3).ToDecimal());
						int axpoint = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(4).ToDecimal());
						int ratepoint = Convert.ToInt32(Module1.SQLRead.GetSqlMoney(5).ToDecimal());
						string tdate = Strings.Trim(StringType.FromDate(Module1.SQLRead.GetDateTime(6)));
						FileSystem.Write(1, kcode);
						FileSystem.Write(1, bpoint);
						FileSystem.Write(1, addpoint);
						FileSystem.Write(1, apoint);
						FileSystem.Write(1, axpoint);
						FileSystem.Write(1, ratepoint);
						FileSystem.WriteLine(1, tdate);
					}
					FileSystem.FileClose(1);
					Module1.clsCon();
					return null;
				}
			}
			return null;
		}

		/// <summary>
		/// Hover and focus handlers swap bitmaps only in the bitmap theme; enter and got-focus load
		/// the image whose name ends in 1, leave and lost-focus the one ending in 0.
		/// </summary>
		private void Button3_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			// The new image is loaded before the old one is disposed, so a failed load leaves the
			// current image in place.
			Image image = Image.FromFile("m011.bmp");
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = image;
		}

		private void Button3_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m010.bmp");
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = image;
		}

		private void Button2_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m051.bmp");
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = image;
		}

		private void Button2_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m050.bmp");
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = image;
		}

		private void Button1_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m031.bmp");
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = image;
		}

		private void Button1_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m030.bmp");
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = image;
		}

		private void Button4_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m041.bmp");
			Button4.BackgroundImage?.Dispose();
			Button4.BackgroundImage = image;
		}

		private void Button4_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m040.bmp");
			Button4.BackgroundImage?.Dispose();
			Button4.BackgroundImage = image;
		}

		private void Button5_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m061.bmp");
			Button5.BackgroundImage?.Dispose();
			Button5.BackgroundImage = image;
		}

		private void Button5_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m060.bmp");
			Button5.BackgroundImage?.Dispose();
			Button5.BackgroundImage = image;
		}

		private void Button6_MouseEnter(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m021.bmp");
			Button6.BackgroundImage?.Dispose();
			Button6.BackgroundImage = image;
		}

		private void Button6_MouseLeave(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m020.bmp");
			Button6.BackgroundImage?.Dispose();
			Button6.BackgroundImage = image;
		}

		/// <summary>
		/// Shows the registration dialog modally and returns once it is closed.
		/// </summary>
		private object go_regest()
		{
			regest regest = new regest();
			regest.ShowDialog();
			return null;
		}

		/// <summary>
		/// Focus changes use the same bitmap pairs as mouse hover, so keyboard and mouse give the
		/// same highlight.
		/// </summary>
		private void Button1_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m031.bmp");
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = image;
		}

		private void Button1_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m030.bmp");
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = image;
		}

		private void Button2_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m051.bmp");
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = image;
		}

		private void Button2_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m050.bmp");
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = image;
		}

		private void Button3_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m011.bmp");
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = image;
		}

		private void Button3_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m010.bmp");
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = image;
		}

		private void Button4_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m041.bmp");
			Button4.BackgroundImage?.Dispose();
			Button4.BackgroundImage = image;
		}

		private void Button4_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m040.bmp");
			Button4.BackgroundImage?.Dispose();
			Button4.BackgroundImage = image;
		}

		private void Button5_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m061.bmp");
			Button5.BackgroundImage?.Dispose();
			Button5.BackgroundImage = image;
		}

		private void Button5_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m060.bmp");
			Button5.BackgroundImage?.Dispose();
			Button5.BackgroundImage = image;
		}

		private void Button6_GotFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m021.bmp");
			Button6.BackgroundImage?.Dispose();
			Button6.BackgroundImage = image;
		}

		private void Button6_LostFocus(object sender, EventArgs e)
		{
			if (Module1.body_color != 0)
			{
				return;
			}
			Image image = Image.FromFile("m020.bmp");
			Button6.BackgroundImage?.Dispose();
			Button6.BackgroundImage = image;
		}
	}
}
