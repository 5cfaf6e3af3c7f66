// Stand-in for the TKMP mail library (TKMP.Net) that 001 and 004 mail with: an SMTP client over
// TcpClient — EHLO, MAIL FROM, RCPT TO, DATA with a MIME message (subject and text body in
// ISO-2022-JP, an optional JPEG attachment), QUIT — raising MessageSend for each line sent and
// MessageReceive for each reply, and throwing with the server's reply on a 4xx or 5xx.
using System;
using System.IO;
using System.Net.Sockets;
using System.Text;

namespace TKMP.Net
{
	public class MessageArgs : EventArgs
	{
		public MessageArgs(string message) { Message = message; }
		public string Message { get; }
	}

	public delegate void MessageEventHandler(object sender, MessageArgs e);

	public class SmtpClient
	{
		private readonly string host;
		private readonly int port = 25;

		public event MessageEventHandler MessageSend;
		public event MessageEventHandler MessageReceive;

		/// <summary>host, or host:port (port 25 unless given).</summary>
		public SmtpClient(string host)
		{
			int colon = host.LastIndexOf(':');
			if (colon > 0) { port = int.Parse(host.Substring(colon + 1)); host = host.Substring(0, colon); }
			this.host = host;
		}

		public void Send(string from, string to, string subject, string body, string jpegPath)
		{
			using (var client = new TcpClient(host, port))
			using (NetworkStream stream = client.GetStream())
			{
				var reader = new StreamReader(stream, Encoding.ASCII);
				var writer = new StreamWriter(stream, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };
				Reply(reader);
				Command(writer, reader, "EHLO " + Environment.MachineName);
				Command(writer, reader, "MAIL FROM:<" + from + ">");
				Command(writer, reader, "RCPT TO:<" + to + ">");
				Command(writer, reader, "DATA");
				foreach (string line in Mime(from, to, subject, body, jpegPath).Split(new[] { "\r\n" }, StringSplitOptions.None))
					Line(writer, line.StartsWith(".") ? "." + line : line);
				Command(writer, reader, ".");
				Command(writer, reader, "QUIT");
			}
		}

		private void Line(StreamWriter writer, string line)
		{
			writer.WriteLine(line);
			MessageSend?.Invoke(this, new MessageArgs(line));
		}

		private void Command(StreamWriter writer, StreamReader reader, string line)
		{
			Line(writer, line);
			Reply(reader);
		}

		private void Reply(StreamReader reader)
		{
			string line;
			do
			{
				line = reader.ReadLine() ?? throw new IOException("the SMTP server closed the connection");
				MessageReceive?.Invoke(this, new MessageArgs(line));
			} while (line.Length > 3 && line[3] == '-');
			if (line[0] == '4' || line[0] == '5') throw new IOException(line);
		}

		private static string Mime(string from, string to, string subject, string body, string jpegPath)
		{
			Encoding jis = Encoding.GetEncoding("iso-2022-jp");
			var m = new StringBuilder();
			m.Append("From: <" + from + ">\r\nTo: <" + to + ">\r\n");
			m.Append("Subject: =?ISO-2022-JP?B?" + Convert.ToBase64String(jis.GetBytes(subject)) + "?=\r\n");
			m.Append("Date: " + DateTime.Now.ToString("r") + "\r\nMIME-Version: 1.0\r\n");
			string text = "Content-Type: text/plain; charset=ISO-2022-JP\r\nContent-Transfer-Encoding: 7bit\r\n\r\n"
				+ Encoding.ASCII.GetString(jis.GetBytes(body.Replace("\r\n", "\n").Replace("\n", "\r\n"))) + "\r\n";
			if (string.IsNullOrEmpty(jpegPath))
				return m.Append(text).ToString();
			const string boundary = "----=_shoppers_part";
			m.Append("Content-Type: multipart/mixed; boundary=\"" + boundary + "\"\r\n\r\n");
			m.Append("--" + boundary + "\r\n" + text);
			m.Append("--" + boundary + "\r\nContent-Type: image/jpeg; name=\"" + Path.GetFileName(jpegPath) + "\"\r\n");
			m.Append("Content-Transfer-Encoding: base64\r\nContent-Disposition: attachment; filename=\"" + Path.GetFileName(jpegPath) + "\"\r\n\r\n");
			m.Append(Convert.ToBase64String(File.ReadAllBytes(jpegPath), Base64FormattingOptions.InsertLineBreaks) + "\r\n");
			return m.Append("--" + boundary + "--").ToString();
		}
	}
}
