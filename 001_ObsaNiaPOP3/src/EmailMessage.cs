using System;
using System.Text;
using System.Globalization;

namespace ObsaNia.POP3
{
	/// <summary>
	/// EmailMessage fetched from the POP3 server.
	/// </summary>
	public class EmailMessage : EmailCore
	{
		private string replyTo;
		private string from;
		private string _to;
		private string _cc;
		private string subject;

		private string date;
		private DateTime dtDate;

		private string body;
		private long size;

		private string headers;
		private string rowBuffer;
		private bool _isMultipartDigest;

		/// <summary>
		/// Received row data
		/// </summary>
		public string RowData
		{
			get{ return rowBuffer;}
		}
		/// <summary>
		/// Size of the message
		/// </summary>
		public long Size
		{
			get{ return size;}
		}
		/// <summary>
		/// Email address for the reply
		/// </summary>
		public string ReplyTo
		{
			get{return replyTo;}
		}
		/// <summary>
		/// Email sender
		/// </summary>
		public string From
		{
			get{return from;}
		}
		/// <summary>
		/// Email recepient
		/// </summary>
		public string To
		{
			get{return _to;}
		}
		/// <summary>
		/// CC recepients, separated by commas
		/// </summary>
		public string CC
		{
			get{return _cc;}
		}
		/// <summary>
		/// Subject of the message
		/// </summary>
		public string Subject
		{
			get{return subject;}
		}
		/// <summary>
		/// String date
		/// </summary>
		public string Date
		{
			get{return date;}
		}
		/// <summary>
		/// Date in the DateTime format
		/// </summary>
		public DateTime DDate
		{
			get{return dtDate;}
		}
		/// <summary>
		/// Body of the message
		/// </summary>
		public string Body
		{
			get{return body;}
		}

		/// <summary>
		/// All header lines
		/// </summary>
		public string AllHeaders
		{
			get{ return headers;}
		}
		
		/// <summary>
		/// buffer is the server text after "+OK". The base constructor runs first, and sHeader
		/// is read below after it.
		/// </summary>
		internal EmailMessage(string buffer, bool onlyHeader, long size) : base(buffer)
		{
			License.Evaluate();
			this.rowBuffer = buffer;

			this.headers = sHeader;

			from = Utils.ParseHeader("From", sHeader);

			_to = Utils.ParseHeader("To", sHeader);
			_cc = Utils.ParseHeader("Cc", sHeader);

			replyTo = Utils.ParseHeader("Reply-To", sHeader);
			subject = Utils.ParseHeader("Subject", sHeader);

			date = Utils.GetValueOfHeader("Date: ", sHeader);

			// Formats are tried in order; "%d" accepts a one- or two-digit day and "zzzz" a
			// numeric offset such as "+0100".
			string[] formats = {"ddd, %d MMM yyyy HH:mm:ss zzzz", "ddd, %d MMM yyyy HH:mm zzzz",
									"%d MMM yyyy HH:mm:ss zzzz", "%d MMM yyyy HH:mm zzzz",
									"ddd, %d MMM yyyy HH:mm:ss UT", "ddd, %d MMM yyyy HH:mm:ss GMT",
									"ddd, %d MMM yyyy HH:mm UT", "ddd, %d MMM yyyy HH:mm GMT",
									"ddd, MMM %d yyyy HH:mm:ss zzzz"};

			try
			{
			dtDate = DateTime.ParseExact(date, formats, DateTimeFormatInfo.InvariantInfo, DateTimeStyles.AllowWhiteSpaces);
			}
			catch
			{
				try
				{
			// The retry drops the last space-separated word, such as a trailing "(UTC)". If both
			// attempts fail, dtDate stays DateTime.MinValue.
			dtDate = DateTime.ParseExact(date.Substring(0, date.LastIndexOf(" ")), formats, DateTimeFormatInfo.InvariantInfo, DateTimeStyles.AllowWhiteSpaces);
				}
				catch
				{					
				}
			}

			this.size = size;

			// Only types that are neither multipart nor application are decoded by transfer
			// encoding here.
			if ((ContentType.ToLower().IndexOf("multipart") == -1) && (ContentType.ToLower().IndexOf("application") == -1))
			{

    			switch (ContentTransferEncoding.ToLower())
				{

					case "uuencode":
						this._isMultipartDigest = true;
						bHasAttachments = true;
						this.ParseEmail(buffer, "");
						this.body = Utils.GetTextMessage(buffer, "Uuencode", Charset);
						break;

					case  "quoted-printable":
						this._isMultipartDigest = true;
						// The text ends before the server's "." terminator line.
						this.ParseEmail(buffer.Substring(0, buffer.Length - 3), "");
						this.body = Utils.GetTextMessage(buffer, "quoted-printable", Charset);
						break;

					case "base64":
						this._isMultipartDigest = false;
						// The body starts after the first blank line. Removing every "." also
						// drops the terminator line, since base64 has no dots.
						string EncodedBuffer = buffer.Substring(buffer.IndexOf("\r\n\r\n")+4).Replace(".", "");
						byte[] temp = null;
						try
						{
							temp = Convert.FromBase64String(EncodedBuffer);

							try
							{
								this.body = System.Text.Encoding.GetEncoding(Charset).GetString(temp);
							}
							catch
							{	
								try
								{
									// An unknown charset falls back to the system default
									// encoding.
									this.body = System.Text.Encoding.Default.GetString(temp);
								}
								catch{ }
							}

						}
						catch(Exception exc)
						{
							// Only an invalid-character error keeps the raw encoded text as the
							// body; other decode errors leave the body null.
							if(exc.Message.IndexOf("Invalid character in a Base-64 string.") != -1)
							{
								this.body = EncodedBuffer;
							}
						}
						break;

					default:
						this._isMultipartDigest = false;
						// With onlyHeader set, this branch leaves the body null, while the
						// uuencode and quoted-printable branches still decode.
						if(!onlyHeader)
						{
						this.body = Utils.GetTextMessage(buffer, ContentTransferEncoding, Charset);
						}
						break;

				}

			}
			else // multipart message
			{
				this._isMultipartDigest = true;
				bHasAttachments = true;
				if(!onlyHeader)
				{
				this.ParseEmail(buffer, "--" + Utils.GetIdenticalValueOfHeader("boundary", sHeader));
				this.body = Utils.GetTextMessage(buffer, ContentTransferEncoding, Charset);
				}
			}
			// Size 0, from Parse or a failed size read, becomes the character count of the buffer.
			if(this.size == 0)
				this.size = buffer.Length;
		}

		/// <summary>
		/// Retrieve custom head value
		/// </summary>
		/// <param name="CustomHeaderName">Name of the header</param>
		/// <returns></returns>
		public string GetCustomHeader(string CustomHeaderName)
		{
			return Utils.ParseHeader(CustomHeaderName, sHeader);
		}


		/// <summary>
		/// Retrieve custom head value, when header contains more than one value
		/// </summary>
		/// <param name="CustomHeaderName">Name of the header</param>
		/// <returns></returns>
		public string[] GetCustomHeaderArr(string CustomHeaderName)
		{
			return Utils.GetValueOfHeaderArr(CustomHeaderName , sHeader); 
		}

		/// <summary>
		/// Parse the row email data and return EmailMessage
		/// </summary>
		/// <param name="emailText"></param>
		/// <returns></returns>
		public static EmailMessage Parse(string emailText)
		{
			return Parse(emailText, false);
		}
		/// <summary>
		/// Parse the row email data and return EmailMessage
		/// </summary>
		/// <param name="emailText"></param>
		/// <param name="onlyHeaders">Get only email headers</param>
		/// <returns></returns>
		public static EmailMessage Parse(string emailText, bool onlyHeaders)
		{
			// error correction
			if(!emailText.EndsWith("\r\n.\r\n"))
				emailText += "\r\n.\r\n";
			// The appended terminator makes raw text end like server data. Size 0 makes Size the
			// text length.
			try
			{
				return new EmailMessage(emailText, onlyHeaders, 0);
			}
			catch(License.LicenseException)
			{
				throw;
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}
		/// <summary>
		/// Return the email text
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			// A leading "+OK" removes six characters, so the status line and its CRLF can go
			// together; the "\r\n.\r\n" terminator is also stripped.
			string ret = sHeader + body; 
			// correct row data
			if(ret.EndsWith("\r\n.\r\n"))
				ret = ret.Remove(ret.Length - 5, 5);
			// correct row data
			if(ret.StartsWith("+OK"))
				ret = ret.Remove(0, 6);
			// correct row data
			if(ret.StartsWith("\r\n"))
				ret = ret.Substring(2);
			return ret;
		}

	}

}
