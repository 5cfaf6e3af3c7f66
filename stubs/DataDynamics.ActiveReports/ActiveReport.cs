// Stand-in for DataDynamics ActiveReports (006's ActiveReport3): a plain report runner, not a
// renderer. LoadLayout reads an embedded .rpx (its Section elements and their Control elements,
// each with a Name and an optional DataField); Run raises ReportStart and DataInitialize, then
// FetchData until EOF, and for each row fills the bound TextBoxes from the Fields, raises the
// Detail's Format and keeps the Detail's texts in the Document.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace DataDynamics.ActiveReports
{
	public class ActiveReport
	{
		private readonly Dictionary<string, Section> sections = new Dictionary<string, Section>();

		public event EventHandler ReportStart;
		public event EventHandler DataInitialize;
		public event FetchEventHandler FetchData;

		public delegate void FetchEventHandler(object sender, FetchEventArgs eArgs);

		public class FetchEventArgs : EventArgs
		{
			public bool EOF { get; set; }
		}

		public FieldCollection Fields { get; } = new FieldCollection();

		public Document.Document Document { get; } = new Document.Document();

		public Section Sections(string name) => sections[name];

		/// <summary>Reads the layout from the resource of type's assembly.</summary>
		public void LoadLayout(Type type, string resourceName)
		{
			using (Stream stream = type.Assembly.GetManifestResourceStream(resourceName)
				?? throw new FileNotFoundException("layout resource not found", resourceName))
			{
				foreach (XElement s in XDocument.Load(stream).Descendants("Section"))
				{
					string kind = (string)s.Attribute("Type");
					Section section = kind == "PageHeader" ? new PageHeader() : kind == "PageFooter" ? new PageFooter() : kind == "Detail" ? new Detail() : new Section();
					section.Name = (string)s.Attribute("Name");
					foreach (XElement c in s.Descendants("Control"))
						section.Controls.Add(new TextBox { Name = (string)c.Attribute("Name"), DataField = (string)c.Attribute("DataField") ?? "", Text = (string)c.Attribute("Text") ?? "" });
					sections[section.Name] = section;
				}
			}
		}

		public void Run()
		{
			Document.Details.Clear();
			ReportStart?.Invoke(this, EventArgs.Empty);
			DataInitialize?.Invoke(this, EventArgs.Empty);
			Detail detail = sections.Values.OfType<Detail>().FirstOrDefault();
			while (true)
			{
				var fetch = new FetchEventArgs { EOF = true };
				FetchData?.Invoke(this, fetch);
				if (fetch.EOF) break;
				if (detail == null) continue;
				foreach (TextBox box in detail.Controls.OfType<TextBox>().Where(b => b.DataField.Length > 0))
				{
					object v = Fields.Contains(box.DataField) ? Fields[box.DataField].Value : null;
					box.Text = v == null || v is DBNull ? "" : Convert.ToString(v).Trim();
				}
				detail.OnFormat();
				Document.Details.Add(detail.Controls.OfType<TextBox>().Select(b => b.Text).ToList());
			}
		}
	}

	public class Section
	{
		public string Name { get; set; }
		public List<ARControl> Controls { get; } = new List<ARControl>();
	}

	public class PageHeader : Section { }

	public class PageFooter : Section { }

	public class Detail : Section
	{
		public event EventHandler Format;

		internal void OnFormat() => Format?.Invoke(this, EventArgs.Empty);
	}

	public class ARControl
	{
		public string Name { get; set; }
	}

	public class TextBox : ARControl
	{
		public string DataField { get; set; } = "";
		public string Text { get; set; } = "";
	}

	public class Field
	{
		public Field(string name) { Name = name; }
		public string Name { get; }
		public object Value { get; set; }
	}

	public class FieldCollection
	{
		private readonly Dictionary<string, Field> fields = new Dictionary<string, Field>();

		public Field Add(string name) => fields[name] = new Field(name);

		public bool Contains(string name) => fields.ContainsKey(name);

		public Field this[string name] => fields[name];
	}
}

namespace DataDynamics.ActiveReports.Document
{
	/// <summary>The report's output: for each formatted Detail, its TextBoxes' texts in layout order.</summary>
	public class Document
	{
		public List<List<string>> Details { get; } = new List<List<string>>();
	}
}
