/*
 * Runs mail_message as the main form; the process ends when that form closes.
 */
using System;
using System.Windows.Forms;

namespace IXRETO
{
	static class Program
	{
		[STAThread]
		static void Main()
		{
			Application.Run(new mail_message());
		}
	}
}
