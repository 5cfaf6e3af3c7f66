/*
 * Catches mail sent over SMTP. The listener is bound to port 0, so the system picks a free port,
 * and Address reports it. A background thread serves one client at a time, answering each command
 * with 250. The exception is DATA, whose lines up to the lone dot are kept in Messages, and QUIT,
 * which ends that client. Dispose stops the listener, so the blocked accept throws and the thread
 * ends quietly.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Helpers
{
	/// <summary>An SMTP server on a free port of 127.0.0.1 that keeps each message's DATA.</summary>
	public sealed class SmtpSink : IDisposable
	{
		private readonly TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
		public readonly List<string> Messages = new List<string>();

		public SmtpSink()
		{
			listener.Start();
			new Thread(Serve) { IsBackground = true }.Start();
		}

		public string Address => "127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;

		private void Serve()
		{
			try
			{
				while (true)
					using (TcpClient client = listener.AcceptTcpClient())
					using (NetworkStream stream = client.GetStream())
					{
						var reader = new StreamReader(stream, Encoding.ASCII);
						var writer = new StreamWriter(stream, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };
						writer.WriteLine("220 sink");
						for (string line; (line = reader.ReadLine()) != null;)
						{
							if (line.StartsWith("DATA"))
							{
								writer.WriteLine("354 go on");
								var data = new StringBuilder();
								for (string d; (d = reader.ReadLine()) != "." && d != null;) data.Append(d).Append("\r\n");
								// The serving thread adds messages while a test may read the list,
								// hence the lock.
								lock (Messages) Messages.Add(data.ToString());
							}
							// After DATA this 250 is the reply that accepts the message, following
							// the 354.
							writer.WriteLine(line.StartsWith("QUIT") ? "221 bye" : "250 ok");
							if (line.StartsWith("QUIT")) break;
						}
					}
			}
			catch (Exception e) when (e is SocketException || e is IOException || e is ObjectDisposedException) { }
		}

		public void Dispose()
		{
			listener.Stop();
		}
	}
}
