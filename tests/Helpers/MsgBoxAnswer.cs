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
	/// answers in turn, the last one for every further box).
	/// </summary>
	public sealed class MsgBoxAnswer : IDisposable
	{
		public readonly List<string> Texts = new List<string>();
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
				if (form.GetType().Name != "MessageBoxForm" || !form.Visible) continue;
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
