// Stand-in for ComponentOne's C1FlexGrid (006's select_form, 001's result and history lists): a
// DataGridView with the members those forms call. Grid row 0 is the fixed header row (the column
// captions); rows from 1 on are the DataGridView's rows.
using System;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
	public class C1FlexGrid : DataGridView
	{
		private string columnInfo = "";

		public C1FlexGrid()
		{
			AllowUserToAddRows = false;
			AllowUserToDeleteRows = false;
			RowHeadersVisible = false;
			SelectionMode = DataGridViewSelectionMode.FullRowSelect;
			MultiSelect = false;
			Rows = new RowCollection(this);
			Selection = new CellRange(this);
		}

		/// <summary>The grid's rows, header row included.</summary>
		public new RowCollection Rows { get; }

		public CellRange Selection { get; }

		public CellStyleCollection Styles { get; set; }

		public bool AllowEditing
		{
			get { return !ReadOnly; }
			set { ReadOnly = !value; }
		}

		/// <summary>"count,fixedRows,…,Columns:n{Caption:"…";Width:w;Visible:False;}\t…": the
		/// column count, then each column's caption, width and visibility.</summary>
		public string ColumnInfo
		{
			get { return columnInfo; }
			set
			{
				columnInfo = value ?? "";
				string[] head = columnInfo.Split(new[] { "Columns:" }, StringSplitOptions.None);
				ColumnCount = int.Parse(head[0].Split(',')[0]);
				if (head.Length < 2) return;
				foreach (Match column in Regex.Matches(head[1], @"(\d+)\{([^}]*)\}"))
				{
					DataGridViewColumn c = Columns[int.Parse(column.Groups[1].Value)];
					foreach (Match p in Regex.Matches(column.Groups[2].Value, @"(\w+):(""[^""]*""|[^;]*);"))
					{
						string v = p.Groups[2].Value.Trim('"');
						switch (p.Groups[1].Value)
						{
							case "Caption": c.HeaderText = v; break;
							case "Width": c.Width = int.Parse(v); break;
							case "Visible": c.Visible = bool.Parse(v); break;
						}
					}
				}
			}
		}

		/// <summary>A cell's value; row 0 is the header row.</summary>
		public object this[int row, int col]
		{
			get { return row == 0 ? Columns[col].HeaderText : base.Rows[row - 1].Cells[col].Value; }
			set
			{
				if (row == 0) Columns[col].HeaderText = Convert.ToString(value);
				else base.Rows[row - 1].Cells[col].Value = value;
			}
		}

		public class RowCollection
		{
			private readonly C1FlexGrid grid;

			internal RowCollection(C1FlexGrid grid) { this.grid = grid; }

			/// <summary>The header row and the data rows; setting it adds or drops data rows.</summary>
			public int Count
			{
				get { return grid.RowCount + 1; }
				set { grid.RowCount = Math.Max(0, value - 1); }
			}
		}
	}

	/// <summary>The selected range: TopRow is the grid row of the current cell.</summary>
	public class CellRange
	{
		private readonly C1FlexGrid grid;

		internal CellRange(C1FlexGrid grid) { this.grid = grid; }

		public int TopRow
		{
			get { return grid.CurrentCell == null ? -1 : grid.CurrentCell.RowIndex + 1; }
		}
	}

	/// <summary>The grid's named styles, kept as the designer gives them.</summary>
	public class CellStyleCollection
	{
		public CellStyleCollection(string styles) { Definition = styles; }

		public string Definition { get; }
	}
}
