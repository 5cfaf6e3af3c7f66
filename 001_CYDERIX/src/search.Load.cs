using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace CYDERIX
{
	public partial class search : Form
	{
		/// <summary>
		/// Takes the theme as the menu reads it, from the member input program's color_set.txt,
		/// and shows the form maximized.
		/// </summary>
		private void search_Load(System.Object eventSender, System.EventArgs eventArgs)
		{
			string data = null;
			FileSystem.FileOpen(1, "..\\..\\VELRERO_SHOPPERS_member_input\\bin\\color_set.txt", OpenMode.Input);
			FileSystem.Input(1, ref data);
			Module1.body_color = Conversion.Val(data);
			FileSystem.FileClose(1);
			color_set.screen_color_set();
			set_me_nomal();
			this.WindowState = FormWindowState.Maximized;
			this.FormBorderStyle = FormBorderStyle.Fixed3D;
		}
	}
}
