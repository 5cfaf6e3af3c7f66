/*
 * Fills a read-only grid, when the form loads, from the query text in Module1.SQLtext: one grid
 * row per result row below the header row, with the row count in Label1. The load goes through the
 * shared Module1 command and reader, calling setCon before the query and clsRead after the last
 * row. Cell formats one column of the reader's current row and is also used by histry1.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;
using Microsoft.VisualBasic;

namespace CYDERIX
{
	/// <summary>
	/// The result list that search's Button2 opens: the members that Module1.SQLtext returns,
	/// with their count.
	/// </summary>
	public class all_view : Form
	{
		internal C1FlexGrid Grid;
		internal Label Label1;
		internal Button Button1;

		public all_view()
		{
			Load += all_view_Load;
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			Grid = new C1FlexGrid();
			Label1 = new Label();
			Button1 = new Button();
			Grid.AllowEditing = false;
			Grid.ColumnInfo = "13,1,0,0,0,115,Columns:0{Visible:False;}\t1{Caption:\"会員コード\";}\t2{Caption:\"会員氏名\";Width:160;}\t3{Caption:\"ふりがな\";Width:160;}\t4{Caption:\"性別\";Width:60;}\t5{Caption:\"生年月日\";}\t6{Caption:\"郵便番号\";}\t7{Caption:\"住所１\";Width:200;}\t8{Caption:\"住所２\";Width:200;}\t9{Caption:\"メール\";Width:200;}\t10{Caption:\"来店回数\";Width:80;}\t11{Caption:\"最新来店日\";}\t12{Caption:\"ポイント\";Width:80;}\t";
			Grid.Location = new Point(0, 0);
			Grid.Size = new Size(1000, 640);
			Grid.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			Label1.Location = new Point(16, 656);
			Label1.Size = new Size(300, 32);
			Label1.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			Button1.Location = new Point(840, 650);
			Button1.Size = new Size(152, 48);
			Button1.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			Button1.Text = "閉じる";
			Button1.Click += Button1_Click;
			ClientSize = new Size(1000, 708);
			Controls.Add(Grid);
			Controls.Add(Label1);
			Controls.Add(Button1);
			Font = new Font("ＭＳ ゴシック", 11.25f, FontStyle.Regular, GraphicsUnit.Point, 128);
			StartPosition = FormStartPosition.CenterScreen;
			Text = "検索結果";
		}

		private void all_view_Load(object sender, EventArgs e)
		{
			string[] sex = { "未設定", "男性", "女性" };
			Module1.setCon();
			Module1.SQLCmd.CommandText = Module1.SQLtext;
			Module1.SQLRead = Module1.SQLCmd.ExecuteReader();
			// A count of 1 keeps only the header row, so each load starts with no data rows.
			Grid.Rows.Count = 1;
			while (Module1.SQLRead.Read())
			{
				Grid.Rows.Count = Grid.Rows.Count + 1;
				int line = Grid.Rows.Count - 1;
				Grid[line, 1] = Cell(1);
				Grid[line, 2] = Cell(2);
				Grid[line, 3] = Cell(3);
				// Codes 0 to 2 index sex; a null or out-of-range code leaves the cell empty
				// instead of throwing.
				if (!Module1.SQLRead.IsDBNull(4) && Module1.SQLRead.GetInt32(4) >= 0 && Module1.SQLRead.GetInt32(4) <= 2)
					Grid[line, 4] = sex[Module1.SQLRead.GetInt32(4)];
				Grid[line, 5] = Cell(5);
				// Reader columns 6 and 10 to 12 are not shown: grid column 6 takes reader column
				// 7, and grid columns 9 to 12 take reader columns 13 to 16.
				Grid[line, 6] = Cell(7);
				Grid[line, 7] = Cell(8);
				Grid[line, 8] = Cell(9);
				Grid[line, 9] = Cell(13);
				Grid[line, 10] = Cell(14);
				Grid[line, 11] = Cell(15);
				Grid[line, 12] = Cell(16);
			}
			Module1.clsRead();
			// Rows.Count includes the header row, so 25 data rows give a count of 26 and the label
			// "25 件"; Trim drops the leading space that Str puts before a positive number.
			Label1.Text = Strings.Trim(Conversion.Str(Grid.Rows.Count - 1)) + " 件";
		}

		/// <summary>A column of the current row as shown: dates as yyyy/MM/dd, money as a whole number.</summary>
		internal static string Cell(int col)
		{
			if (Module1.SQLRead.IsDBNull(col)) return "";
			object value = Module1.SQLRead.GetValue(col);
			// The time of day is dropped, and a decimal such as 1500.00 becomes "1500".
			if (value is DateTime) return Strings.Format(value, "yyyy/MM/dd");
			if (value is decimal) return Strings.Format(value, "0");
			return Strings.Trim(Convert.ToString(value));
		}

		private void Button1_Click(object sender, EventArgs e)
		{
			Close();
		}
	}
}
