/*
 * Tests the search form of the search program. Each test writes member rows with Shop.Member,
 * fills the search fields, presses Button2 and reads the member codes from the all_view form that
 * opens. Every test limits TextBox1 and TextBox5 to its own code range, so other members in the
 * database do not change the expected lists.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using CYDERIX;
using Helpers;
using Xunit;

namespace Members.Tests
{
	public class SearchTests
	{
		/// <summary>Runs search's Button2 with the fields set by fill; returns the codes all_view lists.</summary>
		private static List<string> Search(MsgBoxAnswer answer, System.Action<search> fill)
		{
			// Stays null unless all_view appears, which is how the theory below detects a refused
			// search.
			List<string> codes = null;
			answer.Inspect = f =>
			{
				// Inspect is handed each form that is shown; it reads only all_view and returns
				// true only for that form.
				if (!(f is all_view view)) return false;
				var grid = Handler.Get<C1.Win.C1FlexGrid.C1FlexGrid>(view, "Grid");
				// Row 0 is the header, and column 1 holds the member code, read from top to
				// bottom.
				codes = Enumerable.Range(1, grid.Rows.Count - 1).Select(r => (string)grid[r, 1]).ToList();
				return true;
			};
			using (var form = new search())
			{
				form.Show();
				fill(form);
				Handler.Call(form, "Button2_Click");
			}
			return codes;
		}

		private static void Members()
		{
			// Four rows in one code range: 3 is deleted, 4 has a different name, and their
			// space-separated info B values are "1 3", "2", "4" and "5".
			Shop.Member("9300000001", "検索一郎", "けんさくいちろう", 1, "1970/01/02", "1 3", 0);
			Shop.Member("9300000002", "検索二郎", "けんさくじろう", 1, "1980/01/02", "2", 0);
			Shop.Member("9300000003", "検索三郎", "けんさくさぶろう", 1, "1990/01/02", "4", 1);
			Shop.Member("9300000004", "別名四郎", "べつめいしろう", 1, "1990/01/02", "5", 0);
		}

		[Fact]
		public void A_code_range_and_part_of_the_name_list_just_the_undeleted_matches()
		{
			Shop.Search("search");
			Members();
			using (var answer = new MsgBoxAnswer())
			{
				List<string> codes = Search(answer, f =>
				{
					Handler.Get<TextBox>(f, "TextBox1").Text = "9300000001";
					Handler.Get<TextBox>(f, "TextBox5").Text = "9300000004";
					Handler.Get<TextBox>(f, "TextBox2").Text = "検索";
				});
				// Member 3 matches but is deleted, and member 4 is not deleted but its name lacks
				// 検索.
				Assert.Equal(new[] { "9300000001", "9300000002" }, codes);
			}
		}

		[Fact]
		public void The_info_B_boxes_match_any_box_ticked()
		{
			Shop.Search("search");
			Members();
			using (var answer = new MsgBoxAnswer())
			{
				List<string> codes = Search(answer, f =>
				{
					Handler.Get<TextBox>(f, "TextBox1").Text = "9300000001";
					Handler.Get<TextBox>(f, "TextBox5").Text = "9300000004";
					Handler.Get<CheckBox>(f, "CheckBox2").Checked = true;
					Handler.Get<CheckBox>(f, "CheckBox5").Checked = true;
				});
				// Boxes 2 and 5 select members whose info B holds 2 or 5, which are 2 and 4.
				// Member 1 holds 1 and 3, and member 3 holds 4 and is deleted.
				Assert.Equal(new[] { "9300000002", "9300000004" }, codes);
			}
		}

		[Fact]
		public void Ages_30_to_40_list_the_members_who_are_30_to_40_today()
		{
			Shop.Search("search");
			System.DateTime today = System.DateTime.Today;
			// Birth dates one day either side of the 30th and 41st birthdays give ages 29, 30, 40
			// and 41. The range includes both ends, so only 12 and 13 are listed.
			Shop.Member("9300000011", "年齢二十九", "ねんれい", 1, today.AddYears(-30).AddDays(1).ToString("yyyy/MM/dd"), "", 0);
			Shop.Member("9300000012", "年齢三十", "ねんれい", 1, today.AddYears(-30).ToString("yyyy/MM/dd"), "", 0);
			Shop.Member("9300000013", "年齢四十", "ねんれい", 1, today.AddYears(-41).AddDays(1).ToString("yyyy/MM/dd"), "", 0);
			Shop.Member("9300000014", "年齢四十一", "ねんれい", 1, today.AddYears(-41).ToString("yyyy/MM/dd"), "", 0);
			using (var answer = new MsgBoxAnswer())
			{
				List<string> codes = Search(answer, f =>
				{
					Handler.Get<TextBox>(f, "TextBox1").Text = "9300000011";
					Handler.Get<TextBox>(f, "TextBox5").Text = "9300000014";
					Handler.Get<TextBox>(f, "TextBox6").Text = "30";
					Handler.Get<TextBox>(f, "TextBox4").Text = "40";
				});
				Assert.Equal(new[] { "9300000012", "9300000013" }, codes);
			}
		}

		[Theory]
		[InlineData("TextBox1", "93A", "顧客コードは、１０桁の数字だけでお願いします")]
		[InlineData("TextBox6", "200", "年齢１は、0～199までの数字だけでお願いします")]
		public void A_code_with_a_letter_or_an_age_of_200_is_refused_and_opens_no_list(string box, string text, string message)
		{
			Shop.Search("search");
			using (var answer = new MsgBoxAnswer())
			{
				List<string> codes = Search(answer, f => Handler.Get<TextBox>(f, box).Text = text);
				// A refused input shows its message first and opens no all_view.
				Assert.Null(codes);
				Assert.Equal(message, answer.Texts.First());
			}
		}
	}
}
