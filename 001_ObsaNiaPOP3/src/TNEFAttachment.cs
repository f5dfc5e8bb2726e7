namespace ObsaNia.POP3
{
	/// <summary>
	/// Attachment structure
	/// </summary>
	internal class TNEFAttachment
	{
		private string fileName = "";
		private long fileLength = 0;
		private byte[] file;
		private string subject = "";

		/// <summary>
		/// Subject
		/// </summary>
		public string Subject
		{
			get{ return subject;}
			set{ subject = value;}
		}

		/// <summary>
		/// Length of file
		/// </summary>
		public long FileLength
		{
			get{ return fileLength;}
			set{ fileLength = value;}
		}

		/// <summary>
		/// File name
		/// </summary>
		public string FileName
		{
			get{ return fileName;}
			set{ fileName = value;}
		}

		/// <summary>
		/// File content
		/// </summary>
		public byte[] FileContent
		{
			get{ return file;}
			set{ file = value;}
		}

		public TNEFAttachment()
		{
		}

		/// <summary>
		/// The finalizer only drops the reference to the content and releases nothing else.
		/// </summary>
		~TNEFAttachment()
		{
			file = null;
		}
	}
}
