using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace Helpers
{
	/// <summary>
	/// Answers the message boxes that the code under test shows: a WinForms timer finds Mono's
	/// message box form, keeps its text and closes it with the button the test chose (the
	/// answers in turn, the last one for every further box). An InputBox (a plain Form with a
	/// TextBox) gets InputText and OK; any other dialog is handed to Inspect, and closed when it
	/// returns true.
	/// </summary>
	public sealed class MsgBoxAnswer : IDisposable
	{
		public readonly List<string> Texts = new List<string>();
		public string InputText = "";
		public Func<Form, bool> Inspect;
		private readonly Timer timer = new Timer { Interval = 50 };
		private readonly DialogResult[] answers;

		public MsgBoxAnswer(params DialogResult[] answers)
		{
			this.answers = answers.Length == 0 ? new[] { DialogResult.OK } : answers;
			timer.Tick += Tick;
			timer.Start();
		}

		private void Tick(object sender, EventArgs e)
		{
			foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
			{
				if (!form.Visible) continue;
				if (form.GetType() == typeof(Form))
				{
					form.Controls.OfType<TextBox>().First().Text = InputText;
					form.Controls.OfType<Button>().First(b => b.Text == "OK").PerformClick();
					continue;
				}
				if (form.GetType().Name != "MessageBoxForm")
				{
					if (Inspect != null && Inspect(form)) form.Close();
					continue;
				}
				Texts.Add((string)form.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form));
				form.DialogResult = answers[Math.Min(Texts.Count, answers.Length) - 1];
			}
		}

		public void Dispose()
		{
			timer.Dispose();
		}
	}
}
