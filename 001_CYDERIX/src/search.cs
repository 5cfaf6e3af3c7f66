/*
 * Builds an SQL query for a member search from a form of filter fields and hands it to a result
 * window. Each control sits in a backing field behind a property. That property's setter unhooks
 * event handlers from the old control and hooks them onto the new one, so the assignments in
 * InitializeComponent also wire the events. Lost-focus handlers check single fields as the user
 * leaves them, and Enter moves focus along a fixed chain of fields. The search button validates
 * and escapes every field, joins the filled ones into a where clause, stores the statement in the
 * shared Module1.SQLtext and opens all_view as a modal dialog. The shared Module1.body_color
 * chooses between a bitmap look and colour themes, and a right click on the close button cycles
 * it.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using GrapeCity.Win.Input;

namespace CYDERIX
{
	public partial class search : Form
	{
		/// <summary>
		/// Lower birth-date bound (生年月日 &gt;=). When it is left unfilled, the search derives it
		/// from age 2. AccessedThroughProperty on each field names the property that wraps it, and
		/// every read or write in this form goes through those properties.
		/// </summary>
		[AccessedThroughPropertyAttribute("Date9")]
		private Date _Date9;
		/// <summary>
		/// Upper bound for points (ポイント &lt;=), read into pt2 and inserted as a bare number after
		/// ToDigits.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox31")]
		private TextBox _TextBox31;
		/// <summary>
		/// Full-size background picture, shown only in the bitmap look (body_color 0).
		/// </summary>
		[AccessedThroughPropertyAttribute("PictureBox1")]
		private PictureBox _PictureBox1;
		/// <summary>
		/// The '～' separator drawn between the two join-date fields.
		/// </summary>
		[AccessedThroughPropertyAttribute("Label37")]
		private Label _Label37;
		/// <summary>
		/// Lower join-date bound (入会日 &gt;=), read into w5.
		/// </summary>
		[AccessedThroughPropertyAttribute("Date7")]
		private Date _Date7;
		/// <summary>
		/// Gender choice 未選択, which sends 性別 = 0.
		/// </summary>
		[AccessedThroughPropertyAttribute("RadioButton1")]
		private RadioButton _RadioButton1;
		/// <summary>
		/// Upper join-date bound (入会日 &lt;=), read into w6.
		/// </summary>
		[AccessedThroughPropertyAttribute("Date8")]
		private Date _Date8;
		/// <summary>
		/// Upper birth-date bound (生年月日 &lt;=). When it is left unfilled, the search derives it
		/// from age 1.
		/// </summary>
		[AccessedThroughPropertyAttribute("Date10")]
		private Date _Date10;
		/// <summary>
		/// Gender choice 男性, which sends 性別 = 1.
		/// </summary>
		[AccessedThroughPropertyAttribute("RadioButton2")]
		private RadioButton _RadioButton2;
		/// <summary>
		/// Lower bound of the latest visit date (最新来店日 &gt;=), read into w9.
		/// </summary>
		[AccessedThroughPropertyAttribute("Date11")]
		private Date _Date11;
		/// <summary>
		/// Upper bound of the latest visit date (最新来店日 &lt;=), read into w10.
		/// </summary>
		[AccessedThroughPropertyAttribute("Date12")]
		private Date _Date12;
		/// <summary>
		/// Postal-code filter. Its text has a two-character prefix that the search strips before
		/// building a like clause.
		/// </summary>
		[AccessedThroughPropertyAttribute("Mask2")]
		private Mask _Mask2;
		/// <summary>
		/// Age 2, the maximum age. It sets the lower birth-date bound when Date9 is empty.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox4")]
		private TextBox _TextBox4;
		/// <summary>
		/// The '～' separator between the two birth-date fields.
		/// </summary>
		[AccessedThroughPropertyAttribute("Label33")]
		private Label _Label33;
		/// <summary>
		/// Adds digit 2 to the 情報Ｂ OR-group.
		/// </summary>
		[AccessedThroughPropertyAttribute("CheckBox2")]
		private CheckBox _CheckBox2;
		/// <summary>
		/// Age 1, the minimum age. It sets the upper birth-date bound when Date10 is empty.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox6")]
		private TextBox _TextBox6;
		/// <summary>
		/// Upper bound of the visit count (来店回数 &lt;=), read into s2.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox8")]
		private TextBox _TextBox8;
		/// <summary>
		/// The '～' separator between the two point boxes.
		/// </summary>
		[AccessedThroughPropertyAttribute("Label85")]
		private Label _Label85;
		/// <summary>
		/// The '～' separator between the two visit-count boxes.
		/// </summary>
		[AccessedThroughPropertyAttribute("Label78")]
		private Label _Label78;
		/// <summary>
		/// Closes the form on click. A right mouse press cycles the colour theme.
		/// </summary>
		[AccessedThroughPropertyAttribute("Button3")]
		private Button _Button3;
		/// <summary>
		/// Lower bound for points (ポイント &gt;=), read into pt1.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox27")]
		private TextBox _TextBox27;
		/// <summary>
		/// Text matched anywhere in 情報Ｃ, read into b2.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox23")]
		private TextBox _TextBox23;
		/// <summary>
		/// Gender choice 女性, which sends 性別 = 2.
		/// </summary>
		[AccessedThroughPropertyAttribute("RadioButton3")]
		private RadioButton _RadioButton3;
		/// <summary>
		/// Runs the search: builds the SQL and opens all_view.
		/// </summary>
		[AccessedThroughPropertyAttribute("Button2")]
		private Button _Button2;
		/// <summary>
		/// Lower bound of the visit count (来店回数 &gt;=), read into s1.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox7")]
		private TextBox _TextBox7;
		/// <summary>
		/// The '～' separator between the two member-code boxes.
		/// </summary>
		[AccessedThroughPropertyAttribute("Label28")]
		private Label _Label28;
		/// <summary>
		/// Text matched anywhere in メール, read into m1.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox9")]
		private TextBox _TextBox9;
		/// <summary>
		/// Three pixels wide, multiline and out of the tab order. Enter here moves to TextBox23.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox22")]
		private TextBox _TextBox22;
		/// <summary>
		/// Adds digit 5 to the 情報Ｂ OR-group.
		/// </summary>
		[AccessedThroughPropertyAttribute("CheckBox5")]
		private CheckBox _CheckBox5;
		/// <summary>
		/// The '～' separator between the two latest-visit date fields.
		/// </summary>
		[AccessedThroughPropertyAttribute("Label39")]
		private Label _Label39;
		/// <summary>
		/// Adds digit 4 to the 情報Ｂ OR-group.
		/// </summary>
		[AccessedThroughPropertyAttribute("CheckBox4")]
		private CheckBox _CheckBox4;
		/// <summary>
		/// Adds digit 3 to the 情報Ｂ OR-group.
		/// </summary>
		[AccessedThroughPropertyAttribute("CheckBox3")]
		private CheckBox _CheckBox3;
		/// <summary>
		/// Clears every filter field on click.
		/// </summary>
		[AccessedThroughPropertyAttribute("Button1")]
		private Button _Button1;
		/// <summary>
		/// Text matched anywhere in 情報Ａ, read into v1.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox21")]
		private TextBox _TextBox21;
		/// <summary>
		/// Text matched anywhere in 住所２, read into n2.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox19")]
		private TextBox _TextBox19;
		/// <summary>
		/// Text matched anywhere in the reading column ふりがな, read into t2.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox3")]
		private TextBox _TextBox3;
		/// <summary>
		/// Text matched anywhere in 住所１, read into n1.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox17")]
		private TextBox _TextBox17;
		/// <summary>
		/// Adds digit 1 to the 情報Ｂ OR-group.
		/// </summary>
		[AccessedThroughPropertyAttribute("CheckBox1")]
		private CheckBox _CheckBox1;
		/// <summary>
		/// Lower member code (会員コード), read into cod1 and compared as a quoted string.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox1")]
		private TextBox _TextBox1;
		/// <summary>
		/// Adds digit 6 to the 情報Ｂ OR-group.
		/// </summary>
		[AccessedThroughPropertyAttribute("CheckBox6")]
		private CheckBox _CheckBox6;
		/// <summary>
		/// Upper member code (会員コード), read into cod2.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox5")]
		private TextBox _TextBox5;
		/// <summary>
		/// The '～' separator between the two age boxes.
		/// </summary>
		[AccessedThroughPropertyAttribute("Label38")]
		private Label _Label38;
		/// <summary>
		/// Text matched anywhere in 会員氏名, read into t1.
		/// </summary>
		[AccessedThroughPropertyAttribute("TextBox2")]
		private TextBox _TextBox2;
		
		// Windows フォーム デザイナで必要です。
		private System.ComponentModel.IContainer components;
		
		/// <summary>
		/// Entry point. Windows Forms needs a single-threaded apartment on the UI thread, and
		/// Application.Run keeps the message loop going until this form closes.
		/// </summary>
		[STAThread]
		public static void Main()
		{
			Application.Run(new search());
		}
		
		/// <summary>
		/// Subscribes search_Load first and then builds the controls. Load itself fires only when
		/// the form is first shown, after both steps.
		/// </summary>
		public search()
		{
			Load += new EventHandler(search_Load);
			// この呼び出しは、Windows フォーム デザイナで必要です。
			InitializeComponent();
		}
		
		//フォームは、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
		protected override void Dispose(bool disposing)
		{
			// components is released only on an explicit Dispose call; the base class then
			// releases the window and the child controls.
			if ((disposing) && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		
		/// <summary>
		/// Event-wiring property: the setter removes KeyDown and LostFocus from the control being
		/// replaced and adds them to the new one. A control is therefore never wired twice, and
		/// assigning null leaves nothing attached. Synchronized takes a lock on this form while the
		/// setter runs.
		/// </summary>
		internal virtual TextBox TextBox1 {
			get { return _TextBox1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// Detaching first matters: without it, a replaced control would keep calling these
				// handlers.
				if (_TextBox1 != null) {
					_TextBox1.KeyDown -= new KeyEventHandler(TextBox1_KeyDown);
					_TextBox1.LostFocus -= new EventHandler(TextBox1_LostFocus);
				}
				_TextBox1 = value;
				if (_TextBox1 != null) {
					_TextBox1.KeyDown += new KeyEventHandler(TextBox1_KeyDown);
					_TextBox1.LostFocus += new EventHandler(TextBox1_LostFocus);
				}
			}
		}
		
		internal virtual TextBox TextBox2 {
			get { return _TextBox2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox2 != null) {
					_TextBox2.KeyDown -= new KeyEventHandler(TextBox2_KeyDown);
				}
				_TextBox2 = value;
				if (_TextBox2 != null) {
					_TextBox2.KeyDown += new KeyEventHandler(TextBox2_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox3 {
			get { return _TextBox3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox3 != null) {
					_TextBox3.KeyDown -= new KeyEventHandler(TextBox3_KeyDown);
				}
				_TextBox3 = value;
				if (_TextBox3 != null) {
					_TextBox3.KeyDown += new KeyEventHandler(TextBox3_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox5 {
			get { return _TextBox5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox5 != null) {
					_TextBox5.KeyDown -= new KeyEventHandler(TextBox5_KeyDown);
					_TextBox5.LostFocus -= new EventHandler(TextBox5_LostFocus);
				}
				_TextBox5 = value;
				if (_TextBox5 != null) {
					_TextBox5.KeyDown += new KeyEventHandler(TextBox5_KeyDown);
					_TextBox5.LostFocus += new EventHandler(TextBox5_LostFocus);
				}
			}
		}
		
		/// <summary>
		/// Labels, the picture box and most check boxes keep the same setter shape with empty
		/// branches. They have no handled events, so the property only stores the control.
		/// </summary>
		internal virtual Label Label28 {
			get { return _Label28; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Label28 != null) {
				}
				_Label28 = value;
				if (_Label28 != null) {
				}
			}
		}
		
		internal virtual Label Label37 {
			get { return _Label37; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Label37 != null) {
				}
				_Label37 = value;
				if (_Label37 != null) {
				}
			}
		}
		
		internal virtual Label Label38 {
			get { return _Label38; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Label38 != null) {
				}
				_Label38 = value;
				if (_Label38 != null) {
				}
			}
		}
		
		internal virtual TextBox TextBox17 {
			get { return _TextBox17; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox17 != null) {
					_TextBox17.KeyDown -= new KeyEventHandler(TextBox17_KeyDown);
				}
				_TextBox17 = value;
				if (_TextBox17 != null) {
					_TextBox17.KeyDown += new KeyEventHandler(TextBox17_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox19 {
			get { return _TextBox19; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox19 != null) {
					_TextBox19.KeyDown -= new KeyEventHandler(TextBox19_KeyDown);
				}
				_TextBox19 = value;
				if (_TextBox19 != null) {
					_TextBox19.KeyDown += new KeyEventHandler(TextBox19_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox21 {
			get { return _TextBox21; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox21 != null) {
					_TextBox21.KeyDown -= new KeyEventHandler(TextBox21_KeyDown);
				}
				_TextBox21 = value;
				if (_TextBox21 != null) {
					_TextBox21.KeyDown += new KeyEventHandler(TextBox21_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox22 {
			get { return _TextBox22; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox22 != null) {
					_TextBox22.KeyDown -= new KeyEventHandler(TextBox22_KeyDown);
				}
				_TextBox22 = value;
				if (_TextBox22 != null) {
					_TextBox22.KeyDown += new KeyEventHandler(TextBox22_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox23 {
			get { return _TextBox23; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox23 != null) {
					_TextBox23.KeyDown -= new KeyEventHandler(TextBox23_KeyDown);
				}
				_TextBox23 = value;
				if (_TextBox23 != null) {
					_TextBox23.KeyDown += new KeyEventHandler(TextBox23_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox27 {
			get { return _TextBox27; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox27 != null) {
					_TextBox27.KeyDown -= new KeyEventHandler(TextBox27_KeyDown);
					_TextBox27.LostFocus -= new EventHandler(TextBox27_LostFocus);
				}
				_TextBox27 = value;
				if (_TextBox27 != null) {
					_TextBox27.KeyDown += new KeyEventHandler(TextBox27_KeyDown);
					_TextBox27.LostFocus += new EventHandler(TextBox27_LostFocus);
				}
			}
		}
		
		internal virtual Label Label78 {
			get { return _Label78; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Label78 != null) {
				}
				_Label78 = value;
				if (_Label78 != null) {
				}
			}
		}
		
		internal virtual Label Label85 {
			get { return _Label85; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Label85 != null) {
				}
				_Label85 = value;
				if (_Label85 != null) {
				}
			}
		}
		
		internal virtual TextBox TextBox31 {
			get { return _TextBox31; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox31 != null) {
					_TextBox31.KeyDown -= new KeyEventHandler(TextBox31_KeyDown);
					_TextBox31.LostFocus -= new EventHandler(TextBox31_LostFocus);
				}
				_TextBox31 = value;
				if (_TextBox31 != null) {
					_TextBox31.KeyDown += new KeyEventHandler(TextBox31_KeyDown);
					_TextBox31.LostFocus += new EventHandler(TextBox31_LostFocus);
				}
			}
		}
		
		/// <summary>
		/// Focus and hover events swap this button's bitmap in the bitmap look. Click clears the
		/// filters.
		/// </summary>
		internal virtual Button Button1 {
			get { return _Button1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Button1 != null) {
					_Button1.LostFocus -= new EventHandler(Button1_LostFocus);
					_Button1.GotFocus -= new EventHandler(Button1_GotFocus);
					_Button1.MouseLeave -= new EventHandler(Button1_MouseLeave);
					_Button1.MouseEnter -= new EventHandler(Button1_MouseEnter);
					_Button1.Click -= new EventHandler(Button1_Click);
				}
				_Button1 = value;
				if (_Button1 != null) {
					_Button1.LostFocus += new EventHandler(Button1_LostFocus);
					_Button1.GotFocus += new EventHandler(Button1_GotFocus);
					_Button1.MouseLeave += new EventHandler(Button1_MouseLeave);
					_Button1.MouseEnter += new EventHandler(Button1_MouseEnter);
					_Button1.Click += new EventHandler(Button1_Click);
				}
			}
		}
		
		internal virtual Button Button2 {
			get { return _Button2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Button2 != null) {
					_Button2.LostFocus -= new EventHandler(Button2_LostFocus);
					_Button2.GotFocus -= new EventHandler(Button2_GotFocus);
					_Button2.MouseLeave -= new EventHandler(Button2_MouseLeave);
					_Button2.MouseEnter -= new EventHandler(Button2_MouseEnter);
					_Button2.Click -= new EventHandler(Button2_Click);
				}
				_Button2 = value;
				if (_Button2 != null) {
					_Button2.LostFocus += new EventHandler(Button2_LostFocus);
					_Button2.GotFocus += new EventHandler(Button2_GotFocus);
					_Button2.MouseLeave += new EventHandler(Button2_MouseLeave);
					_Button2.MouseEnter += new EventHandler(Button2_MouseEnter);
					_Button2.Click += new EventHandler(Button2_Click);
				}
			}
		}
		
		/// <summary>
		/// Besides Click, MouseDown is hooked so that right presses can change the colour theme.
		/// </summary>
		internal virtual Button Button3 {
			get { return _Button3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Button3 != null) {
					_Button3.Click -= new EventHandler(Button3_Click);
					_Button3.MouseDown -= new MouseEventHandler(Button3_MouseDown);
					_Button3.LostFocus -= new EventHandler(Button3_LostFocus);
					_Button3.GotFocus -= new EventHandler(Button3_GotFocus);
					_Button3.MouseLeave -= new EventHandler(Button3_MouseLeave);
					_Button3.MouseEnter -= new EventHandler(Button3_MouseEnter);
				}
				_Button3 = value;
				if (_Button3 != null) {
					_Button3.Click += new EventHandler(Button3_Click);
					_Button3.MouseDown += new MouseEventHandler(Button3_MouseDown);
					_Button3.LostFocus += new EventHandler(Button3_LostFocus);
					_Button3.GotFocus += new EventHandler(Button3_GotFocus);
					_Button3.MouseLeave += new EventHandler(Button3_MouseLeave);
					_Button3.MouseEnter += new EventHandler(Button3_MouseEnter);
				}
			}
		}
		
		/// <summary>
		/// Each date field gets Enter navigation plus a lost-focus date check.
		/// </summary>
		internal virtual Date Date7 {
			get { return _Date7; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Date7 != null) {
					_Date7.KeyDown -= new KeyEventHandler(Date7_KeyDown);
					_Date7.LostFocus -= new EventHandler(date7_LostFocus);
				}
				_Date7 = value;
				if (_Date7 != null) {
					_Date7.KeyDown += new KeyEventHandler(Date7_KeyDown);
					_Date7.LostFocus += new EventHandler(date7_LostFocus);
				}
			}
		}
		
		internal virtual Date Date8 {
			get { return _Date8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Date8 != null) {
					_Date8.KeyDown -= new KeyEventHandler(Date8_KeyDown);
					_Date8.LostFocus -= new EventHandler(date8_LostFocus);
				}
				_Date8 = value;
				if (_Date8 != null) {
					_Date8.KeyDown += new KeyEventHandler(Date8_KeyDown);
					_Date8.LostFocus += new EventHandler(date8_LostFocus);
				}
			}
		}
		
		internal virtual Date Date9 {
			get { return _Date9; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Date9 != null) {
					_Date9.KeyDown -= new KeyEventHandler(Date9_KeyDown);
					_Date9.LostFocus -= new EventHandler(date9_LostFocus);
				}
				_Date9 = value;
				if (_Date9 != null) {
					_Date9.KeyDown += new KeyEventHandler(Date9_KeyDown);
					_Date9.LostFocus += new EventHandler(date9_LostFocus);
				}
			}
		}
		
		internal virtual Date Date10 {
			get { return _Date10; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Date10 != null) {
					_Date10.KeyDown -= new KeyEventHandler(Date10_KeyDown);
					_Date10.LostFocus -= new EventHandler(date10_LostFocus);
				}
				_Date10 = value;
				if (_Date10 != null) {
					_Date10.KeyDown += new KeyEventHandler(Date10_KeyDown);
					_Date10.LostFocus += new EventHandler(date10_LostFocus);
				}
			}
		}
		
		internal virtual Date Date11 {
			get { return _Date11; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Date11 != null) {
					_Date11.KeyDown -= new KeyEventHandler(Date11_KeyDown);
					_Date11.LostFocus -= new EventHandler(date11_LostFocus);
				}
				_Date11 = value;
				if (_Date11 != null) {
					_Date11.KeyDown += new KeyEventHandler(Date11_KeyDown);
					_Date11.LostFocus += new EventHandler(date11_LostFocus);
				}
			}
		}
		
		/// <summary>
		/// Date12's LostFocus goes to date6_LostFocus, which checks Date12's own text with the same
		/// test as the other date handlers.
		/// </summary>
		internal virtual Date Date12 {
			get { return _Date12; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Date12 != null) {
					_Date12.KeyDown -= new KeyEventHandler(Date12_KeyDown);
					_Date12.LostFocus -= new EventHandler(date6_LostFocus);
				}
				_Date12 = value;
				if (_Date12 != null) {
					_Date12.KeyDown += new KeyEventHandler(Date12_KeyDown);
					_Date12.LostFocus += new EventHandler(date6_LostFocus);
				}
			}
		}
		
		/// <summary>
		/// Only Enter navigation is wired here. The postal-code text is read when the search runs.
		/// </summary>
		internal virtual Mask Mask2 {
			get { return _Mask2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Mask2 != null) {
					_Mask2.KeyDown -= new System.Windows.Forms.KeyEventHandler(mask2_KeyDown);
				}
				_Mask2 = value;
				if (_Mask2 != null) {
					_Mask2.KeyDown += new System.Windows.Forms.KeyEventHandler(mask2_KeyDown);
				}
			}
		}
		
		internal virtual TextBox TextBox4 {
			get { return _TextBox4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox4 != null) {
					_TextBox4.KeyDown -= new KeyEventHandler(TextBox4_KeyDown);
					_TextBox4.LostFocus -= new EventHandler(TextBox4_LostFocus);
				}
				_TextBox4 = value;
				if (_TextBox4 != null) {
					_TextBox4.KeyDown += new KeyEventHandler(TextBox4_KeyDown);
					_TextBox4.LostFocus += new EventHandler(TextBox4_LostFocus);
				}
			}
		}
		
		internal virtual Label Label33 {
			get { return _Label33; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Label33 != null) {
				}
				_Label33 = value;
				if (_Label33 != null) {
				}
			}
		}
		
		internal virtual TextBox TextBox6 {
			get { return _TextBox6; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox6 != null) {
					_TextBox6.KeyDown -= new KeyEventHandler(TextBox6_KeyDown);
					_TextBox6.LostFocus -= new EventHandler(TextBox6_LostFocus);
				}
				_TextBox6 = value;
				if (_TextBox6 != null) {
					_TextBox6.KeyDown += new KeyEventHandler(TextBox6_KeyDown);
					_TextBox6.LostFocus += new EventHandler(TextBox6_LostFocus);
				}
			}
		}
		
		internal virtual Label Label39 {
			get { return _Label39; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_Label39 != null) {
				}
				_Label39 = value;
				if (_Label39 != null) {
				}
			}
		}
		
		internal virtual TextBox TextBox7 {
			get { return _TextBox7; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox7 != null) {
					_TextBox7.KeyDown -= new KeyEventHandler(TextBox7_KeyDown);
					_TextBox7.LostFocus -= new EventHandler(TextBox7_LostFocus);
				}
				_TextBox7 = value;
				if (_TextBox7 != null) {
					_TextBox7.KeyDown += new KeyEventHandler(TextBox7_KeyDown);
					_TextBox7.LostFocus += new EventHandler(TextBox7_LostFocus);
				}
			}
		}
		
		internal virtual TextBox TextBox8 {
			get { return _TextBox8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox8 != null) {
					_TextBox8.KeyDown -= new KeyEventHandler(TextBox8_KeyDown);
					_TextBox8.LostFocus -= new EventHandler(TextBox8_LostFocus);
				}
				_TextBox8 = value;
				if (_TextBox8 != null) {
					_TextBox8.KeyDown += new KeyEventHandler(TextBox8_KeyDown);
					_TextBox8.LostFocus += new EventHandler(TextBox8_LostFocus);
				}
			}
		}
		
		internal virtual TextBox TextBox9 {
			get { return _TextBox9; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_TextBox9 != null) {
					_TextBox9.KeyDown -= new KeyEventHandler(TextBox9_KeyDown);
				}
				_TextBox9 = value;
				if (_TextBox9 != null) {
					_TextBox9.KeyDown += new KeyEventHandler(TextBox9_KeyDown);
				}
			}
		}
		
		internal virtual PictureBox PictureBox1 {
			get { return _PictureBox1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_PictureBox1 != null) {
				}
				_PictureBox1 = value;
				if (_PictureBox1 != null) {
				}
			}
		}
		
		internal virtual CheckBox CheckBox1 {
			get { return _CheckBox1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_CheckBox1 != null) {
				}
				_CheckBox1 = value;
				if (_CheckBox1 != null) {
				}
			}
		}
		
		internal virtual CheckBox CheckBox3 {
			get { return _CheckBox3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_CheckBox3 != null) {
				}
				_CheckBox3 = value;
				if (_CheckBox3 != null) {
				}
			}
		}
		
		internal virtual CheckBox CheckBox4 {
			get { return _CheckBox4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_CheckBox4 != null) {
				}
				_CheckBox4 = value;
				if (_CheckBox4 != null) {
				}
			}
		}
		
		internal virtual CheckBox CheckBox5 {
			get { return _CheckBox5; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_CheckBox5 != null) {
				}
				_CheckBox5 = value;
				if (_CheckBox5 != null) {
				}
			}
		}
		
		/// <summary>
		/// The only check box with a hooked event. Its Checked state is otherwise read at search
		/// time, like the others.
		/// </summary>
		internal virtual CheckBox CheckBox6 {
			get { return _CheckBox6; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_CheckBox6 != null) {
					_CheckBox6.CheckedChanged -= new EventHandler(CheckBox6_CheckedChanged);
				}
				_CheckBox6 = value;
				if (_CheckBox6 != null) {
					_CheckBox6.CheckedChanged += new EventHandler(CheckBox6_CheckedChanged);
				}
			}
		}
		
		internal virtual CheckBox CheckBox2 {
			get { return _CheckBox2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_CheckBox2 != null) {
				}
				_CheckBox2 = value;
				if (_CheckBox2 != null) {
				}
			}
		}
		
		/// <summary>
		/// The radio buttons only take part in Enter navigation. Their Checked state is read when
		/// the search runs.
		/// </summary>
		internal virtual RadioButton RadioButton3 {
			get { return _RadioButton3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_RadioButton3 != null) {
					_RadioButton3.KeyDown -= new KeyEventHandler(RadioButton3_KeyDown);
				}
				_RadioButton3 = value;
				if (_RadioButton3 != null) {
					_RadioButton3.KeyDown += new KeyEventHandler(RadioButton3_KeyDown);
				}
			}
		}
		
		internal virtual RadioButton RadioButton2 {
			get { return _RadioButton2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_RadioButton2 != null) {
					_RadioButton2.KeyDown -= new KeyEventHandler(RadioButton2_KeyDown);
				}
				_RadioButton2 = value;
				if (_RadioButton2 != null) {
					_RadioButton2.KeyDown += new KeyEventHandler(RadioButton2_KeyDown);
				}
			}
		}
		
		internal virtual RadioButton RadioButton1 {
			get { return _RadioButton1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				if (_RadioButton1 != null) {
					_RadioButton1.KeyDown -= new KeyEventHandler(RadioButton1_KeyDown);
				}
				_RadioButton1 = value;
				if (_RadioButton1 != null) {
					_RadioButton1.KeyDown += new KeyEventHandler(RadioButton1_KeyDown);
				}
			}
		}

		/// <summary>
		/// Creates every control, sets its position, size, tab index and format, then adds it to
		/// the form. Assigning through the properties wires the events. BeginInit and EndInit
		/// bracket the Date and Mask set-up so those controls apply their settings together, and
		/// SuspendLayout defers layout until ResumeLayout. The date fields use the yyyy/MM/dd edit
		/// format and start with a null Value. The form starts minimized and centred with maximize
		/// disabled. PictureBox1 covers the client area and lies behind every control added before
		/// it.
		/// </summary>
		[System.Diagnostics.DebuggerStepThrough()]private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(search));
			this.TextBox1 = new System.Windows.Forms.TextBox();
			this.TextBox2 = new System.Windows.Forms.TextBox();
			this.TextBox3 = new System.Windows.Forms.TextBox();
			this.TextBox5 = new System.Windows.Forms.TextBox();
			this.Label28 = new System.Windows.Forms.Label();
			this.Label37 = new System.Windows.Forms.Label();
			this.Label38 = new System.Windows.Forms.Label();
			this.TextBox17 = new System.Windows.Forms.TextBox();
			this.TextBox19 = new System.Windows.Forms.TextBox();
			this.TextBox21 = new System.Windows.Forms.TextBox();
			this.TextBox22 = new System.Windows.Forms.TextBox();
			this.TextBox23 = new System.Windows.Forms.TextBox();
			this.TextBox27 = new System.Windows.Forms.TextBox();
			this.Label78 = new System.Windows.Forms.Label();
			this.Label85 = new System.Windows.Forms.Label();
			this.TextBox31 = new System.Windows.Forms.TextBox();
			this.Button1 = new System.Windows.Forms.Button();
			this.Button2 = new System.Windows.Forms.Button();
			this.Button3 = new System.Windows.Forms.Button();
			this.Date7 = new Date();
			this.Date8 = new Date();
			this.Date9 = new Date();
			this.Date10 = new Date();
			this.Date11 = new Date();
			this.Date12 = new Date();
			this.Mask2 = new Mask();
			this.TextBox4 = new System.Windows.Forms.TextBox();
			this.Label33 = new System.Windows.Forms.Label();
			this.TextBox6 = new System.Windows.Forms.TextBox();
			this.Label39 = new System.Windows.Forms.Label();
			this.TextBox7 = new System.Windows.Forms.TextBox();
			this.TextBox8 = new System.Windows.Forms.TextBox();
			this.TextBox9 = new System.Windows.Forms.TextBox();
			this.PictureBox1 = new System.Windows.Forms.PictureBox();
			this.CheckBox1 = new System.Windows.Forms.CheckBox();
			this.CheckBox3 = new System.Windows.Forms.CheckBox();
			this.CheckBox4 = new System.Windows.Forms.CheckBox();
			this.CheckBox5 = new System.Windows.Forms.CheckBox();
			this.CheckBox6 = new System.Windows.Forms.CheckBox();
			this.CheckBox2 = new System.Windows.Forms.CheckBox();
			this.RadioButton3 = new System.Windows.Forms.RadioButton();
			this.RadioButton2 = new System.Windows.Forms.RadioButton();
			this.RadioButton1 = new System.Windows.Forms.RadioButton();
			((System.ComponentModel.ISupportInitialize)(this.Date7)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Date8)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Date9)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Date10)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Date11)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Date12)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Mask2)).BeginInit();
			this.SuspendLayout();
			//
			//TextBox1
			//
			this.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox1.Location = new System.Drawing.Point(194, 114);
			this.TextBox1.Name = "TextBox1";
			this.TextBox1.Size = new System.Drawing.Size(112, 22);
			this.TextBox1.TabIndex = 1;
			this.TextBox1.Text = "";
			this.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//TextBox2
			//
			this.TextBox2.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
			this.TextBox2.Location = new System.Drawing.Point(194, 160);
			this.TextBox2.Name = "TextBox2";
			this.TextBox2.Size = new System.Drawing.Size(280, 22);
			this.TextBox2.TabIndex = 3;
			this.TextBox2.Text = "";
			//
			//TextBox3
			//
			this.TextBox3.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox3.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
			this.TextBox3.Location = new System.Drawing.Point(196, 208);
			this.TextBox3.Name = "TextBox3";
			this.TextBox3.Size = new System.Drawing.Size(280, 22);
			this.TextBox3.TabIndex = 4;
			this.TextBox3.Text = "";
			//
			//TextBox5
			//
			this.TextBox5.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox5.Location = new System.Drawing.Point(336, 114);
			this.TextBox5.Name = "TextBox5";
			this.TextBox5.Size = new System.Drawing.Size(112, 22);
			this.TextBox5.TabIndex = 2;
			this.TextBox5.Text = "";
			this.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//Label28
			//
			this.Label28.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Label28.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label28.Location = new System.Drawing.Point(308, 116);
			this.Label28.Name = "Label28";
			this.Label28.Size = new System.Drawing.Size(24, 24);
			this.Label28.TabIndex = 49;
			this.Label28.Text = "～";
			this.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//Label37
			//
			this.Label37.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Label37.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label37.Location = new System.Drawing.Point(800, 164);
			this.Label37.Name = "Label37";
			this.Label37.Size = new System.Drawing.Size(24, 24);
			this.Label37.TabIndex = 49;
			this.Label37.Text = "～";
			this.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//Label38
			//
			this.Label38.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Label38.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label38.Location = new System.Drawing.Point(754, 252);
			this.Label38.Name = "Label38";
			this.Label38.Size = new System.Drawing.Size(24, 24);
			this.Label38.TabIndex = 49;
			this.Label38.Text = "～";
			this.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//TextBox17
			//
			this.TextBox17.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox17.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
			this.TextBox17.Location = new System.Drawing.Point(192, 350);
			this.TextBox17.Name = "TextBox17";
			this.TextBox17.Size = new System.Drawing.Size(648, 22);
			this.TextBox17.TabIndex = 13;
			this.TextBox17.Text = "";
			//
			//TextBox19
			//
			this.TextBox19.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox19.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
			this.TextBox19.Location = new System.Drawing.Point(192, 396);
			this.TextBox19.Name = "TextBox19";
			this.TextBox19.Size = new System.Drawing.Size(648, 22);
			this.TextBox19.TabIndex = 14;
			this.TextBox19.Text = "";
			//
			//TextBox21
			//
			this.TextBox21.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox21.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
			this.TextBox21.Location = new System.Drawing.Point(192, 488);
			this.TextBox21.Name = "TextBox21";
			this.TextBox21.Size = new System.Drawing.Size(216, 22);
			this.TextBox21.TabIndex = 16;
			this.TextBox21.Text = "";
			//
			//TextBox22
			//
			this.TextBox22.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox22.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
			this.TextBox22.Location = new System.Drawing.Point(192, 532);
			this.TextBox22.Multiline = true;
			this.TextBox22.Name = "TextBox22";
			this.TextBox22.Size = new System.Drawing.Size(3, 26);
			this.TextBox22.TabIndex = 23;
			this.TextBox22.TabStop = false;
			this.TextBox22.Text = "";
			//
			//TextBox23
			//
			this.TextBox23.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox23.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
			this.TextBox23.Location = new System.Drawing.Point(192, 576);
			this.TextBox23.Multiline = true;
			this.TextBox23.Name = "TextBox23";
			this.TextBox23.Size = new System.Drawing.Size(3, 26);
			this.TextBox23.TabIndex = 24;
			this.TextBox23.TabStop = false;
			this.TextBox23.Text = "";
			//
			//TextBox27
			//
			this.TextBox27.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox27.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.TextBox27.Location = new System.Drawing.Point(672, 576);
			this.TextBox27.Multiline = true;
			this.TextBox27.Name = "TextBox27";
			this.TextBox27.Size = new System.Drawing.Size(80, 26);
			this.TextBox27.TabIndex = 27;
			this.TextBox27.Text = "";
			this.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//Label78
			//
			this.Label78.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Label78.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label78.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Label78.Location = new System.Drawing.Point(752, 534);
			this.Label78.Name = "Label78";
			this.Label78.Size = new System.Drawing.Size(24, 24);
			this.Label78.TabIndex = 49;
			this.Label78.Text = "～";
			this.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//Label85
			//
			this.Label85.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Label85.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label85.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Label85.Location = new System.Drawing.Point(752, 576);
			this.Label85.Name = "Label85";
			this.Label85.Size = new System.Drawing.Size(24, 24);
			this.Label85.TabIndex = 49;
			this.Label85.Text = "～";
			this.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//TextBox31
			//
			this.TextBox31.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox31.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.TextBox31.Location = new System.Drawing.Point(780, 576);
			this.TextBox31.Multiline = true;
			this.TextBox31.Name = "TextBox31";
			this.TextBox31.Size = new System.Drawing.Size(80, 26);
			this.TextBox31.TabIndex = 28;
			this.TextBox31.Text = "";
			this.TextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//Button1
			//
			this.Button1.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Button1.BackColor = System.Drawing.Color.Transparent;
			this.Button1.BackgroundImage = (System.Drawing.Image)(resources.GetObject("Button1.BackgroundImage"));
			this.Button1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)(128));
			this.Button1.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button1.Location = new System.Drawing.Point(418, 646);
			this.Button1.Name = "Button1";
			this.Button1.Size = new System.Drawing.Size(152, 62);
			this.Button1.TabIndex = 30;
			//
			//Button2
			//
			this.Button2.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Button2.BackColor = System.Drawing.Color.Transparent;
			this.Button2.BackgroundImage = (System.Drawing.Image)(resources.GetObject("Button2.BackgroundImage"));
			this.Button2.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)(128));
			this.Button2.ForeColor = System.Drawing.Color.White;
			this.Button2.Location = new System.Drawing.Point(600, 644);
			this.Button2.Name = "Button2";
			this.Button2.Size = new System.Drawing.Size(152, 62);
			this.Button2.TabIndex = 29;
			//
			//Button3
			//
			this.Button3.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Button3.BackColor = System.Drawing.Color.Transparent;
			this.Button3.BackgroundImage = (System.Drawing.Image)(resources.GetObject("Button3.BackgroundImage"));
			this.Button3.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)(128));
			this.Button3.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Button3.Location = new System.Drawing.Point(804, 644);
			this.Button3.Name = "Button3";
			this.Button3.Size = new System.Drawing.Size(154, 62);
			this.Button3.TabIndex = 31;
			//
			//Date7
			//
			this.Date7.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Date7.DisplayFormat = new GrapeCity.Win.Input.DateDisplayFormat("yyy/M/d", "", "");
			this.Date7.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date7.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.Date7.Location = new System.Drawing.Point(664, 160);
			this.Date7.Name = "Date7";
			this.Date7.Size = new System.Drawing.Size(128, 32);
			this.Date7.TabIndex = 6;
			this.Date7.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom;
			this.Date7.Value = null;
			//
			//Date8
			//
			this.Date8.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Date8.DisplayFormat = new GrapeCity.Win.Input.DateDisplayFormat("yyy/M/d", "", "");
			this.Date8.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date8.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.Date8.Location = new System.Drawing.Point(832, 160);
			this.Date8.Name = "Date8";
			this.Date8.Size = new System.Drawing.Size(128, 32);
			this.Date8.TabIndex = 7;
			this.Date8.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom;
			this.Date8.Value = null;
			//
			//Date9
			//
			this.Date9.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Date9.DisplayFormat = new GrapeCity.Win.Input.DateDisplayFormat("yyy/M/d", "", "");
			this.Date9.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date9.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.Date9.Location = new System.Drawing.Point(664, 206);
			this.Date9.Name = "Date9";
			this.Date9.Size = new System.Drawing.Size(128, 32);
			this.Date9.TabIndex = 8;
			this.Date9.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom;
			this.Date9.Value = null;
			//
			//Date10
			//
			this.Date10.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Date10.DisplayFormat = new GrapeCity.Win.Input.DateDisplayFormat("yyy/M/d", "", "");
			this.Date10.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date10.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.Date10.Location = new System.Drawing.Point(834, 206);
			this.Date10.Name = "Date10";
			this.Date10.Size = new System.Drawing.Size(128, 32);
			this.Date10.TabIndex = 9;
			this.Date10.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom;
			this.Date10.Value = null;
			//
			//Date11
			//
			this.Date11.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Date11.DisplayFormat = new GrapeCity.Win.Input.DateDisplayFormat("yyy/M/d", "", "");
			this.Date11.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date11.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.Date11.Location = new System.Drawing.Point(664, 484);
			this.Date11.Name = "Date11";
			this.Date11.Size = new System.Drawing.Size(128, 32);
			this.Date11.TabIndex = 23;
			this.Date11.Value = null;
			//
			//Date12
			//
			this.Date12.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Date12.DisplayFormat = new GrapeCity.Win.Input.DateDisplayFormat("yyy/M/d", "", "");
			this.Date12.Format = new GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "");
			this.Date12.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.Date12.Location = new System.Drawing.Point(832, 484);
			this.Date12.Name = "Date12";
			this.Date12.Size = new System.Drawing.Size(128, 32);
			this.Date12.TabIndex = 24;
			this.Date12.Value = null;
			//
			//Mask2
			//
			this.Mask2.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Mask2.Format = new GrapeCity.Win.Input.MaskFormat("〒 \\D{3}-\\D{4}", "", "");
			this.Mask2.Location = new System.Drawing.Point(194, 302);
			this.Mask2.Name = "Mask2";
			this.Mask2.Size = new System.Drawing.Size(136, 24);
			this.Mask2.TabIndex = 12;
			this.Mask2.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom;
			this.Mask2.Value = "";
			//
			//TextBox4
			//
			this.TextBox4.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox4.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.TextBox4.Location = new System.Drawing.Point(788, 254);
			this.TextBox4.Name = "TextBox4";
			this.TextBox4.Size = new System.Drawing.Size(70, 22);
			this.TextBox4.TabIndex = 11;
			this.TextBox4.Text = "";
			this.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//Label33
			//
			this.Label33.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Label33.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label33.Location = new System.Drawing.Point(800, 208);
			this.Label33.Name = "Label33";
			this.Label33.Size = new System.Drawing.Size(24, 24);
			this.Label33.TabIndex = 49;
			this.Label33.Text = "～";
			this.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//TextBox6
			//
			this.TextBox6.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox6.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.TextBox6.Location = new System.Drawing.Point(664, 254);
			this.TextBox6.Name = "TextBox6";
			this.TextBox6.Size = new System.Drawing.Size(74, 22);
			this.TextBox6.TabIndex = 10;
			this.TextBox6.Text = "";
			this.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//Label39
			//
			this.Label39.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.Label39.BackColor = System.Drawing.SystemColors.Desktop;
			this.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Label39.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Label39.Location = new System.Drawing.Point(800, 488);
			this.Label39.Name = "Label39";
			this.Label39.Size = new System.Drawing.Size(24, 24);
			this.Label39.TabIndex = 49;
			this.Label39.Text = "～";
			this.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//TextBox7
			//
			this.TextBox7.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox7.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.TextBox7.Location = new System.Drawing.Point(670, 532);
			this.TextBox7.Multiline = true;
			this.TextBox7.Name = "TextBox7";
			this.TextBox7.Size = new System.Drawing.Size(80, 26);
			this.TextBox7.TabIndex = 25;
			this.TextBox7.Text = "";
			this.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//TextBox8
			//
			this.TextBox8.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox8.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.TextBox8.Location = new System.Drawing.Point(778, 532);
			this.TextBox8.Multiline = true;
			this.TextBox8.Name = "TextBox8";
			this.TextBox8.Size = new System.Drawing.Size(80, 26);
			this.TextBox8.TabIndex = 26;
			this.TextBox8.Text = "";
			this.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			//
			//TextBox9
			//
			this.TextBox9.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.TextBox9.ImeMode = System.Windows.Forms.ImeMode.Disable;
			this.TextBox9.Location = new System.Drawing.Point(192, 440);
			this.TextBox9.Name = "TextBox9";
			this.TextBox9.Size = new System.Drawing.Size(648, 22);
			this.TextBox9.TabIndex = 15;
			this.TextBox9.Text = "";
			//
			//PictureBox1
			//
			this.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.PictureBox1.BackgroundImage = (System.Drawing.Image)(resources.GetObject("PictureBox1.BackgroundImage"));
			this.PictureBox1.Location = new System.Drawing.Point(0, 0);
			this.PictureBox1.Name = "PictureBox1";
			this.PictureBox1.Size = new System.Drawing.Size(1024, 712);
			this.PictureBox1.TabIndex = 82;
			this.PictureBox1.TabStop = false;
			//
			//CheckBox1
			//
			this.CheckBox1.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.CheckBox1.BackColor = System.Drawing.Color.Transparent;
			this.CheckBox1.Location = new System.Drawing.Point(190, 530);
			this.CheckBox1.Name = "CheckBox1";
			this.CheckBox1.Size = new System.Drawing.Size(106, 34);
			this.CheckBox1.TabIndex = 17;
			//
			//CheckBox3
			//
			this.CheckBox3.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.CheckBox3.BackColor = System.Drawing.Color.Transparent;
			this.CheckBox3.Location = new System.Drawing.Point(414, 530);
			this.CheckBox3.Name = "CheckBox3";
			this.CheckBox3.Size = new System.Drawing.Size(106, 34);
			this.CheckBox3.TabIndex = 19;
			//
			//CheckBox4
			//
			this.CheckBox4.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.CheckBox4.BackColor = System.Drawing.Color.Transparent;
			this.CheckBox4.Location = new System.Drawing.Point(190, 568);
			this.CheckBox4.Name = "CheckBox4";
			this.CheckBox4.Size = new System.Drawing.Size(106, 34);
			this.CheckBox4.TabIndex = 20;
			//
			//CheckBox5
			//
			this.CheckBox5.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.CheckBox5.BackColor = System.Drawing.Color.Transparent;
			this.CheckBox5.Location = new System.Drawing.Point(302, 568);
			this.CheckBox5.Name = "CheckBox5";
			this.CheckBox5.Size = new System.Drawing.Size(106, 34);
			this.CheckBox5.TabIndex = 21;
			//
			//CheckBox6
			//
			this.CheckBox6.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.CheckBox6.BackColor = System.Drawing.Color.Transparent;
			this.CheckBox6.Location = new System.Drawing.Point(414, 568);
			this.CheckBox6.Name = "CheckBox6";
			this.CheckBox6.Size = new System.Drawing.Size(106, 34);
			this.CheckBox6.TabIndex = 22;
			//
			//CheckBox2
			//
			this.CheckBox2.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.CheckBox2.BackColor = System.Drawing.Color.Transparent;
			this.CheckBox2.Location = new System.Drawing.Point(302, 530);
			this.CheckBox2.Name = "CheckBox2";
			this.CheckBox2.Size = new System.Drawing.Size(106, 34);
			this.CheckBox2.TabIndex = 18;
			//
			//RadioButton3
			//
			this.RadioButton3.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.RadioButton3.BackColor = System.Drawing.Color.Transparent;
			this.RadioButton3.ForeColor = System.Drawing.SystemColors.ControlText;
			this.RadioButton3.Location = new System.Drawing.Point(368, 254);
			this.RadioButton3.Name = "RadioButton3";
			this.RadioButton3.Size = new System.Drawing.Size(74, 22);
			this.RadioButton3.TabIndex = 5;
			this.RadioButton3.Text = "女性";
			//
			//RadioButton2
			//
			this.RadioButton2.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.RadioButton2.BackColor = System.Drawing.Color.Transparent;
			this.RadioButton2.ForeColor = System.Drawing.SystemColors.ControlText;
			this.RadioButton2.Location = new System.Drawing.Point(286, 254);
			this.RadioButton2.Name = "RadioButton2";
			this.RadioButton2.Size = new System.Drawing.Size(74, 22);
			this.RadioButton2.TabIndex = 5;
			this.RadioButton2.Text = "男性";
			//
			//RadioButton1
			//
			this.RadioButton1.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.RadioButton1.BackColor = System.Drawing.Color.Transparent;
			this.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText;
			this.RadioButton1.Location = new System.Drawing.Point(200, 254);
			this.RadioButton1.Name = "RadioButton1";
			this.RadioButton1.Size = new System.Drawing.Size(76, 22);
			this.RadioButton1.TabIndex = 5;
			this.RadioButton1.Text = "未選択";
			//
			//search
			//
			this.AutoScaleBaseSize = new System.Drawing.Size(8, 15);
			this.BackColor = System.Drawing.Color.Gainsboro;
			this.ClientSize = new System.Drawing.Size(1016, 710);
			this.Controls.Add(this.RadioButton3);
			this.Controls.Add(this.RadioButton2);
			this.Controls.Add(this.RadioButton1);
			this.Controls.Add(this.CheckBox6);
			this.Controls.Add(this.CheckBox5);
			this.Controls.Add(this.CheckBox4);
			this.Controls.Add(this.CheckBox3);
			this.Controls.Add(this.CheckBox2);
			this.Controls.Add(this.CheckBox1);
			this.Controls.Add(this.TextBox8);
			this.Controls.Add(this.Mask2);
			this.Controls.Add(this.Date7);
			this.Controls.Add(this.Button1);
			this.Controls.Add(this.Button2);
			this.Controls.Add(this.Button3);
			this.Controls.Add(this.TextBox27);
			this.Controls.Add(this.TextBox21);
			this.Controls.Add(this.TextBox22);
			this.Controls.Add(this.TextBox23);
			this.Controls.Add(this.TextBox17);
			this.Controls.Add(this.TextBox19);
			this.Controls.Add(this.TextBox1);
			this.Controls.Add(this.TextBox2);
			this.Controls.Add(this.TextBox3);
			this.Controls.Add(this.TextBox5);
			this.Controls.Add(this.TextBox31);
			this.Controls.Add(this.Date8);
			this.Controls.Add(this.Date9);
			this.Controls.Add(this.Date10);
			this.Controls.Add(this.Date11);
			this.Controls.Add(this.Date12);
			this.Controls.Add(this.TextBox4);
			this.Controls.Add(this.TextBox6);
			this.Controls.Add(this.TextBox7);
			this.Controls.Add(this.TextBox9);
			this.Controls.Add(this.PictureBox1);
			this.Controls.Add(this.Label37);
			this.Controls.Add(this.Label38);
			this.Controls.Add(this.Label28);
			this.Controls.Add(this.Label33);
			this.Controls.Add(this.Label85);
			this.Controls.Add(this.Label78);
			this.Controls.Add(this.Label39);
			this.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)(128));
			this.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.MaximizeBox = false;
			this.Name = "search";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Shoppers 顧客検索";
			this.WindowState = System.Windows.Forms.FormWindowState.Minimized;
			((System.ComponentModel.ISupportInitialize)(this.Date7)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Date8)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Date9)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Date10)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Date11)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Date12)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Mask2)).EndInit();
			this.ResumeLayout(false);
		}

		/// <summary>
		/// Checks the lower member code as focus leaves. Empty text returns at once, because an
		/// empty bound means no lower limit. When Module1.chknumb rejects the text, the box is
		/// cleared before the message. The second test instead keeps text that is not numeric or
		/// longer than 10 characters, shows the same message and only returns focus. Example: if
		/// chknumb accepts '123456789012', Len gives 12 &gt; 10, so the message appears and the
		/// digits stay.
		/// </summary>
		private void TextBox1_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox1.Text, "", false) == 0) {
				return ;
			}
			if (! Module1.chknumb(TextBox1.Text)) {
				TextBox1.Text = "";
                Interaction.MsgBox("会員コードには１０桁までの数字を入れてください");
				TextBox1.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox1.Text) | Strings.Len(TextBox1.Text) > 10) {
                Interaction.MsgBox("会員コードには１０桁までの数字を入れてください");
				TextBox1.Focus();
			}
		}

		/// <summary>
		/// Same two-stage check for the upper member code: a chknumb failure clears the box, while
		/// a length or numeric failure keeps the text.
		/// </summary>
		private void TextBox5_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox5.Text, "", false) == 0) {
				return ;
			}
			if (! Module1.chknumb(TextBox5.Text)) {
				TextBox5.Text = "";
                Interaction.MsgBox("会員コードには１０桁までの数字を入れてください");
				TextBox5.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox5.Text) | Strings.Len(TextBox5.Text) > 10) {
                Interaction.MsgBox("会員コードには１０桁までの数字を入れてください");
				TextBox5.Focus();
			}
		}

		/// <summary>
		/// Age 1 check. Unlike the member-code boxes, both failing branches clear the text. The 0
		/// to 199 range is enforced only when the search runs.
		/// </summary>
		private void TextBox6_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox6.Text, "", false) == 0) {
				return ;
			}
			if (! Module1.chknumb(TextBox6.Text)) {
				TextBox6.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox6.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox6.Text) | Strings.Len(TextBox6.Text) > 10) {
				TextBox6.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox6.Focus();
			}
		}

		/// <summary>
		/// Age 2 check, the same as age 1: a failure clears the box and takes focus back.
		/// </summary>
		private void TextBox4_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox4.Text, "", false) == 0) {
				return ;
			}
			if (! Module1.chknumb(TextBox4.Text)) {
				TextBox4.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox4.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox4.Text) | Strings.Len(TextBox4.Text) > 10) {
				TextBox4.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox4.Focus();
			}
		}

		/// <summary>
		/// Upper visit-count check. Text that Information.IsNumeric rejects gets the visit-count
		/// message first. After that, a chknumb failure and the 10-character limit each clear the
		/// box with the general digits message.
		/// </summary>
		private void TextBox8_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox8.Text, "", false) == 0) {
				return ;
			}
			if (! Information.IsNumeric(TextBox8.Text) & ! (StringType.StrCmp(TextBox8.Text, "", false) == 0)) {
                Interaction.MsgBox("来店回数は、数値を入れてください");
				TextBox8.Text = "";
				TextBox8.Focus();
				return ;
			}
			if (! Module1.chknumb(TextBox8.Text)) {
				TextBox8.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox8.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox8.Text) | Strings.Len(TextBox8.Text) > 10) {
				TextBox8.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox8.Focus();
			}
		}

		/// <summary>
		/// Lower visit-count check, in the same order as the upper one.
		/// </summary>
		private void TextBox7_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox7.Text, "", false) == 0) {
				return ;
			}
			if (! Information.IsNumeric(TextBox7.Text) & ! (StringType.StrCmp(TextBox7.Text, "", false) == 0)) {
                Interaction.MsgBox("来店回数は、数値を入れてください");
				TextBox7.Text = "";
				TextBox7.Focus();
				return ;
			}
			if (! Module1.chknumb(TextBox7.Text)) {
				TextBox7.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox7.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox7.Text) | Strings.Len(TextBox7.Text) > 10) {
				TextBox7.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox7.Focus();
			}
		}

		/// <summary>
		/// Lower point check. It adds a range test of 0 to 9999999 on top of the visit-count style
		/// checks, and that test shows an information box without clearing. Example: if chknumb
		/// accepts '12345678', it passes the 10-character test, but Val gives 12345678 &gt;
		/// 9999999, so the range message appears and the text stays.
		/// </summary>
		private void TextBox27_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox27.Text, "", false) == 0) {
				return ;
			}
			if (! Information.IsNumeric(TextBox27.Text) & ! (StringType.StrCmp(TextBox27.Text, "", false) == 0)) {
                Interaction.MsgBox("ポイントは、数値を入れてください");
				TextBox27.Text = "";
				TextBox27.Focus();
				return ;
			}
			if (! Module1.chknumb(TextBox27.Text)) {
				TextBox27.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox27.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox27.Text) | Strings.Len(TextBox27.Text) > 10) {
				TextBox27.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox27.Focus();
			}
			// Val reads the leading number, so '0012' is tested as 12.
			if (Conversion.Val(TextBox27.Text) < 0 | Conversion.Val(TextBox27.Text) > 9999999) {
                Interaction.MsgBox("ポイントの値は0～9999999までにしてください", MsgBoxStyle.Information);
				TextBox27.Focus();
				return ;
			}
		}

		/// <summary>
		/// Upper point check, identical to the lower one, including the 0 to 9999999 range.
		/// </summary>
		private void TextBox31_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(TextBox31.Text, "", false) == 0) {
				return ;
			}
			if (! Information.IsNumeric(TextBox31.Text) & ! (StringType.StrCmp(TextBox31.Text, "", false) == 0)) {
                Interaction.MsgBox("ポイントは、数値を入れてください");
				TextBox31.Text = "";
				TextBox31.Focus();
				return ;
			}
			if (! Module1.chknumb(TextBox31.Text)) {
				TextBox31.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox31.Focus();
				return ;
			}
			if (!Information.IsNumeric(TextBox31.Text) | Strings.Len(TextBox31.Text) > 10) {
				TextBox31.Text = "";
                Interaction.MsgBox("数字を入れてください");
				TextBox31.Focus();
			}
			if (Conversion.Val(TextBox31.Text) < 0 | Conversion.Val(TextBox31.Text) > 9999999) {
                Interaction.MsgBox("ポイントの値は0～9999999までにしてください", MsgBoxStyle.Information);
				TextBox31.Focus();
				return ;
			}
		}

		/// <summary>
		/// Lower join-date check. Both empty text and the unfilled pattern '____/__/__' mean no
		/// bound. Anything else must pass IsDate and be at most 10 characters; otherwise the
		/// message is shown and focus returns with the text left in place.
		/// </summary>
		private void date7_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(Date7.Text, "", false) == 0) {
				return ;
			}
			if (StringType.StrCmp(Date7.Text, "____/__/__", false) == 0) {
				return ;
			}
			// Len > 10 rejects text longer than the ten characters of yyyy/MM/dd, even when IsDate
			// accepts it.
			if (! Information.IsDate(Date7.Text) | Strings.Len(Date7.Text) > 10) {
                Interaction.MsgBox("日付へ変換できません");
				Date7.Focus();
			}
		}

		/// <summary>
		/// Upper join-date check, the same as Date7.
		/// </summary>
		private void date8_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(Date8.Text, "", false) == 0) {
				return ;
			}
			if (StringType.StrCmp(Date8.Text, "____/__/__", false) == 0) {
				return ;
			}
			if (! Information.IsDate(Date8.Text) | Strings.Len(Date8.Text) > 10) {
                Interaction.MsgBox("日付へ変換できません");
				Date8.Focus();
			}
		}

		/// <summary>
		/// Lower birth-date check. A typed date here overrides the bound derived from age 2.
		/// </summary>
		private void date9_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(Date9.Text, "", false) == 0) {
				return ;
			}
			if (StringType.StrCmp(Date9.Text, "____/__/__", false) == 0) {
				return ;
			}
			if (! Information.IsDate(Date9.Text) | Strings.Len(Date9.Text) > 10) {
                Interaction.MsgBox("日付へ変換できません");
				Date9.Focus();
			}
		}

		/// <summary>
		/// Upper birth-date check. A typed date here overrides the bound derived from age 1.
		/// </summary>
		private void date10_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(Date10.Text, "", false) == 0) {
				return ;
			}
			if (StringType.StrCmp(Date10.Text, "____/__/__", false) == 0) {
				return ;
			}
			if (! Information.IsDate(Date10.Text) | Strings.Len(Date10.Text) > 10) {
                Interaction.MsgBox("日付へ変換できません");
				Date10.Focus();
			}
		}

		/// <summary>
		/// Lower latest-visit date check.
		/// </summary>
		private void date11_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(Date11.Text, "", false) == 0) {
				return ;
			}
			if (StringType.StrCmp(Date11.Text, "____/__/__", false) == 0) {
				return ;
			}
			if (! Information.IsDate(Date11.Text) | Strings.Len(Date11.Text) > 10) {
                Interaction.MsgBox("日付へ変換できません");
				Date11.Focus();
			}
		}

		/// <summary>
		/// Upper latest-visit date check, for Date12.
		/// </summary>
		private void date6_LostFocus(object sender, System.EventArgs e)
		{
			if (StringType.StrCmp(Date12.Text, "", false) == 0) {
				return ;
			}
			if (StringType.StrCmp(Date12.Text, "____/__/__", false) == 0) {
				return ;
			}
			if (! Information.IsDate(Date12.Text) | Strings.Len(Date12.Text) > 10) {
                Interaction.MsgBox("日付へ変換できません");
				Date12.Focus();
			}
		}

		/// <summary>
		/// Closes the form. When the form was started from Main, this ends Application.Run.
		/// </summary>
		private void Button3_Click(System.Object eventSender, System.EventArgs eventArgs)
		{
			Close();
		}

		/// <summary>
		/// Turns every filled field into one clause of a where string, in a fixed order joined by '
		/// and ', then opens the result window. The steps must stay in order. Validation comes
		/// first and returns with focus on the failing box. Then come the age-derived date bounds,
		/// removal of unfilled patterns, digit normalisation and quote doubling. SQL assembly comes
		/// last, so each value reaching the string has already been checked or escaped.
		/// </summary>
		private void Button2_Click(System.Object eventSender, System.EventArgs eventArgs)
		{
			string cod1, cod2, t1, t2, sebetu, y11, y12, inwhere = "";
			int ix;
			// A member code that Module1.chknumb rejects stops the search here, before any other
			// field is read.
			cod1 = TextBox1.Text;
			if (! Module1.chknumb(cod1)) {
                Interaction.MsgBox("顧客コードは、１０桁の数字だけでお願いします");
				TextBox1.Focus();
				return ;
			}
			cod2 = TextBox5.Text;
			if (! Module1.chknumb(cod2)) {
                Interaction.MsgBox("顧客コードは、１０桁の数字だけでお願いします");
				TextBox5.Focus();
				return ;
			}
			t1 = TextBox2.Text;
			t2 = TextBox3.Text;
			// Gender code: 0, 1 and 2 stand for the three radio buttons. With none checked, sebetu
			// stays empty and no gender clause is added. All three sit directly on the form, so at
			// most one is checked.
			sebetu = "";
			if (RadioButton1.Checked == true) {
				sebetu = "0";
			}
			if (RadioButton2.Checked == true) {
				sebetu = "1";
			}
			if (RadioButton3.Checked == true) {
				sebetu = "2";
			}
			// The current year is the first four characters of today's date formatted as
			// yyyy/MM/dd.
			string sys_nen = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 1, 4);
			string sys_tuki = Strings.Mid(Strings.Format(DateAndTime.Now, "yyyy/MM/dd"), 6, 2);
            string sys_hi = Strings.Mid(Strings.Format(DateTime.Now, "yyyy/MM/dd"), 9, 2);
			string ni1 = TextBox6.Text;
			// The age must pass chknumb and its Val must lie between 0 and 199. Example: '250'
			// gives Val 250 > 199, so the message appears and the search stops.
			if (! Module1.chknumb(ni1) | (Conversion.Val(ni1) < 0 | Conversion.Val(ni1) > 199)) {
                Interaction.MsgBox("年齢１は、0～199までの数字だけでお願いします");
				TextBox6.Focus();
				return ;
			}
			// Age 1 gives the upper birth-date bound, because a smaller age means a later birth
			// date. Its birth year (2024 - 30 = 1994) is only checked here.
			y12 = Conversion.Val(sys_nen) - Conversion.Val(ni1) + "";
			if (Conversion.Val(y12) < 0) {
                Interaction.MsgBox("年齢の計算ができません再度入力をしてください");
				TextBox6.Focus();
				return ;
			}
			string ni2 = TextBox4.Text;
			if (! Module1.chknumb(ni2) | (Conversion.Val(ni2) < 0 | Conversion.Val(ni2) > 199)) {
                Interaction.MsgBox("年齢２は、0～199までの数字だけでお願いします");
				TextBox4.Focus();
				return ;
			}
			// Age 2 gives the lower birth-date bound. Its birth year is only checked here.
			y11 = Conversion.Val(sys_nen) - Conversion.Val(ni2) + "";
			if (Conversion.Val(y11) < 0) {
                Interaction.MsgBox("年齢の計算ができません再度入力をしてください");
				TextBox4.Focus();
				return ;
			}
			// An unfilled date control reports the pattern '____/__/__'. It is turned into an
			// empty string so that the range logic below treats it as absent.
			string w2 = Date9.Text;
			if (StringType.StrCmp(w2, "____/__/__", false) == 0) {
				w2 = "";
			}
			string w3 = Date10.Text;
			if (StringType.StrCmp(w3, "____/__/__", false) == 0) {
				w3 = "";
			}
			// Ages fill only the birth-date bounds left empty. With ages 20 and 29, w3 becomes
			// today minus 20 years and w2 becomes today minus 30 years plus one day. The later
			// BETWEEN then keeps members who are at least 20 and not yet 30.
			if (StringType.StrCmp(w3, "", false) == 0 & ! (StringType.StrCmp(ni1, "", false) == 0)) {
				// Members who have turned ni1 by today: on 2024/05/06 an age of 30 gives an upper
				// bound of 1994/05/06 (a 29 February gives the 28th). The bound is used only when
				// no explicit birth date was typed, and a typed date always wins.
				w3 = Strings.Format(DateAndTime.Today.AddYears(-(int)Conversion.Val(ni1)), "yyyy/MM/dd");
			}
			if (StringType.StrCmp(w2, "", false) == 0 & ! (StringType.StrCmp(ni2, "", false) == 0)) {
				// Members not yet ni2 + 1: on 2024/05/06 an age of 40 gives 1983/05/07.
				w2 = Strings.Format(DateAndTime.Today.AddYears(-(int)Conversion.Val(ni2) - 1).AddDays(1), "yyyy/MM/dd");
			}
			string w5 = Date7.Text;
			if (StringType.StrCmp(w5, "____/__/__", false) == 0) {
				w5 = "";
			}
			string w6 = Date8.Text;
			if (StringType.StrCmp(w6, "____/__/__", false) == 0) {
				w6 = "";
			}
			// Mid from position 3 drops the format's prefix character and the space after it, so
			// '〒 123-4567' becomes '123-4567'. The unfilled form '___-____' counts as empty.
			string p1 = Strings.Mid(Mask2.Text, 3);
			if (StringType.StrCmp(p1, "___-____", false) == 0) {
				p1 = "";
			}
			string n1 = TextBox17.Text;
			string n2 = TextBox19.Text;
			string v1 = TextBox21.Text;
			string b1 = TextBox22.Text;
			string b2 = TextBox23.Text;
			string w9 = Date11.Text;
			if (StringType.StrCmp(w9, "____/__/__", false) == 0) {
				w9 = "";
			}
			string w10 = Date12.Text;
			if (StringType.StrCmp(w10, "____/__/__", false) == 0) {
				w10 = "";
			}
			string pt1 = TextBox27.Text;
			string pt2 = TextBox31.Text;
			string s1 = TextBox7.Text;
			string s2 = TextBox8.Text;
			string m1 = TextBox9.Text;
			// ToDigits normalises visit counts and points, which are pasted into the SQL without
			// quotes. '007' becomes '7', while '-5' or '12a' fails and stops the search with focus
			// on that box.
			if (! ToDigits(ref s1)) {
                Interaction.MsgBox("来店回数は、数値を入れてください");
				TextBox7.Focus();
				return ;
			}
			if (! ToDigits(ref s2)) {
                Interaction.MsgBox("来店回数は、数値を入れてください");
				TextBox8.Focus();
				return ;
			}
			if (! ToDigits(ref pt1)) {
                Interaction.MsgBox("ポイントは、数値を入れてください");
				TextBox27.Focus();
				return ;
			}
			if (! ToDigits(ref pt2)) {
                Interaction.MsgBox("ポイントは、数値を入れてください");
				TextBox31.Focus();
				return ;
			}
			// Every text or date value that will sit inside single quotes has each ' doubled by
			// qurtmsg, so "it's" becomes "it''s" and the literal stays closed. All of this runs
			// before any value is joined into the string below.
			if (Strings.InStr(w2, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref w2);
			}
			if (Strings.InStr(w3, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref w3);
			}
			if (Strings.InStr(w5, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref w5);
			}
			if (Strings.InStr(w6, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref w6);
			}
			if (Strings.InStr(w9, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref w9);
			}
			if (Strings.InStr(w10, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref w10);
			}
			if (Strings.InStr(p1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref p1);
			}
			if (Strings.InStr(cod1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref cod1);
			}
			if (Strings.InStr(cod2, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref cod2);
			}
			if (Strings.InStr(t1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref t1);
			}
			if (Strings.InStr(t2, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref t2);
			}
			if (Strings.InStr(n1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref n1);
			}
			if (Strings.InStr(n2, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref n2);
			}
			if (Strings.InStr(v1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref v1);
			}
			if (Strings.InStr(b1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref b1);
			}
			if (Strings.InStr(b2, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref b2);
			}
			if (Strings.InStr(pt1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref pt1);
			}
			if (Strings.InStr(pt2, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref pt2);
			}
			if (Strings.InStr(m1, "'", CompareMethod.Binary) > 0) {
				qurtmsg(ref m1);
			}
			// Member-code range: both ends give BETWEEN, one end gives >= or <=, and no ends add
			// nothing. Birth date, join date, visit count, latest visit date and points use the
			// same three-way shape. Emptiness is tested on the trimmed value, but the untrimmed
			// value is inserted.
			if (! (StringType.StrCmp(Strings.Trim(cod1), "", false) == 0) & ! (StringType.StrCmp(Strings.Trim(cod2), "", false) == 0)) {
				inwhere = " 会員コード BETWEEN '" + cod1 + "' and '" + cod2 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(cod1), "", false) == 0)) {
				inwhere = " 会員コード >='" + cod1 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(cod2), "", false) == 0)) {
				inwhere = " 会員コード <='" + cod2 + "'";
			}
			// Each later clause first appends ' and ' when the string already holds a clause, so
			// the first filled filter starts the string with no joiner. Text filters use like
			// '%…%' and match anywhere in the column.
			if (! (StringType.StrCmp(Strings.Trim(t1), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 会員氏名 like '%" + t1 + "%'";
			}
			if (! (StringType.StrCmp(Strings.Trim(t2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " ふりがな like '%" + t2 + "%'";
			}
			if (! (StringType.StrCmp(sebetu, "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				// The gender code goes in as a bare number, e.g. ' 性別 = 1 '.
				inwhere = inwhere + " 性別 = " + sebetu + " ";
			}
			if (! (StringType.StrCmp(Strings.Trim(w2), "", false) == 0) & ! (StringType.StrCmp(Strings.Trim(w3), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				// The birth-date values here already include the age-derived bounds, so ages alone
				// produce a BETWEEN or a one-sided clause.
				inwhere = inwhere + " 生年月日 BETWEEN '" + w2 + "' and '" + w3 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(w2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 生年月日 >= '" + w2 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(w3), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 生年月日 <='" + w3 + "'";
			}
			if (! (StringType.StrCmp(Strings.Trim(w5), "", false) == 0) & ! (StringType.StrCmp(Strings.Trim(w6), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 入会日 BETWEEN '" + w5 + "' and '" + w6 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(w5), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 入会日 >='" + w5 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(w6), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 入会日 <='" + w6 + "'";
			}
			if (! (StringType.StrCmp(Strings.Trim(p1), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 郵便番号 like '%" + p1 + "%'";
			}
			if (! (StringType.StrCmp(Strings.Trim(n1), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 住所１ like '%" + n1 + "%'";
			}
			if (! (StringType.StrCmp(Strings.Trim(n2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 住所２ like '%" + n2 + "%'";
			}
			if (! (StringType.StrCmp(Strings.Trim(m1), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " メール like '%" + m1 + "%'";
			}
			if (! (StringType.StrCmp(Strings.Trim(v1), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 情報Ａ like '%" + v1 + "%'";
			}
			// ix becomes 1 when any 情報Ｂ box is checked. The parenthesised group is therefore
			// opened only when it will hold at least one term.
			ix = 0;
			if (CheckBox1.Checked == true) {
				ix = 1;
			}
			if (CheckBox2.Checked == true) {
				ix = 1;
			}
			if (CheckBox3.Checked == true) {
				ix = 1;
			}
			if (CheckBox4.Checked == true) {
				ix = 1;
			}
			if (CheckBox5.Checked == true) {
				ix = 1;
			}
			if (CheckBox6.Checked == true) {
				ix = 1;
			}
			if (ix == 1) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere += " (";
				// Inside the group, ix becomes 11 after the first term, which makes each later
				// term start with 'or'. Checking boxes 2 and 5 gives " ( 情報Ｂ like '%2%' or 情報Ｂ
				// like '%5%' ) ", so a row matches when 情報Ｂ contains either digit anywhere.
				if (CheckBox1.Checked == true) {
					inwhere += " 情報Ｂ like '%1%' ";
					ix = 11;
				}
				if (CheckBox2.Checked == true) {
					if (ix == 11) {
						inwhere += "or 情報Ｂ like '%2%' ";
						ix = 11;
					} else {
						inwhere += " 情報Ｂ like '%2%' ";
						ix = 11;
					}
				}
				if (CheckBox3.Checked == true) {
					if (ix == 11) {
						inwhere += "or 情報Ｂ like '%3%' ";
						ix = 11;
					} else {
						inwhere += " 情報Ｂ like '%3%' ";
						ix = 11;
					}
				}
				if (CheckBox4.Checked == true) {
					if (ix == 11) {
						inwhere += "or 情報Ｂ like '%4%' ";
						ix = 11;
					} else {
						inwhere += " 情報Ｂ like '%4%' ";
						ix = 11;
					}
				}
				if (CheckBox5.Checked == true) {
					if (ix == 11) {
						inwhere += "or 情報Ｂ like '%5%' ";
						ix = 11;
					} else {
						inwhere += " 情報Ｂ like '%5%' ";
						ix = 11;
					}
				}
				if (CheckBox6.Checked == true) {
					if (ix == 11) {
						inwhere += "or 情報Ｂ like '%6%' ";
						ix = 11;
					} else {
						inwhere += " 情報Ｂ like '%6%' ";
						ix = 11;
					}
				}
				inwhere += ") ";
			}
			// 情報Ｃ is matched against the escaped text of TextBox23.
			if (! (StringType.StrCmp(Strings.Trim(b2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 情報Ｃ like '%" + b2 + "%'";
			}
			// Visit counts compare as numbers, because ToDigits left plain digits and no quotes
			// are added. For example, s1 '3' alone gives 来店回数 >= 3.
			if (! (StringType.StrCmp(Strings.Trim(s1), "", false) == 0) & ! (StringType.StrCmp(Strings.Trim(s2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 来店回数 BETWEEN " + s1 + " and " + s2 + "";
			} else if (! (StringType.StrCmp(Strings.Trim(s1), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 来店回数 >= " + s1 + "";
			} else if (! (StringType.StrCmp(Strings.Trim(s2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 来店回数 <= " + s2 + "";
			}
			if (! (StringType.StrCmp(Strings.Trim(w9), "", false) == 0) & ! (StringType.StrCmp(Strings.Trim(w10), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 最新来店日 BETWEEN '" + w9 + "' and '" + w10 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(w9), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 最新来店日 >='" + w9 + "'";
			} else if (! (StringType.StrCmp(Strings.Trim(w10), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " 最新来店日 <='" + w10 + "'";
			}
			// Points follow the same pattern as visit counts: plain digits, no quotes, BETWEEN
			// when both ends are given.
			if (! (StringType.StrCmp(Strings.Trim(pt1), "", false) == 0) & ! (StringType.StrCmp(Strings.Trim(pt2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " ポイント BETWEEN " + pt1 + " and " + pt2 + "";
			} else if (! (StringType.StrCmp(Strings.Trim(pt1), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " ポイント >= " + pt1 + "";
			} else if (! (StringType.StrCmp(Strings.Trim(pt2), "", false) == 0)) {
				if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
					inwhere += " and ";
				}
				inwhere = inwhere + " ポイント <= " + pt2 + "";
			}
			// Every search keeps only rows whose 削除フラグ is 0. With no filters the clause is just
			// that condition, so an empty form lists every such row in member-code order.
			if (! (StringType.StrCmp(inwhere, "", false) == 0)) {
				inwhere = " where 削除フラグ=0 and " + inwhere;
			}
			if (StringType.StrCmp(inwhere, "", false) == 0) {
				inwhere = " where 削除フラグ=0 ";
			}
			// The statement goes into the shared Module1.SQLtext before all_view is created.
			// TopMost is turned off while the modal dialog is open so that this form does not sit
			// above it, and is set to true when the dialog closes.
			Module1.SQLtext = "SELECT * from 会員情報 " + inwhere + "  ORDER by 会員コード";
			all_view f = new all_view();
			TopMost = false;
			f.ShowDialog();
			TopMost = true;
		}
		/// <summary>
		/// Clears every filter and turns Multiline off on all the text boxes. The radio buttons are
		/// all unchecked, which leaves gender unfiltered, and so are the 情報Ｂ check boxes.
		/// </summary>
		private void Button1_Click(System.Object eventSender, System.EventArgs eventArgs)
		{
			TextBox1.Text = "";
			TextBox5.Text = "";
			TextBox2.Text = "";
			TextBox3.Text = "";
			RadioButton1.Checked = false;
			RadioButton2.Checked = false;
			RadioButton3.Checked = false;
			CheckBox1.Checked = false;
			CheckBox2.Checked = false;
			CheckBox3.Checked = false;
			CheckBox4.Checked = false;
			CheckBox5.Checked = false;
			CheckBox6.Checked = false;
			Date7.Text = "";
			Date8.Text = "";
			Date9.Text = "";
			Date10.Text = "";
			Mask2.Text = "";
			TextBox17.Text = "";
			TextBox19.Text = "";
			TextBox21.Text = "";
			TextBox22.Text = "";
			TextBox23.Text = "";
			Date11.Text = "";
			Date12.Text = "";
			TextBox27.Text = "";
			TextBox31.Text = "";
			TextBox6.Text = "";
			TextBox4.Text = "";
			TextBox7.Text = "";
			TextBox8.Text = "";
			TextBox9.Text = "";
			TextBox1.Multiline = false;
			TextBox5.Multiline = false;
			TextBox2.Multiline = false;
			TextBox3.Multiline = false;
			TextBox17.Multiline = false;
			TextBox19.Multiline = false;
			TextBox21.Multiline = false;
			TextBox22.Multiline = false;
			TextBox23.Multiline = false;
			TextBox27.Multiline = false;
			TextBox31.Multiline = false;
			TextBox6.Multiline = false;
			TextBox4.Multiline = false;
			TextBox7.Multiline = false;
			TextBox8.Multiline = false;
			TextBox9.Multiline = false;
		}

		/// <summary>
		/// Returns true for blank input and leaves v untouched. Otherwise the trimmed text must
		/// parse as a long under NumberStyles.None, which allows digits only: no sign, spaces,
		/// separators or exponent. On success, v is replaced by its canonical form, so '0042'
		/// becomes '42'. A value above long.MaxValue fails the parse and returns false.
		/// </summary>
		private static bool ToDigits(ref string v)
		{
			string t = Strings.Trim(v);
			if (t.Length == 0) {
				return true;
			}
			long n;
			if (! long.TryParse(t, NumberStyles.None, CultureInfo.InvariantCulture, out n)) {
				return false;
			}
			v = n.ToString(CultureInfo.InvariantCulture);
			return true;
		}

		/// <summary>
		/// Runs the string through es and writes the result back through the ref parameter. The
		/// return value is always null, so callers rely only on the ref side effect.
		/// </summary>
		object qurtmsg(ref string ix)
		{
			object functionReturnValue = null;
			ix = Microsoft.VisualBasic.CompilerServices.StringType.FromObject(es(ix));
			return functionReturnValue;
		}

		/// <summary>
		/// Maps a value to SQL literal text by the VariantType that Information.VarType reports.
		/// Empty (0) gives '' and Null (1) gives NULL. String (8) has every single quote doubled,
		/// and any other type comes back unchanged. For the strings qurtmsg passes, only the String
		/// branch runs, so "a'b" becomes "a''b".
		/// </summary>
		public object es(object s)
		{
			object sx;
			object t = Information.VarType(RuntimeHelpers.GetObjectValue(s));
			object objectValue = null;
			if (ObjectType.ObjTst(t, 0, false) == 0) {
				objectValue = "''";
			} else if (ObjectType.ObjTst(t, 1, false) == 0) {
				objectValue = "NULL";
			} else if (BooleanType.FromObject(ObjectType.BitOrObj(ObjectType.BitOrObj(ObjectType.BitOrObj(ObjectType.BitOrObj(ObjectType.ObjTst(t, 2, false) == 0, ObjectType.ObjTst(t, 3, false) == 0), ObjectType.ObjTst(t, 4, false) == 0), ObjectType.ObjTst(t, 5, false) == 0), ObjectType.ObjTst(t, 6, false) == 0))) {
				objectValue = RuntimeHelpers.GetObjectValue(s);
			} else if (ObjectType.ObjTst(t, 8, false) == 0) {
				objectValue = Strings.Replace(Microsoft.VisualBasic.CompilerServices.StringType.FromObject(s), "'", "''", 1, -1, CompareMethod.Binary);
			} else if (ObjectType.ObjTst(t, 9, false) == 0) {
				objectValue = RuntimeHelpers.GetObjectValue(s);
			} else if (ObjectType.ObjTst(t, 10, false) == 0) {
				objectValue = RuntimeHelpers.GetObjectValue(s);
			} else if (ObjectType.ObjTst(t, 11, false) == 0) {
				objectValue = RuntimeHelpers.GetObjectValue(s);
			} else if (ObjectType.ObjTst(t, 12, false) == 0) {
				objectValue = RuntimeHelpers.GetObjectValue(s);
			} else if (ObjectType.ObjTst(t, 13, false) == 0) {
				objectValue = RuntimeHelpers.GetObjectValue(s);
			} else {
				objectValue = RuntimeHelpers.GetObjectValue(s);
			}
			sx = RuntimeHelpers.GetObjectValue(objectValue);
			return RuntimeHelpers.GetObjectValue(sx);
		}

		/// <summary>
		/// Enter follows a fixed chain instead of the tab order: TextBox1, TextBox5, TextBox2,
		/// TextBox3, the four date fields, the ages, the postal code, the addresses, mail, 情報Ａ, the
		/// latest-visit dates, the visit counts and the points, ending on the search button.
		/// Handled is set to true before focus moves.
		/// </summary>
		private void TextBox1_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox5.Focus();
			}
		}

		private void TextBox5_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox2.Focus();
			}
		}

		private void TextBox2_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox3.Focus();
			}
		}

		private void TextBox3_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date7.Focus();
			}
		}

		private void ListBox1_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date7.Focus();
			}
		}

		private void Date7_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date8.Focus();
			}
		}

		private void Date8_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date9.Focus();
			}
		}

		/// <summary>
		/// From age 1 to age 2.
		/// </summary>
		private void TextBox6_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox4.Focus();
			}
		}

		/// <summary>
		/// From age 2 to the postal code.
		/// </summary>
		private void TextBox4_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Mask2.Focus();
			}
		}

		private void Date9_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date10.Focus();
			}
		}

		/// <summary>
		/// The birth-date range leads on to the ages.
		/// </summary>
		private void Date10_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox6.Focus();
			}
		}

		private void mask2_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox17.Focus();
			}
		}

		private void TextBox17_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox19.Focus();
			}
		}

		private void TextBox19_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox9.Focus();
			}
		}

		private void TextBox21_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date11.Focus();
			}
		}

		/// <summary>
		/// TextBox22 and TextBox23 form a side path that rejoins the chain at the visit counts.
		/// </summary>
		private void TextBox22_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox23.Focus();
			}
		}

		private void TextBox23_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox7.Focus();
			}
		}

		private void TextBox7_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox8.Focus();
			}
		}

		private void TextBox8_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox27.Focus();
			}
		}

		private void Date11_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date12.Focus();
			}
		}

		/// <summary>
		/// After the latest-visit range, Enter continues with the visit counts.
		/// </summary>
		private void Date12_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox7.Focus();
			}
		}

		private void TextBox27_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox31.Focus();
			}
		}

		/// <summary>
		/// End of the chain: Enter on the last point box leaves focus on the search button.
		/// </summary>
		private void TextBox31_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Button2.Focus();
			}
		}

		private void TextBox9_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				TextBox21.Focus();
			}
		}

		/// <summary>
		/// The radio buttons form a side chain that rejoins the main one at Date7.
		/// </summary>
		private void RadioButton1_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				RadioButton2.Focus();
			}
		}

		private void RadioButton2_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				RadioButton3.Focus();
			}
		}

		private void RadioButton3_KeyDown(System.Object eventSender, System.Windows.Forms.KeyEventArgs eventArgs)
		{
			if (eventArgs.KeyCode == Keys.Enter) {
				eventArgs.Handled = true;
				Date7.Focus();
			}
		}

		/// <summary>
		/// Applies the current Module1.body_color. At 0 it uses the bitmap look: black check-box
		/// text, PictureBox1 shown, and form, picture and button bitmaps loaded by relative path
		/// from the working directory, so a missing file throws. Any other value hides the picture
		/// and replaces the button bitmaps with text captions. The back colours then come from
		/// Module1.ctlbc for controls and Module1.fbc for the form, and the fore colours from
		/// Module1.ctlfc. Always returns null.
		/// </summary>
		private object set_me_nomal()
		{
			if (Module1.body_color == 0) {
				CheckBox1.ForeColor = System.Drawing.Color.Black;
				CheckBox2.ForeColor = System.Drawing.Color.Black;
				CheckBox3.ForeColor = System.Drawing.Color.Black;
				CheckBox4.ForeColor = System.Drawing.Color.Black;
				CheckBox5.ForeColor = System.Drawing.Color.Black;
				CheckBox6.ForeColor = System.Drawing.Color.Black;
				PictureBox1.Visible = true;
				PictureBox1.BackgroundImage = Image.FromFile("kensaku.bmp");
				this.BackgroundImage = Image.FromFile("backgrand.bmp");
				Button1.BackgroundImage = Image.FromFile("b030.bmp");
				Button2.BackgroundImage = Image.FromFile("m106.bmp");
				Button3.BackgroundImage = Image.FromFile("b090.bmp");
			} else {
				PictureBox1.Visible = false;
				// body_color is rounded with Math.Round and cast with overflow checking to index
				// the colour arrays. Example: body_color 2 reads element 2 of ctlbc, ctlfc and
				// fbc.
				Label28.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Label37.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Label38.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Label78.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Label85.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Button1.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Button2.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Button3.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox1.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox2.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox3.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox4.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox5.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox6.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Button1.BackgroundImage = null;
				Button2.BackgroundImage = null;
				Button3.BackgroundImage = null;
				Button1.Text = "クリア";
				Button2.Text = "検索実行";
				Button3.Text = "閉じる";
				Label33.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				Label39.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlbc[checked((int) Math.Round(Module1.body_color))]);
				this.BackColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.fbc[checked((int) Math.Round(Module1.body_color))]);
				Label28.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Label37.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Label38.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Label78.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Label85.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Button1.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Button2.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Button3.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Label33.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				Label39.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox1.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox2.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox3.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox4.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox5.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
				CheckBox6.ForeColor = Microsoft.VisualBasic.CompilerServices.Conversions.ToGenericParameter<System.Drawing.Color>(Module1.ctlfc[checked((int) Math.Round(Module1.body_color))]);
			}
			return null;
		}

		/// <summary>
		/// Hover bitmaps are used only in the bitmap look. With any theme the buttons show captions
		/// and are left alone. The old image is disposed before the next is loaded, because
		/// Image.FromFile keeps the file open until its image is disposed.
		/// </summary>
		private void Button3_MouseEnter(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = Image.FromFile("b091.bmp");
		}

		/// <summary>
		/// Leaving restores the resting bitmap of the close button.
		/// </summary>
		private void Button3_MouseLeave(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = Image.FromFile("b090.bmp");
		}

		/// <summary>
		/// Hover bitmap for the search button, paired with m106.bmp at rest.
		/// </summary>
		private void Button2_MouseEnter(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = Image.FromFile("m206.bmp");
		}

		/// <summary>
		/// Leaving restores the search button's resting bitmap.
		/// </summary>
		private void Button2_MouseLeave(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = Image.FromFile("m106.bmp");
		}

		/// <summary>
		/// Hover bitmap for the clear button, paired with b030.bmp at rest.
		/// </summary>
		private void Button1_MouseEnter(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = Image.FromFile("b031.bmp");
		}

		/// <summary>
		/// Leaving restores the clear button's resting bitmap.
		/// </summary>
		private void Button1_MouseLeave(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = Image.FromFile("b030.bmp");
		}

		/// <summary>
		/// Only a right press is handled here. It steps body_color to the next theme, wraps to 0
		/// after Module1.max_body_color and reapplies the look. Example: with max_body_color 3,
		/// repeated right presses give 1, 2, 3, 0.
		/// </summary>
		private void Button3_MouseDown(System.Object eventSender, System.Windows.Forms.MouseEventArgs eventArgs)
		{
			System.Windows.Forms.MouseButtons Button = eventArgs.Button;
			if (Button.CompareTo(System.Windows.Forms.MouseButtons.Right) == 0) {
				Module1.body_color = Module1.body_color + 1;
				if (Module1.body_color > Module1.max_body_color) {
					Module1.body_color = 0;
				}
				set_me_nomal();
			}
		}

		private void CheckBox6_CheckedChanged(System.Object eventSender, System.EventArgs eventArgs)
		{
		}

		/// <summary>
		/// Keyboard focus shows the same highlighted bitmap as hover, so tabbing gives the same
		/// cue.
		/// </summary>
		private void Button1_GotFocus(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = Image.FromFile("b031.bmp");
		}

		/// <summary>
		/// Losing focus puts back the resting bitmap, mirroring MouseLeave.
		/// </summary>
		private void Button1_LostFocus(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button1.BackgroundImage?.Dispose();
			Button1.BackgroundImage = Image.FromFile("b030.bmp");
		}

		/// <summary>
		/// Focus highlight for the search button, the same image as its hover state.
		/// </summary>
		private void Button2_GotFocus(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = Image.FromFile("m206.bmp");
		}

		/// <summary>
		/// The search button returns to its resting bitmap when focus leaves.
		/// </summary>
		private void Button2_LostFocus(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button2.BackgroundImage?.Dispose();
			Button2.BackgroundImage = Image.FromFile("m106.bmp");
		}

		/// <summary>
		/// Focus highlight for the close button, the same image as its hover state.
		/// </summary>
		private void Button3_GotFocus(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = Image.FromFile("b091.bmp");
		}

		/// <summary>
		/// The close button returns to its resting bitmap when focus leaves.
		/// </summary>
		private void Button3_LostFocus(System.Object eventSender, System.EventArgs eventArgs)
		{
			if (Module1.body_color != 0) {
				return ;
			}
			Button3.BackgroundImage?.Dispose();
			Button3.BackgroundImage = Image.FromFile("b090.bmp");
		}
	}
	
}
