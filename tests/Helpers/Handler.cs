using System;
using System.IO;
using System.Reflection;

namespace Helpers
{
	/// <summary>Calls a form's own (private) event handler, as its control would.</summary>
	public static class Handler
	{
		public static object Call(object form, string name, EventArgs e = null)
		{
			MethodInfo m = form.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance);
			try
			{
				return m.Invoke(form, new object[] { form, e ?? EventArgs.Empty });
			}
			catch (TargetInvocationException ex)
			{
				throw ex.InnerException;
			}
		}

		/// <summary>A control or field of the form by its name.</summary>
		public static T Get<T>(object form, string name)
		{
			const BindingFlags all = BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance;
			PropertyInfo p = form.GetType().GetProperty(name, all);
			return (T)(p != null ? p.GetValue(form) : form.GetType().GetField(name, all).GetValue(form));
		}

		/// <summary>A fresh working folder for a test, made current.</summary>
		public static string WorkDir(string name)
		{
			string dir = System.IO.Path.Combine(System.IO.Path.GetTempPath(), name + "-" + Guid.NewGuid().ToString("N"));
			System.IO.Directory.CreateDirectory(dir);
			Environment.CurrentDirectory = dir;
			return dir;
		}

		/// <summary>A program's bin folder under top as a fresh install lays it out: the data files
		/// the repository ships (install/) and the bitmaps of dist/, but not what the programs wrote
		/// there for a user (the logo, the card, edited templates).</summary>
		public static string Install(string top, string program)
		{
			string repo = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..");
			string bin = Path.Combine(top, program, "bin");
			Directory.CreateDirectory(bin);
			string data = Path.Combine(repo, "install", program, "bin");
			if (Directory.Exists(data))
				foreach (string file in Directory.GetFiles(data))
					File.Copy(file, Path.Combine(bin, Path.GetFileName(file)));
			foreach (string bmp in Directory.GetFiles(Path.Combine(repo, "dist", program, "bin"), "*.bmp"))
				if (Path.GetFileName(bmp) != "logo.bmp" && Path.GetFileName(bmp) != "gousei.bmp")
					File.Copy(bmp, Path.Combine(bin, Path.GetFileName(bmp)));
			return bin;
		}
	}
}
