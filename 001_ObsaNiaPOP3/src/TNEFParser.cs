using System;
using System.Collections;
using System.IO;
using System.Text;

namespace ObsaNia.POP3
{
	/// <summary>
	/// Reads a TNEF stream (the winmail.dat part of an application/ms-tnef message) and extracts
	/// the files attached in it
	/// </summary>
	internal class TNEFParser
	{
		private const uint TNEF_SIGNATURE = 0x223E9F78;

		// attribute levels
		private const byte LVL_MESSAGE = 0x01;
		private const byte LVL_ATTACHMENT = 0x02;

		// attribute ids (the low word of an attribute tag)
		private const int ATT_SUBJECT = 0x8004;
		private const int ATT_ATTACH_DATA = 0x800F;
		private const int ATT_ATTACH_TITLE = 0x8010;
		private const int ATT_ATTACH_REND_DATA = 0x9002;
		private const int ATT_ATTACHMENT = 0x9005;
		private const int ATT_OEM_CODEPAGE = 0x9007;

		// MAPI properties of an attachment
		private const int PR_ATTACH_DATA_BIN = 0x3701;
		private const int PR_ATTACH_FILENAME = 0x3704;
		private const int PR_ATTACH_LONG_FILENAME = 0x3707;

		// MAPI property types
		private const int PT_MV_FLAG = 0x1000;
		private const int PT_OBJECT = 0x000D;
		private const int PT_STRING8 = 0x001E;
		private const int PT_UNICODE = 0x001F;
		private const int PT_BINARY = 0x0102;

		private byte[] data;
		private int pos;
		private bool verbose;
		private string subject = "";
		private Encoding encoding = Encoding.Default;
		private ArrayList attachments = new ArrayList();
		private TNEFAttachment current;

		/// <summary>
		/// Writes each attribute read to the library's log
		/// </summary>
		public bool Verbose
		{
			get { return verbose; }
			set { verbose = value; }
		}

		public TNEFParser()
		{
		}

		/// <summary>
		/// Takes the TNEF data and checks its signature
		/// </summary>
		/// <param name="tnefData">The content of the winmail.dat attachment</param>
		/// <returns>True if the data is a TNEF stream</returns>
		public bool OpenTNEFStream(byte[] tnefData)
		{
			data = null;
			pos = 0;
			attachments.Clear();
			current = null;
			subject = "";

			// signature (4 bytes) and attach key (2 bytes)
			if(tnefData == null || tnefData.Length < 6)
			{
				return false;
			}
			if(BitConverter.ToUInt32(tnefData, 0) != TNEF_SIGNATURE)
			{
				Log("not a TNEF stream");
				return false;
			}
			data = tnefData;
			pos = 6;
			return true;
		}

		/// <summary>
		/// Reads the attributes of the stream; each attachment becomes a TNEFAttachment
		/// </summary>
		public void Parse()
		{
			if(data == null)
			{
				return;
			}

			// each attribute: level (1), tag (4), length (4), value, checksum (2)
			while(pos + 9 <= data.Length)
			{
				byte level = data[pos];
				uint tag = BitConverter.ToUInt32(data, pos + 1);
				int length = BitConverter.ToInt32(data, pos + 5);
				pos += 9;
				if(length < 0 || pos + length + 2 > data.Length)
				{
					Log("TNEF stream is truncated");
					break;
				}

				byte[] value = new byte[length];
				Array.Copy(data, pos, value, 0, length);
				pos += length;
				int checksum = BitConverter.ToUInt16(data, pos);
				pos += 2;

				int id = (int)(tag & 0xFFFF);
				Log("attribute level " + level + " id 0x" + id.ToString("X4") + " length " + length);
				if(checksum != Checksum(value))
				{
					Log("bad checksum of attribute 0x" + id.ToString("X4"));
				}

				if(level == LVL_MESSAGE)
				{
					MessageAttribute(id, value);
				}
				else if(level == LVL_ATTACHMENT)
				{
					AttachmentAttribute(id, value);
				}
			}

			// only the attachments that carry a file are kept
			for(int i = attachments.Count - 1; i >= 0; i--)
			{
				TNEFAttachment att = (TNEFAttachment)attachments[i];
				if(att.FileContent == null)
				{
					attachments.RemoveAt(i);
					continue;
				}
				if(att.FileName == "")
				{
					att.FileName = "attachment" + (i + 1) + ".dat";
				}
				att.Subject = subject;
			}
		}

		/// <summary>
		/// The attached files found by Parse
		/// </summary>
		/// <returns>A list of TNEFAttachment</returns>
		public ArrayList Attachments()
		{
			return attachments;
		}

		/// <summary>
		/// Writes every attached file into a directory
		/// </summary>
		/// <param name="directory">The directory, with or without a trailing separator</param>
		public void SaveAttachments(string directory)
		{
			directory = directory.TrimEnd('\\', '/');
			foreach(TNEFAttachment att in attachments)
			{
				string fileName = Path.Combine(directory, att.FileName);
				Log("saving " + fileName);
				FileStream stream = File.Create(fileName);
				stream.Write(att.FileContent, 0, att.FileContent.Length);
				stream.Close();
			}
		}

		private void MessageAttribute(int id, byte[] value)
		{
			switch(id)
			{
				case ATT_OEM_CODEPAGE:
					if(value.Length >= 4)
					{
						try
						{
							encoding = Encoding.GetEncoding(BitConverter.ToInt32(value, 0));
						}
						catch
						{
							encoding = Encoding.Default;
						}
					}
					break;
				case ATT_SUBJECT:
					subject = GetString(value, 0, value.Length, encoding);
					break;
			}
		}

		private void AttachmentAttribute(int id, byte[] value)
		{
			// attAttachRenddata starts every attachment
			if(id == ATT_ATTACH_REND_DATA || current == null)
			{
				current = new TNEFAttachment();
				attachments.Add(current);
			}

			switch(id)
			{
				case ATT_ATTACH_TITLE:
					// the title is the short name; a long name from the properties wins
					if(current.FileName == "")
					{
						current.FileName = GetString(value, 0, value.Length, encoding);
					}
					break;
				case ATT_ATTACH_DATA:
					current.FileContent = value;
					current.FileLength = value.Length;
					break;
				case ATT_ATTACHMENT:
					ReadProperties(value);
					break;
			}
		}

		// The MAPI properties of an attachment: count (4), then each property: type (2), id (2),
		// a name for named properties, and its value(s), each padded to 4 bytes.
		private void ReadProperties(byte[] props)
		{
			if(props.Length < 4)
			{
				return;
			}
			int p = 0;
			int count = BitConverter.ToInt32(props, p);
			p += 4;
			for(int i = 0; i < count; i++)
			{
				if(p + 4 > props.Length)
				{
					return;
				}
				int type = BitConverter.ToUInt16(props, p);
				int id = BitConverter.ToUInt16(props, p + 2);
				p += 4;

				if(id >= 0x8000)
				{
					// named property: GUID (16), kind (4), then an id (4) or a name (length, UTF-16)
					if(p + 24 > props.Length)
					{
						return;
					}
					int kind = BitConverter.ToInt32(props, p + 16);
					p += 20;
					if(kind == 0)
					{
						p += 4;
					}
					else
					{
						p += 4 + Pad4(BitConverter.ToInt32(props, p));
					}
				}

				int baseType = type & ~PT_MV_FLAG;
				bool variable = baseType == PT_STRING8 || baseType == PT_UNICODE
					|| baseType == PT_BINARY || baseType == PT_OBJECT;
				int values = 1;
				if((type & PT_MV_FLAG) != 0 || variable)
				{
					if(p + 4 > props.Length)
					{
						return;
					}
					values = BitConverter.ToInt32(props, p);
					p += 4;
				}

				for(int v = 0; v < values; v++)
				{
					if(variable)
					{
						if(p + 4 > props.Length)
						{
							return;
						}
						int length = BitConverter.ToInt32(props, p);
						p += 4;
						if(length < 0 || p + length > props.Length)
						{
							return;
						}
						if(v == 0)
						{
							Property(id, baseType, props, p, length);
						}
						p += Pad4(length);
					}
					else
					{
						int size = FixedSize(baseType);
						if(size < 0)
						{
							Log("unknown property type 0x" + baseType.ToString("X4"));
							return;
						}
						p += size;
					}
				}
			}
		}

		private void Property(int id, int type, byte[] props, int start, int length)
		{
			switch(id)
			{
				case PR_ATTACH_LONG_FILENAME:
					if(type == PT_STRING8 || type == PT_UNICODE)
					{
						string name = GetString(props, start, length, type == PT_UNICODE ? Encoding.Unicode : encoding);
						if(name != "")
						{
							current.FileName = name;
						}
					}
					break;
				case PR_ATTACH_FILENAME:
					if((type == PT_STRING8 || type == PT_UNICODE) && current.FileName == "")
					{
						current.FileName = GetString(props, start, length, type == PT_UNICODE ? Encoding.Unicode : encoding);
					}
					break;
				case PR_ATTACH_DATA_BIN:
					// an attached file kept only among the properties
					if(type == PT_BINARY && current.FileContent == null)
					{
						byte[] content = new byte[length];
						Array.Copy(props, start, content, 0, length);
						current.FileContent = content;
						current.FileLength = length;
					}
					break;
			}
		}

		private static int FixedSize(int type)
		{
			switch(type)
			{
				case 0x0001: // PT_NULL
				case 0x0002: // PT_I2, padded
				case 0x0003: // PT_LONG
				case 0x0004: // PT_R4
				case 0x000A: // PT_ERROR
				case 0x000B: // PT_BOOLEAN, padded
					return 4;
				case 0x0005: // PT_DOUBLE
				case 0x0006: // PT_CURRENCY
				case 0x0007: // PT_APPTIME
				case 0x0014: // PT_I8
				case 0x0040: // PT_SYSTIME
					return 8;
				case 0x0048: // PT_CLSID
					return 16;
			}
			return -1;
		}

		private static int Pad4(int length)
		{
			return (length + 3) & ~3;
		}

		private static int Checksum(byte[] value)
		{
			int sum = 0;
			foreach(byte b in value)
			{
				sum += b;
			}
			return sum & 0xFFFF;
		}

		private static string GetString(byte[] buffer, int start, int length, Encoding enc)
		{
			return enc.GetString(buffer, start, length).TrimEnd('\0');
		}

		private void Log(string text)
		{
			if(verbose)
			{
				Utility.LogError("TNEF: " + text);
			}
		}
	}
}
