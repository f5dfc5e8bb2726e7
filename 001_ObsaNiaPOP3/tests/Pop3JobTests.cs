/*
 * Exercises the POP3 client and the message parser end to end against FakePop3Server, one test per
 * job. The constructor turns the licence on and creates a fresh temp directory, and Dispose turns
 * the licence off and deletes the directory. xUnit builds a new instance for each test, so every
 * test starts licensed. Test messages are built in code: base64 lines, uuencoded blocks and a TNEF
 * stream from Tnef.Winmail, so every decoded byte can be compared with what went in. Most tests
 * check both the client's results and the command log the server recorded.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using Xunit;

namespace ObsaNia.POP3.Tests
{
	/// <summary>
	/// One test per job of the library behind the licence, against a POP3 dialogue served on
	/// 127.0.0.1, and the refusal of a caller without a key. The licence state is shared by
	/// the whole library, so these tests run one after another in one class.
	/// </summary>
	public class Pop3JobTests : IDisposable
	{
		/// <summary>
		/// Carries an ISO-8859-1 Q-encoded subject, a quoted-printable part with a line starting
		/// with "." that the server dot-stuffs, and a base64 HTML part that decodes to
		/// "&lt;p&gt;Café&lt;/p&gt;".
		/// </summary>
		private const string AlternativeMail =
			"Return-Path: <ann@example.com>\r\n" +
			"Message-ID: <a1@example.com>\r\n" +
			"Date: Tue, 3 Mar 2009 10:15:00 +0100\r\n" +
			"From: Ann Smith <ann@example.com>\r\n" +
			"To: jo@example.com\r\n" +
			"Cc: bo@example.com\r\n" +
			"Subject: =?iso-8859-1?Q?Caf=E9?= hours -ET\r\n" +
			"X-Mailer: test mailer\r\n" +
			"MIME-Version: 1.0\r\n" +
			"Content-Type: multipart/alternative; boundary=\"b1\"\r\n" +
			"\r\n" +
			"--b1\r\n" +
			"Content-Type: text/plain; charset=iso-8859-1\r\n" +
			"Content-Transfer-Encoding: quoted-printable\r\n" +
			"\r\n" +
			"Caf=E9 opens at 9.\r\n" +
			".Dotted line\r\n" +
			"--b1\r\n" +
			"Content-Type: text/html; charset=utf-8\r\n" +
			"Content-Transfer-Encoding: base64\r\n" +
			"\r\n" +
			"PHA+Q2Fmw6k8L3A+\r\n" +
			"--b1--\r\n";

		private readonly string dir;

		public Pop3JobTests()
		{
			// A Guid-named directory per test keeps saved files from colliding with other runs.
			dir = Path.Combine(Path.GetTempPath(), "pop3test-" + Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			Licence.On();
		}

		public void Dispose()
		{
			Licence.Off();
			Directory.Delete(dir, true);
		}

		private static byte[] FileBytes(int length, int seed)
		{
			// Byte i is (i * 7 + seed) mod 256, so seed 3 gives 3, 10, 17 and different seeds give
			// different files.
			var b = new byte[length];
			for(int i = 0; i < length; i++)
				b[i] = (byte)((i * 7 + seed) % 256);
			return b;
		}

		private static string Base64Lines(byte[] data)
		{
			string s = Convert.ToBase64String(data);
			var sb = new StringBuilder();
			// Splits the base64 into CRLF-ended lines of 76 characters; 700 bytes give 936
			// characters, which is 12 full lines plus one of 24.
			for(int i = 0; i < s.Length; i += 76)
				sb.Append(s.Substring(i, Math.Min(76, s.Length - i))).Append("\r\n");
			return sb.ToString();
		}

		private static string Uuencode(byte[] data)
		{
			// Each 6-bit value v becomes the character v + 32, except 0, which is written as a
			// backquote.
			Func<int, char> enc = v => v == 0 ? '`' : (char)(v + 32);
			var sb = new StringBuilder();
			for(int i = 0; i < data.Length; i += 45)
			{
				// Each line holds up to 45 bytes after a length character; 100 bytes give lines of
				// 45, 45 and 10, led by 'M', 'M' and '*'.
				int n = Math.Min(45, data.Length - i);
				sb.Append(enc(n));
				for(int j = 0; j < n; j += 3)
				{
					// Missing bytes of a short final group count as 0, so the 10-byte line still
					// encodes 4 groups of 4 characters.
					int b1 = data[i + j], b2 = j + 1 < n ? data[i + j + 1] : 0, b3 = j + 2 < n ? data[i + j + 2] : 0;
					sb.Append(enc(b1 >> 2)).Append(enc(((b1 & 3) << 4) | (b2 >> 4)))
						.Append(enc(((b2 & 15) << 2) | (b3 >> 6))).Append(enc(b3 & 63));
				}
				sb.Append("\r\n");
			}
			// The backquote line is the zero-length line, and "end" closes the block.
			return sb.Append("`\r\nend\r\n").ToString();
		}

		/// <summary>
		/// Plain USER/PASS login; each assertion shows the client's LastError when it fails.
		/// </summary>
		private static POP3 LoggedIn(FakePop3Server server)
		{
			var pop = new POP3("127.0.0.1", server.Port, FakePop3Server.User, FakePop3Server.Password);
			Assert.True(pop.Connect(), pop.LastError);
			Assert.True(pop.Login(), pop.LastError);
			return pop;
		}

		[Fact]
		public void ConnectAndLogIn()
		{
			using(var server = new FakePop3Server(AlternativeMail))
			{
				// APOP is offered because the server's greeting carries a timestamp in angle
				// brackets.
				var apop = new POP3("127.0.0.1", server.Port, FakePop3Server.User, FakePop3Server.Password);
				apop.UseSSL = false;
				Assert.True(apop.Connect(), apop.LastError);
				Assert.True(apop.IsAPOPSupported);
				Assert.True(apop.SecureLogin(), apop.LastError);
				apop.Close();

				var plain = LoggedIn(server);
				plain.Close();

				// The server replies "-ERR invalid password", and LastError holds the text without
				// "-ERR ".
				var wrong = new POP3("127.0.0.1", server.Port, FakePop3Server.User, "nope");
				Assert.True(wrong.Connect());
				Assert.False(wrong.Login());
				Assert.Equal("invalid password", wrong.LastError);
				wrong.Close();

				Assert.Contains("PASS " + FakePop3Server.Password, server.Commands);
				Assert.Contains("USER jo", server.Commands); // retried without the domain
			}

			int closedPort;
			// The port comes from a server stopped at once, so nothing listens there and Connect
			// must fail with an error text.
			using(var unused = new FakePop3Server())
				closedPort = unused.Port;
			var none = new POP3("127.0.0.1", closedPort, "a", "b");
			Assert.False(none.Connect());
			Assert.NotEqual("", none.LastError);
		}

		[Fact]
		public void MailboxFacts()
		{
			using(var server = new FakePop3Server(AlternativeMail, "Subject: two\r\n\r\nbody\r\n"))
			{
				var pop = LoggedIn(server);
				// Afterwards the count and size match the server's STAT answer: 2 messages and the
				// sum of both UTF-8 byte counts.
				pop.QueryServer();
				Assert.Equal(2, pop.TotalMailCount);
				Assert.Equal(Encoding.UTF8.GetByteCount(AlternativeMail + "Subject: two\r\n\r\nbody\r\n"), pop.InboxSize);
				Assert.Equal("uid-2", pop.GetMessageID(2));
				Assert.StartsWith("-ERR", pop.GetMessageID(9));
				// -1 asks for the whole UIDL listing rather than one message.
				Assert.Contains("1 uid-1\r\n2 uid-2\r\n", pop.GetMessageID(-1));
				Assert.StartsWith("+OK", pop.Noop());
				Assert.True(pop.Reset());
				pop.Close();
			}
		}

		[Fact]
		public void FetchAndReadMessage()
		{
			const string singlePart = "From: ann@example.com\r\nContent-Type: text/plain; charset=iso-8859-1\r\n" +
				"Content-Transfer-Encoding: quoted-printable\r\n\r\nCaf=E9 at =\r\nnine.\r\n";
			using(var server = new FakePop3Server(AlternativeMail, singlePart))
			{
				var pop = LoggedIn(server);

				// A header-only fetch uses TOP 1 0; Size is still the full message's size, and no
				// parts are read.
				EmailMessage head = pop.GetMessage(1, true);
				Assert.Contains("TOP 1 0", server.Commands);
				Assert.Equal("Café hours -ET", head.GetCustomHeader("Subject"));
				Assert.Equal("<a1@example.com>", head.GetCustomHeader("Message-ID"));
				Assert.Equal(Encoding.UTF8.GetByteCount(AlternativeMail), head.Size);
				Assert.Empty(head.Attachments);

				EmailMessage mail = pop.GetMessage(1, false);
				EmailMessage single = pop.GetMessage(2, false);
				// a single -ERR line ends the reply; waiting for a "." line would run into the timeout
				pop.ReceiveTimeout = 10000;
				// An -ERR reply surfaces as an Exception carrying the server's text, which is also
				// left in LastError.
				Assert.Equal("no such message", Assert.Throws<Exception>(() => pop.GetMessage(9, false)).Message);
				Assert.Equal("no such message", pop.LastError);
				pop.Close();
				// The soft line break "=\r\n" joins "at " and "nine."; a single-part message still
				// yields one Attachment holding its text.
				Assert.Equal("Café at nine.\r\n", ((Attachment)single.Attachments[0]).TextBody);
				Assert.Equal("Ann Smith <ann@example.com>", mail.From);
				Assert.Equal("jo@example.com", mail.To);
				Assert.Equal("bo@example.com", mail.CC);
				Assert.Equal("Café hours -ET", mail.Subject);
				Assert.Equal("Tue, 3 Mar 2009 10:15:00 +0100", mail.Date);
				// The +0100 offset turns 10:15 local time into 09:15 UTC.
				Assert.Equal(new DateTime(2009, 3, 3, 9, 15, 0, DateTimeKind.Utc), mail.DDate.ToUniversalTime());
				Assert.Equal("test mailer", mail.GetCustomHeader("X-Mailer"));

				Assert.Equal(2, mail.Attachments.Count);
				var text = (Attachment)mail.Attachments[0];
				var html = (Attachment)mail.Attachments[1];
				Assert.False(text.IsFileAttachment);
				// The dot-stuffed line arrives with a single leading dot again.
				Assert.Equal("Café opens at 9.\r\n.Dotted line", text.TextBody.TrimEnd());
				Assert.Equal("<p>Café</p>", html.HtmlBody);

				EmailMessage parsed = EmailMessage.Parse("Subject: =?utf-8?B?w6l0w6k=?=\r\nFrom: x@example.com\r\n\r\nplain\r\n");
				Assert.Equal("été", parsed.Subject);
				// An underscore in a Q-encoded word decodes to a space.
				Assert.Equal("Time entries -ET", EmailMessage.Parse("Subject: =?utf-8?q?Time_entries?= -ET\r\n\r\nplain\r\n").Subject);
				Assert.Equal("x@example.com", parsed.GetCustomHeader("From"));
				// 8bit text without a charset keeps its body
				Assert.Equal("Café at nine.", EmailMessage.Parse("Content-Transfer-Encoding: 8bit\r\n\r\nCafé at nine.\r\n.\r\n").Body);
			}
		}

		[Fact]
		public void Attachments()
		{
			// te is 700 bytes sent as base64, first and second are the two TNEF files, and el
			// serves both the uuencoded and the base64 cases.
			byte[] te = FileBytes(700, 3);
			byte[] first = FileBytes(300, 5), second = FileBytes(50, 11);
			byte[] el = FileBytes(100, 1);
			// The first file carries a short title and a long name property; the second exists
			// only as properties.
			byte[] winmail = Tnef.Winmail("Week 1", "WEEK1~1.OT", "week 1 data.ot", first, "codes.ot", second);
			string mixed =
				"Message-ID: <b2@example.com>\r\n" +
				"From: ann@example.com\r\n" +
				"To: jo@example.com\r\n" +
				"Subject: Time entries -ET\r\n" +
				"MIME-Version: 1.0\r\n" +
				"Content-Type: multipart/mixed; boundary=--boundary_0_1\r\n" +
				"\r\n" +
				"----boundary_0_1\r\n" +
				"Content-Type: text/plain; charset=us-ascii\r\n" +
				"Content-Transfer-Encoding: quoted-printable\r\n" +
				"\r\n" +
				"See the attached file.\r\n" +
				"----boundary_0_1\r\n" +
				"Content-Type: application/octet-stream; name=week1.te\r\n" +
				"Content-Transfer-Encoding: base64\r\n" +
				"Content-Disposition: attachment\r\n" +
				"\r\n" +
				Base64Lines(te) +
				"----boundary_0_1\r\n" +
				"Content-Type: application/ms-tnef; name=\"winmail.dat\"\r\n" +
				"Content-Transfer-Encoding: base64\r\n" +
				"Content-Disposition: attachment; filename=\"winmail.dat\"\r\n" +
				"\r\n" +
				Base64Lines(winmail) +
				"----boundary_0_1--\r\n";
			string uuencoded =
				"Message-ID: <c3@example.com>\r\n" +
				"From: ann@example.com\r\n" +
				"Subject: Expenses -ET\r\n" +
				"Content-Type: text/plain\r\n" +
				"\r\n" +
				"Expenses attached.\r\n" +
				"\r\n" +
				"begin 666 march.el\r\n" +
				Uuencode(el) +
				"\r\n";

			string brokenPart =
				"Subject: Two files -ET\r\n" +
				"Content-Type: multipart/mixed; boundary=b9\r\n" +
				"\r\n" +
				"--b9\r\n" +
				"Content-Type: application/octet-stream; name=bad.te\r\n" +
				"Content-Transfer-Encoding: base64\r\n" +
				"\r\n" +
				"not base64!\r\n" +
				"--b9\r\n" +
				"Content-Type: application/octet-stream; name=week2.te\r\n" +
				"Content-Transfer-Encoding: base64\r\n" +
				"\r\n" +
				Base64Lines(el) +
				"--b9--\r\n";
			// The same uuencoded block with its backquote and "end" lines removed.
			string unterminated =
				"Subject: Expenses -ET\r\n" +
				"Content-Type: text/plain\r\n" +
				"Content-Transfer-Encoding: Uuencode\r\n" +
				"\r\n" +
				"begin 666 april.el\r\n" +
				Uuencode(el).Replace("`\r\nend\r\n", "") +
				"\r\n";

			using(var server = new FakePop3Server(mixed, uuencoded, brokenPart, unterminated))
			{
				var pop = LoggedIn(server);
				EmailMessage mail = pop.GetMessage(1, false);
				EmailMessage uu = pop.GetMessage(2, false);
				EmailMessage broken = pop.GetMessage(3, false);
				// Run on another task and awaited for at most ten seconds, so a parser that keeps
				// reading fails the test instead of hanging it.
				var cut = System.Threading.Tasks.Task.Run(() => pop.GetMessage(4, false));
				Assert.True(cut.Wait(10000), "a uuencoded block without its end line is read without end");
				pop.Close();

				// a part that can't be decoded leaves the parts after it
				var week2 = broken.Attachments.Cast<Attachment>().Single();
				Assert.Equal("week2.te", week2.FileName);
				// week2.te decodes to the same bytes even though bad.te before it could not be
				// decoded.
				Assert.Equal(el, week2.Data);
				Assert.DoesNotContain(cut.Result.Attachments.Cast<Attachment>(), a => a.IsFileAttachment);

				Assert.True(mail.IsAnyAttachments);
				// The text part, week1.te and winmail.dat, in that order.
				Assert.Equal(3, mail.Attachments.Count);
				var file = (Attachment)mail.Attachments[1];
				Assert.True(file.IsFileAttachment);
				Assert.Equal("week1.te", file.FileName);
				file.Save(Path.Combine(dir, file.FileName));
				Assert.Equal(te, File.ReadAllBytes(Path.Combine(dir, "week1.te")));
				var copy = new MemoryStream();
				file.GetStream().CopyTo(copy);
				Assert.Equal(te, copy.ToArray());

				var tnef = (Attachment)mail.Attachments[2];
				Assert.Equal("winmail.dat", tnef.FileName);
				// The plain text part is not TNEF, so extraction reports false.
				Assert.False(((Attachment)mail.Attachments[0]).ExtractTNEFAttachments(dir));
				Assert.True(tnef.ExtractTNEFAttachments(dir));
				// The long name wins over the short title WEEK1~1.OT.
				Assert.Equal(first, File.ReadAllBytes(Path.Combine(dir, "week 1 data.ot")));
				Assert.Equal(second, File.ReadAllBytes(Path.Combine(dir, "codes.ot")));

				Assert.True(uu.IsAnyAttachments);
				var uuFile = uu.Attachments.Cast<Attachment>().Single(a => a.IsFileAttachment);
				Assert.Equal("march.el", uuFile.FileName);
				Assert.Equal(el, uuFile.Data);
			}
		}

		[Fact]
		public void DeleteAndClose()
		{
			using(var server = new FakePop3Server(AlternativeMail, "Subject: two\r\n\r\nbody\r\n"))
			{
				var pop = LoggedIn(server);
				// The server applies the DELE only when it receives the QUIT sent by Close, so
				// Count is 1 after that.
				pop.DeleteMessage(2);
				pop.Close();
				Assert.Equal(new[] { "DELE 2", "QUIT" }, server.Commands.Skip(server.Commands.Length - 2));
				Assert.Equal(1, server.Count);

				var again = LoggedIn(server);
				again.QueryServer();
				Assert.Equal(1, again.TotalMailCount);
				again.Close();
			}
		}

		[Fact]
		public void CallerWithoutKeyIsRefused()
		{
			// With the licence off the constructor throws before connecting, so the server never
			// receives a command.
			Licence.Off();
			using(var server = new FakePop3Server(AlternativeMail))
			{
				Assert.Throws<License.LicenseException>(() => new POP3("127.0.0.1", server.Port, "a", "b"));
				Assert.Throws<License.LicenseException>(() => EmailMessage.Parse("Subject: x\r\n\r\nbody\r\n"));

				// the program's placeholder key is refused: the library has no public key to check it against
				Assert.ThrowsAny<Exception>(() => License.LicenseKey = "YOUR-POP3-LICENSE-KEY");
				Assert.Throws<License.LicenseException>(() => new POP3("127.0.0.1", server.Port, "a", "b"));
				Assert.Empty(server.Commands);
			}
		}
	}
}
