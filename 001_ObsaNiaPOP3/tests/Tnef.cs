using System.IO;
using System.Text;

namespace ObsaNia.POP3.Tests
{
	/// <summary>
	/// Writes a small TNEF stream (winmail.dat) the way a mail client does, for the tests' messages.
	/// </summary>
	internal static class Tnef
	{
		/// <summary>
		/// One file with its data in attAttachData, a short title and a long name among the
		/// properties; a second file whose data is only the PR_ATTACH_DATA_BIN property.
		/// </summary>
		public static byte[] Winmail(string subject, string title, string longName, byte[] content,
			string secondName, byte[] secondContent)
		{
			var ms = new MemoryStream();
			var w = new BinaryWriter(ms);
			w.Write(0x223E9F78u);
			w.Write((ushort)0x0001);
			Attribute(w, 1, 0x00089006, new byte[] { 0, 0, 1, 0 });              // attTnefVersion
			Attribute(w, 1, 0x00069007, new byte[] { 0xE4, 0x04, 0, 0, 0, 0, 0, 0 }); // attOemCodepage 1252
			Attribute(w, 1, 0x00078008, Encoding.ASCII.GetBytes("IPM.Microsoft Mail.Note\0"));
			Attribute(w, 1, 0x00018004, Encoding.ASCII.GetBytes(subject + "\0")); // attSubject

			Attribute(w, 2, 0x00069002, new byte[14]);                            // attAttachRenddata
			Attribute(w, 2, 0x00018010, Encoding.ASCII.GetBytes(title + "\0"));  // attAttachTitle
			Attribute(w, 2, 0x0006800F, content);                                 // attAttachData
			Attribute(w, 2, 0x00069005, Properties(                               // attAttachment
				Property(0x0003, 0x0E21, new byte[] { 1, 0, 0, 0 }),             // PR_ATTACH_NUM
				Property(0x001F, 0x3707, Encoding.Unicode.GetBytes(longName + "\0")))); // PR_ATTACH_LONG_FILENAME

			Attribute(w, 2, 0x00069002, new byte[14]);
			Attribute(w, 2, 0x00069005, Properties(
				Property(0x001E, 0x3704, Encoding.ASCII.GetBytes(secondName + "\0")), // PR_ATTACH_FILENAME
				Property(0x0102, 0x3701, secondContent)));                        // PR_ATTACH_DATA_BIN
			w.Flush();
			return ms.ToArray();
		}

		private static void Attribute(BinaryWriter w, byte level, uint tag, byte[] data)
		{
			int sum = 0;
			foreach(byte b in data)
				sum += b;
			w.Write(level);
			w.Write(tag);
			w.Write(data.Length);
			w.Write(data);
			w.Write((ushort)(sum & 0xFFFF));
		}

		private static byte[] Properties(params byte[][] props)
		{
			var ms = new MemoryStream();
			var w = new BinaryWriter(ms);
			w.Write(props.Length);
			foreach(byte[] p in props)
				w.Write(p);
			w.Flush();
			return ms.ToArray();
		}

		// type, id, then a fixed 4-byte value, or a count of 1, the length and the padded data
		private static byte[] Property(ushort type, ushort id, byte[] value)
		{
			var ms = new MemoryStream();
			var w = new BinaryWriter(ms);
			w.Write(type);
			w.Write(id);
			if(type == 0x001E || type == 0x001F || type == 0x0102)
			{
				w.Write(1);
				w.Write(value.Length);
				w.Write(value);
				w.Write(new byte[(4 - value.Length % 4) % 4]);
			}
			else
				w.Write(value);
			w.Flush();
			return ms.ToArray();
		}
	}
}
