/*
 * Serves a fixed list of message strings over a loopback TCP socket so tests can drive a POP3
 * client against a real dialogue. A background thread accepts clients one after another, and Serve
 * runs each whole session on that thread, so a second client waits until the first sends QUIT or
 * disconnects. DELE marks are kept in a per-session set and copied into the shared deleted list
 * only at QUIT, so RSET or a dropped connection leaves the mailbox unchanged. Commands and Count
 * lock their lists because tests read them from another thread while a session may still be
 * running.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Security.Cryptography;
using System.Text;
using System.Threading;

namespace ObsaNia.POP3.Tests
{
	/// <summary>
	/// A POP3 server for the tests: listens on 127.0.0.1, serves a fixed mailbox to one client at a
	/// time and records every command it is sent. Deletions take effect at QUIT.
	/// </summary>
	internal sealed class FakePop3Server : IDisposable
	{
		/// <summary>
		/// Sent in the greeting; APOP is accepted only when its digest is the MD5 of this string
		/// followed by Password.
		/// </summary>
		public const string Timestamp = "<1896.697170952@127.0.0.1>";
		public const string User = "jo@example.com";
		public const string Password = "secret";

		private readonly TcpListener listener;
		private readonly Thread thread;
		private readonly List<string> messages;
		/// <summary>
		/// Indexed like messages; an entry turns true only when a QUIT commits a DELE for that
		/// message.
		/// </summary>
		private readonly List<bool> deleted = new List<bool>();
		private readonly List<string> commands = new List<string>();

		public int Port { get; }

		public FakePop3Server(params string[] mailbox)
		{
			messages = new List<string>(mailbox);
			foreach(string m in mailbox)
				deleted.Add(false);
			// Port 0 lets the OS pick a free port, which is read back from LocalEndpoint so tests
			// know where to connect.
			listener = new TcpListener(IPAddress.Loopback, 0);
			listener.Start();
			Port = ((IPEndPoint)listener.LocalEndpoint).Port;
			// IsBackground keeps the blocked accept loop from holding the test process open.
			thread = new Thread(AcceptLoop) { IsBackground = true };
			thread.Start();
		}

		/// <summary>Commands received so far, in order.</summary>
		public string[] Commands
		{
			get { lock(commands) return commands.ToArray(); }
		}

		/// <summary>Number of messages left in the mailbox.</summary>
		public int Count
		{
			get { lock(deleted) return deleted.FindAll(d => !d).Count; }
		}

		private static int Size(string message) => Encoding.UTF8.GetByteCount(message);

		private void AcceptLoop()
		{
			// Stopping the listener in Dispose makes the blocked AcceptTcpClient throw, and these
			// catches turn that into the end of the loop.
			try
			{
				while(true)
				{
					using(TcpClient client = listener.AcceptTcpClient())
						Serve(client);
				}
			}
			catch(SocketException) { }
			catch(ObjectDisposedException) { }
		}

		private void Serve(TcpClient client)
		{
			NetworkStream stream = client.GetStream();
			var reader = new StreamReader(stream, Encoding.UTF8);
			// UTF8Encoding(false) keeps a byte-order mark from preceding the greeting, CRLF
			// matches POP3 line endings, and AutoFlush sends each reply at once.
			var writer = new StreamWriter(stream, new UTF8Encoding(false)) { NewLine = "\r\n", AutoFlush = true };
			var marked = new HashSet<int>();
			string user = null;
			writer.WriteLine("+OK POP3 server ready " + Timestamp);
			string line;
			while((line = reader.ReadLine()) != null)
			{
				lock(commands) commands.Add(line);
				string[] w = line.Split(' ');
				string cmd = w[0].ToUpperInvariant();
				// The numeric argument, or 0 when it is missing or not a number; "LIST 2" gives 2
				// and "LIST x" gives 0.
				int n = w.Length > 1 && int.TryParse(w[1], out int k) ? k : 0;
				// Needs 1..Count, not deleted by an earlier session and not marked in this one, so
				// n = 0 is never valid.
				bool valid = n >= 1 && n <= messages.Count && !deleted[n - 1] && !marked.Contains(n);
				switch(cmd)
				{
					case "USER":
						// Substring(5) skips "USER " and keeps the rest of the line, domain
						// included.
						user = line.Substring(5);
						writer.WriteLine("+OK");
						break;
					case "PASS":
						writer.WriteLine(user == User && line.Substring(5) == Password ? "+OK logged in" : "-ERR invalid password");
						break;
					case "APOP":
						writer.WriteLine(w.Length == 3 && w[1] == User && w[2] == Digest(Timestamp + Password) ? "+OK logged in" : "-ERR authentication failed");
						break;
					case "STAT":
						// Sizes are UTF-8 byte counts, so "é" counts as 2 octets.
						int count = 0, size = 0;
						for(int i = 0; i < messages.Count; i++)
							if(!deleted[i] && !marked.Contains(i + 1)) { count++; size += Size(messages[i]); }
						writer.WriteLine("+OK " + count + " " + size);
						break;
					case "LIST":
						writer.WriteLine(valid ? "+OK " + n + " " + Size(messages[n - 1]) : "-ERR no such message");
						break;
					case "UIDL":
						// With no argument every remaining message is listed as "n uid-n",
						// followed by the "." line.
						if(w.Length == 1)
						{
							writer.WriteLine("+OK");
							for(int i = 0; i < messages.Count; i++)
								if(!deleted[i] && !marked.Contains(i + 1)) writer.WriteLine((i + 1) + " uid-" + (i + 1));
							writer.WriteLine(".");
						}
						else
							writer.WriteLine(valid ? "+OK " + n + " uid-" + n : "-ERR no such message");
						break;
					case "TOP":
						string msg = messages[n - 1];
						// Only the headers up to the first blank line are sent, with the blank
						// line added back.
						int end = msg.IndexOf("\r\n\r\n");
						writer.WriteLine("+OK");
						Multiline(writer, (end < 0 ? msg : msg.Substring(0, end)) + "\r\n\r\n");
						break;
					case "RETR":
						if(!valid)
						{
							writer.WriteLine("-ERR no such message");
							break;
						}
						writer.WriteLine("+OK " + Size(messages[n - 1]) + " octets");
						Multiline(writer, messages[n - 1]);
						break;
					case "DELE":
						if(valid) { marked.Add(n); writer.WriteLine("+OK message " + n + " deleted"); }
						else writer.WriteLine("-ERR no such message");
						break;
					case "NOOP":
						writer.WriteLine("+OK");
						break;
					case "RSET":
						marked.Clear();
						writer.WriteLine("+OK");
						break;
					case "QUIT":
						// Locked because Count reads deleted from the test thread.
						lock(deleted)
							foreach(int d in marked) deleted[d - 1] = true;
						writer.WriteLine("+OK bye");
						// Returning ends Serve, and the using in AcceptLoop then closes the
						// client.
						return;
					default:
						writer.WriteLine("-ERR unknown command");
						break;
				}
			}
		}

		// Sends message text with its lines dot-stuffed, then the terminating "." line.
		private static void Multiline(StreamWriter writer, string text)
		{
			// One trailing CRLF is dropped so Split yields no extra empty line; "a\r\nb\r\n" sends
			// "a", "b", then ".".
			if(text.EndsWith("\r\n"))
				text = text.Substring(0, text.Length - 2);
			foreach(string l in text.Split(new[] { "\r\n" }, StringSplitOptions.None))
				writer.WriteLine(l.StartsWith(".") ? "." + l : l);
			writer.WriteLine(".");
		}

		private static string Digest(string s)
		{
			using(MD5 md5 = MD5.Create())
				return BitConverter.ToString(md5.ComputeHash(Encoding.ASCII.GetBytes(s))).Replace("-", "").ToLowerInvariant();
		}

		public void Dispose()
		{
			// Only the listening socket is closed here; a session already running in Serve is not
			// interrupted.
			listener.Stop();
		}
	}
}
