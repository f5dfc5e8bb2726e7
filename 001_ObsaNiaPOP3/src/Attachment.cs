using System;
using System.Collections;
using System.IO;


namespace ObsaNia.POP3
{
	/// <summary>
	/// Holds a mime message body and its attachments
	/// </summary>
	public class Attachment : EmailCore
	{
		/// <summary>
		/// Attachment file name
		/// </summary>
		public string FileName { get { return sFileName; } }
		/// <summary>
		/// Attachment file content disposition
		/// </summary>
		public string ContentDisposition { get { return sContentDisposition; } }
		/// <summary>
		/// Determines whether the attachment is a file
		/// </summary>
		public bool IsFileAttachment { get { return bIsFileAttachment; } }
		/// <summary>
		/// Attachment Content ID
		/// </summary>
		public string ContentID { get { return sContentID; } }
		/// <summary>
		/// Attachment data
		/// </summary>
		public byte[] Data { get { return FileData; } }
		/// <summary>
		/// The Text body of the attachment
		/// </summary>
		public string TextBody 
		{ 
			get
			{
				try
				{
					if(bIsFileAttachment == true)
					{
						return null;
					}

					if(ContentType.ToLower().IndexOf("text/plain")!=-1)
					{
						try
						{
							return System.Text.Encoding.GetEncoding(this.Charset).GetString(FileData);
						}
						catch
						{
							try
							{
								return System.Text.Encoding.Default.GetString(FileData);
							}
							catch(Exception ex)
							{
								return "Error decoding TextBody: " + ex.Message;
							}
						}
					}
				}
				catch
				{}
				return null;
			}
		}
		/// <summary>
		/// The HTML body of the attachment
		/// </summary>
		public string HtmlBody
		{
			get
			{
				try
				{
					if(bIsFileAttachment == true)
					{
						return null;
					}

					if(ContentType.ToLower().IndexOf("text/html") != -1)
					{
						if(this.Charset != null)
						{
							if(this.Charset.Length > 0)
							{
								try
								{
									return  System.Text.Encoding.GetEncoding(this.Charset).GetString(FileData);
								}
								catch
								{
									try
									{
										return System.Text.Encoding.Default.GetString(FileData);
									}
									catch(Exception ex)
									{
										return "Error decoding HtmlBody: " + ex.Message;
									}
								}
							}
						}
						else
						{
							try
							{
								return System.Text.Encoding.Default.GetString(FileData);						
							}
							catch(Exception ex)
							{
								return "Error decoding HtmlBody: " + ex.Message;
							}
						}
					}
				}
				catch
				{}
				return null;
			}
		}

		/// <summary>
		/// Extracts TNEF attachments from a MS Outlook or Microsoft Exchange mime message
		/// </summary>
		/// <param name="Path">A directory where to put the TNEF attachments.</param>
		/// <returns>True if succeeded; otherwise.</returns>
		/// <remarks>The attachment is extracted primarily from inside the file data. 
		/// In this case, file path is actually a directory. The file name is the Winmail.dat
		/// </remarks>
		public bool ExtractTNEFAttachments(string Path)
		{
			if(ContentType.ToLower().IndexOf("application/ms-tnef") == -1)
			{
				return false;
			}
			//add a backslash if needed
			if(Path.EndsWith(@"\") == false)
			{
				Path += @"\";
			}

			TNEFParser tp = new TNEFParser();
			if(tp.OpenTNEFStream(FileData) == true)
			{ 
				tp.Verbose = true;

				tp.Parse();

				if(tp.Attachments().Count > 0)
				{
					tp.SaveAttachments(Path);
					return true;
				}
			}

			return false;
		}
		/// <summary>
		/// An esimated size of attachment
		/// </summary>
		public int EstimatedSize { get { return iEstimatedSize; } }
		 
		private string sFileName;
		private string sContentDisposition;
		private bool bIsFileAttachment;
		private string sContentID;
		private byte[] FileData;
		private int iEstimatedSize;

		//Constructor
		internal Attachment(string buffer, string charset) : base(buffer)
		{
			if(charset != null)
			{
				if(charset.Length > 0)
				{
					sCharset = charset;
				}
			}

			sFileName  = Utils.GetPropertyOfHeader("name=", sHeader);
			sContentDisposition = Utils.GetRegExValue("Content-Disposition: ", sHeader);
			sContentID = Utils.GetValueOfHeader("Content-ID: ", sHeader);

			if(sContentDisposition.ToLower().IndexOf("attachment") != -1 && sFileName == "")
			{
				sFileName = Utils.GetPropertyOfHeader("filename=", sHeader);
				bIsFileAttachment = true;
			}

			//Now, the body may consist other attachments inside
			if(ContentType.ToLower().IndexOf("multipart") != -1)
			{
				bHasAttachments = true;
				ParseEmail(buffer, "--" + Utils.GetIdenticalValueOfHeader("boundary", sHeader));
			}
			else if(ContentType.ToLower().IndexOf("application") != -1)
			{
				bHasAttachments = true;

				int pos = buffer.IndexOf("\r\n\r\n");
				if(pos == -1)
				{
					throw new Exception("begin of MIME body is not found");
				}

				pos += 4;

				if(ContentTransferEncoding.ToLower().IndexOf("base64") != -1)
				{
					this.FileData = Convert.FromBase64String(buffer.Substring(pos).Replace(".", ""));
					bIsFileAttachment = true;
				}
				else if(ContentTransferEncoding.ToLower().IndexOf("quoted-printable") != -1)
				{
					this.FileData = Utils.GetByteArray(buffer.Substring(pos), this.Charset);
				}
				else if(ContentTransferEncoding.ToLower().IndexOf("8bit") != -1)
				{
					try
					{
						FileData = System.Text.Encoding.GetEncoding(this.Charset).GetBytes(Utils.ReDo(buffer.Substring(pos), this.Charset));
					}
					catch
					{
						try
						{
							FileData = System.Text.Encoding.Default.GetBytes(Utils.ReDo(buffer.Substring(pos), this.Charset));
						}
						catch
						{}
					}
				}
				else
				{
					if(ContentTransferEncoding.ToLower().IndexOf("7bit") != -1)
					{
						bIsFileAttachment = true;
					}
					
					try
					{
						this.FileData = System.Text.Encoding.GetEncoding(this.Charset).GetBytes(buffer.Substring(pos));
					}
					catch
					{
						try
						{
							this.FileData = System.Text.Encoding.Default.GetBytes(buffer.Substring(pos));
						}
						catch
						{}
					}
				}

				iEstimatedSize = FileData.Length;
			}
			else
			{
				if(sContentDisposition.ToLower() == "inline")
				{
					bHasAttachments = true;
				}

				if((ContentType.ToLower().IndexOf("image") != -1 ||
					ContentType.ToLower().IndexOf("audio") != -1 ||
					ContentType.ToLower().IndexOf("video") != -1))
				{
					bHasAttachments = true;
					bIsFileAttachment = true;
				}

				int pos = buffer.IndexOf("\r\n\r\n");
				if(pos == -1)
				{
					this.FileData = System.Text.Encoding.Default.GetBytes("");
				}
				pos += 4;

				if(ContentTransferEncoding.ToLower().IndexOf("base64") != -1)
				{
					string tmp = buffer.Substring(pos);
					if(tmp.IndexOf("\r\n--") != -1)
					{
						tmp = tmp.Substring(0, tmp.IndexOf("\r\n--"));
					}

					this.FileData = Convert.FromBase64String(tmp);
				}
				else if(ContentTransferEncoding.ToLower().IndexOf("quoted-printable") != -1)
				{
					this.FileData = Utils.GetByteArray(buffer.Substring(pos), this.Charset);
				}
				else if(ContentTransferEncoding.ToLower().IndexOf("8bit") != -1)
				{
					try
					{
						FileData = System.Text.Encoding.GetEncoding(this.Charset).GetBytes(Utils.ReDo(buffer.Substring(pos), this.Charset));
					}
					catch
					{
						try
						{
							FileData = System.Text.Encoding.Default.GetBytes(Utils.ReDo(buffer.Substring(pos), this.Charset));
						}
						catch
						{}
					}
				}
				//This is the case where there is a rfc822 attachment in a MIME message.
				else if(ContentType.ToLower() == "message/rfc822")
				{
					bHasAttachments = true;
					bIsFileAttachment = false;
					try
					{
						this.FileData = System.Text.Encoding.GetEncoding(this.Charset).GetBytes(buffer.Substring(pos));
					}
					catch
					{
						try
						{
							this.FileData = System.Text.Encoding.Default.GetBytes(buffer.Substring(pos));
						}
						catch
						{}
					}
				}					
				else if(this.ContentTransferEncoding == "Uuencode")
				{
					ArrayList files = Uue.GetAllFiles(buffer);
		
					foreach(UueFile uf in files)
					{
						this.FileData = uf.Data;
						bHasAttachments = true;
						bIsFileAttachment = true;
						sFileName = uf.FileName;
						//only one file is supported
						break;
					}
				}
				else
				{
					if(pos != 3)
					{
						try
						{
							this.FileData = System.Text.Encoding.GetEncoding(this.Charset).GetBytes(buffer.Substring(pos));
						}
						catch
						{
							try
							{
								this.FileData = System.Text.Encoding.Default.GetBytes(buffer.Substring(pos));
							}
							catch
							{}
						}
					}
				}
			
				iEstimatedSize = FileData.Length;
			}

			//Some mime writer do not declare the file contents as image/jpg
			//Any senders may send as image/jpg; image/png; image/gif; application/msword; ....
			if(bIsFileAttachment == false && sFileName.Length > 0)
			{
				bIsFileAttachment = true;
			}

			if(ContentType.IndexOf("text") != -1)
			{
				bHasAttachments = true;
			}

		}//end constructor

		/// <summary>
		/// Save an attachment into a disk file
		/// </summary>
		/// <param name="FileName">Path to file where attachment data will be saved</param>
		public void Save(string FileName) 
		{
			FileStream stream = File.Create(FileName);
			stream.Write(FileData, 0, FileData.Length);
			stream.Close();
		}

		/// <summary>
		/// Gets the data of this attachment as a Stream
		/// </summary>
		/// <returns>returns the data as a stream</returns>
		public Stream GetStream()
		{
			return new MemoryStream(FileData, 0, FileData.Length);
		}
	}//end of class
}//end of namespace
