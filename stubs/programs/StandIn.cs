// Stand-in for the point and system-setting programs that the menu (002) opens and that are not
// part of this project: it says what it is and exits.
using System;
using System.Windows.Forms;

namespace StandIn
{
	static class Program
	{
		[STAThread]
		static void Main()
		{
			string name = AppDomain.CurrentDomain.FriendlyName;
			Console.WriteLine(name + ": stand-in for a program that is not part of this project.");
			MessageBox.Show(name + " は、このプロジェクトにないプログラムの代わりです。", name);
		}
	}
}
