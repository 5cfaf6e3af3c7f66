using System;
using System.Windows.Forms;

namespace FENNOVO
{
	static class Program
	{
		[STAThread]
		static void Main()
		{
			// Modal: under Mono, Application.Run can't take a form that closes itself in Load
			// (an ended trial), while ShowDialog returns.
			new Form1().ShowDialog();
		}
	}
}
