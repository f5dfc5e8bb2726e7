using System;
using System.Collections;
using System.Text;

namespace ObsaNia.POP3
{
	/// <summary>
	/// An abstract class that holds primarily attached itmes
	/// </summary>
	public abstract class EmailCore
	{
		/// <summary>
		/// Attachments inside this attachment
		/// </summary>
		public ArrayList Attachments { get { return attachments; } }

		/// <summary>
		/// The mime content type
		/// </summary>
		public string ContentType { get { return sContentType; } }
		/// <summary>
		/// Mime content transfer encoding
		/// </summary>
		public string ContentTransferEncoding { get { return sContentTransferEncoding; } }
		/// <summary>
		/// The charset of the message
		/// </summary>
		public string Charset { get { return sCharset; } }
		/// <summary>
		/// Determines whether there are attachments inside
		/// </summary>
		public bool IsAnyAttachments { get { return bHasAttachments; } }


		private string sContentType;
		private string sContentTransferEncoding;
		internal string sCharset;

		internal bool bHasAttachments;

		internal string sHeader;

		private int pos, endPos;

		private ArrayList attachments = new ArrayList();

		//constructor
		internal EmailCore(string buffer)
		{
			//Set Header
			GetHeader(buffer);

			sContentType = Utils.GetRegExValue("Content-Type: ", sHeader);
			sContentTransferEncoding = Utils.GetValueOfHeader("Content-Transfer-Encoding: ", sHeader);

			if(sContentTransferEncoding == "" && buffer.IndexOf("begin 666") > 0
				&& buffer.EndsWith("`\r\nend\r\n\r\n.\r\n"))
			{
				sContentTransferEncoding = "Uuencode";
			}

			string tmpCharset = Utils.GetIdenticalValueOfHeader("charset", sHeader);
			if(tmpCharset.Length > 0)
			{
				sCharset = tmpCharset;
			}
		}

		//ParseEmail
		internal bool ParseEmail(string sBuffer, string sBoundary)
		{
			pos = 0;
			switch(sBoundary)
			{
				case "--":
					try
					{
						attachments.Add(new Attachment(sBuffer, sCharset));
					}
					catch
					{}
					return true;
				case "":
					try
					{
						attachments.Add(new Attachment(sBuffer, sCharset));
					}
					catch
					{}
					break;
			}

			while (true)
			{
				pos = sBuffer.IndexOf(sBoundary, pos);
				if (pos == -1)
				{
					//End of message
					break;
				}
				endPos = sBuffer.IndexOf(sBoundary, pos + 1);
				if (endPos == -1)
				{
					endPos = sBuffer.Length;
				}
				pos += sBoundary.Length;
				try 
				{
					int composite_length = (sBuffer.Substring(pos, endPos - pos - 2)).Length;
					if(composite_length > 7)
					{
						attachments.Add(new Attachment(sBuffer.Substring(pos, endPos - pos - 2), sCharset));
					}
				}
				catch (Exception)
				{
					if (sBoundary.Length == 0)
					{
						break;
					}
				}
			}
			return true;
		}
		
		//GetHeader - retrieves the header
		private void GetHeader(string sBuffer)
		{
			endPos = sBuffer.IndexOf("\r\n\r\n");
			if(endPos == -1)
			{
				sHeader = sBuffer + "\r\n\r\n";
				return;
			}

			sHeader = sBuffer.Substring(0, endPos) + "\r\n\r\n";
		}
	
	} // end of class
}
