// Stand-in for GrapeCity InputMan (GrapeCity.Win.Input, used by 001's member_set and search):
// Edit, Date and Mask as TextBoxes with the members that the designers set and the handlers call.
// There is no IME on this machine: what is typed into an Edit is what its Ime commits.
using System;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace GrapeCity.Win.Input
{
	public enum AlignVertical { Top, Middle, Bottom }

	public enum AllowSpace { None, Narrow, Wide, Both }

	public class DateFormat
	{
		public DateFormat(string pattern, string x1, string x2) { Pattern = pattern; }
		public string Pattern { get; }
	}

	public class DateDisplayFormat : DateFormat
	{
		public DateDisplayFormat(string pattern, string x1, string x2) : base(pattern, x1, x2) { }
	}

	public class MaskFormat
	{
		public MaskFormat(string pattern, string x1, string x2) { Pattern = pattern; }
		public string Pattern { get; }
	}

	public class DateTimeEx
	{
		public DateTimeEx(DateTime value) { Value = value; }
		public DateTime Value { get; }
	}

	public class ResultStringEventArgs : EventArgs
	{
		public ResultStringEventArgs(string readString) { ReadString = readString; }
		public string ReadString { get; }
	}

	public delegate void ResultStringEventHandler(object sender, ResultStringEventArgs e);

	/// <summary>The IME of an Edit: ResultString carries each committed text and its reading.</summary>
	public class ImeHandler
	{
		public event ResultStringEventHandler ResultString;

		internal void Commit(string text) => ResultString?.Invoke(this, new ResultStringEventArgs(text));
	}

	public class InputBase : TextBox, ISupportInitialize
	{
		public AlignVertical TextVAlign { get; set; }
		public void BeginInit() { }
		public void EndInit() { }
	}

	public class Edit : InputBase
	{
		public AllowSpace AllowSpace { get; set; }

		public ImeHandler Ime { get; } = new ImeHandler();

		protected override void OnKeyPress(KeyPressEventArgs e)
		{
			base.OnKeyPress(e);
			if (!e.Handled && !char.IsControl(e.KeyChar))
				Ime.Commit(e.KeyChar.ToString());
		}
	}

	/// <summary>A date box: "" while empty; a date set as text shows in Format (yyyy/MM/dd).</summary>
	public class Date : InputBase
	{
		public DateFormat Format { get; set; } = new DateFormat("yyyy/MM/dd", "", "");
		public DateDisplayFormat DisplayFormat { get; set; }
		public DateTimeEx MaxDate { get; set; }

		public DateTimeEx Value
		{
			get { return DateTime.TryParse(Text, out DateTime d) ? new DateTimeEx(d) : null; }
			set { Text = value == null ? "" : value.Value.ToString(); }
		}

		public override string Text
		{
			get { return base.Text; }
			set
			{
				base.Text = !string.IsNullOrWhiteSpace(value) && DateTime.TryParse(value, out DateTime d)
					? d.ToString(Format.Pattern, CultureInfo.InvariantCulture) : value ?? "";
			}
		}

		protected override void OnLostFocus(EventArgs e)
		{
			Text = base.Text;
			base.OnLostFocus(e);
		}
	}

	/// <summary>A mask box: literals of Format stand, each \D is a digit slot shown as "_" until typed.</summary>
	public class Mask : InputBase
	{
		private MaskFormat format = new MaskFormat("", "", "");
		private string digits = "";

		public MaskFormat Format
		{
			get { return format; }
			set { format = value; Show(); }
		}

		public string Value
		{
			get { return digits; }
			set { Text = value; }
		}

		public override string Text
		{
			get { return base.Text; }
			set
			{
				digits = new string((value ?? "").Where(char.IsDigit).Take(Slots).ToArray());
				Show();
			}
		}

		private string Template => Regex.Replace(format.Pattern, @"\\D\{(\d+)\}", m => new string('\u0001', int.Parse(m.Groups[1].Value))).Replace("\\D", "\u0001");

		private int Slots => Template.Count(c => c == '\u0001');

		private void Show()
		{
			var text = new StringBuilder();
			int next = 0;
			foreach (char c in Template)
				text.Append(c != '\u0001' ? c : next < digits.Length ? digits[next++] : '_');
			base.Text = text.ToString();
			SelectionStart = base.Text.Length;
		}

		protected override void OnKeyPress(KeyPressEventArgs e)
		{
			base.OnKeyPress(e);
			if (e.Handled) return;
			if (char.IsDigit(e.KeyChar) && digits.Length < Slots) digits += e.KeyChar;
			else if (e.KeyChar == '\b' && digits.Length > 0) digits = digits.Substring(0, digits.Length - 1);
			Show();
			e.Handled = true;
		}
	}
}
