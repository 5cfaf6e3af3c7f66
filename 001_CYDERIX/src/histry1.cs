/*
 * Lists the 会員履歴 rows for the member code in Module1.txtcode in a read-only grid when the form
 * loads, newest 更新日時 first. It goes through the same shared Module1 command and reader as
 * all_view, and reuses all_view.Cell for every column but the first.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;
using Microsoft.VisualBasic;

namespace CYDERIX
{
	/// <summary>The history dialog: the rows of 会員履歴 for Module1.txtcode, newest first.</summary>
	public class histry1 : Form
	{
		internal C1FlexGrid Grid;
		internal Button Button1;

		public histry1()
		{
			Load += histry1_Load;
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			Grid = new C1FlexGrid();
			Button1 = new Button();
			Grid.AllowEditing = false;
			Grid.ColumnInfo = "7,1,0,0,0,115,Columns:0{Visible:False;}\t1{Caption:\"更新日時\";Width:180;}\t2{Caption:\"購入金額\";}\t3{Caption:\"加算前ポイント\";Width:130;}\t4{Caption:\"加算ポイント\";}\t5{Caption:\"加算後ポイント\";Width:130;}\t6{Caption:\"換算時レート\";}\t";
			Grid.Location = new Point(0, 0);
			Grid.Size = new Size(816, 416);
			Button1.Location = new Point(648, 424);
			Button1.Size = new Size(152, 48);
			Button1.Text = "閉じる";
			Button1.Click += Button1_Click;
			ClientSize = new Size(816, 480);
			Controls.Add(Grid);
			Controls.Add(Button1);
			Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			StartPosition = FormStartPosition.CenterScreen;
			Text = "履歴表示";
		}

		private void histry1_Load(object sender, EventArgs e)
		{
			Module1.setCon();
			Module1.SQLCmd.CommandText = "SELECT 更新日時, 購入金額, 加算前ポイント, 加算ポイント, 加算後ポイント, 換算時レート from 会員履歴 where 会員コード = @code ORDER by 更新日時 DESC";
			// The command is shared and may still hold parameters from an earlier query, so
			// clearing it leaves only @code.
			Module1.SQLCmd.Parameters.Clear();
			Module1.SQLCmd.Parameters.AddWithValue("@code", Module1.txtcode ?? "");
			Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
			Grid.Rows.Count = 1;
			while (Module1.SQLRead.Read())
			{
				Grid.Rows.Count = Grid.Rows.Count + 1;
				int line = Grid.Rows.Count - 1;
				// Unlike Cell, this keeps the time of day.
				Grid[line, 1] = Strings.Format(Module1.SQLRead.GetDateTime(0), "yyyy/MM/dd HH:mm");
				// Reader columns 1 to 5 go to grid columns 2 to 6.
				for (int col = 1; col <= 5; col++)
					Grid[line, col + 1] = all_view.Cell(col);
			}
			Module1.clsRead();
		}

		private void Button1_Click(object sender, EventArgs e)
		{
			Close();
		}
	}
}
