using System;
using System.Collections;
using System.Text.RegularExpressions;

namespace ObsaNia.POP3
{
	/// <summary>
	/// UueFile holds file information and its contents
	/// </summary>
	internal class UueFile
	{
		public string FileName;
		public string FilePermissions;
		public byte[] Data; 
		public int Start, End;
	}

	/// <summary>
	/// Uue is a Uuencode Format decoder decoder.
	/// </summary>	
	internal class Uue
	{
		#region Uncode maps
		private static int DecodeLine(byte[] dataTo, int startTo, string dataFrom, int startFrom) 
		{
			if(startFrom < 0 || startFrom >= dataFrom.Length)
			{
				return 0;
			}

			//get byte count
			int countOut = dataFrom[startFrom] - 0x20;
			if(countOut < 0)
			{
				countOut = 0;
			}
			int inChar = startFrom+1;
			int outByte = startTo;
			for(; outByte < startTo+countOut; ) 
			{
				//stop when the line or the output buffer is shorter than the count says
				if(inChar + 3 >= dataFrom.Length || outByte < 0 || outByte + 2 >= dataTo.Length)
				{
					break;
				}

				//get input bytes
				byte char1 = (byte)(dataFrom[inChar + 0] - 0x20);
				byte char2 = (byte)(dataFrom[inChar + 1] - 0x20);
				byte char3 = (byte)(dataFrom[inChar + 2] - 0x20);
				byte char4 = (byte)(dataFrom[inChar + 3] - 0x20);
					
				//set unecoded output bytes
				byte byte1 = (byte) ((char1 << 2) |((char2 & 0x30) >> 4));
				byte byte2 = (byte) (((char2 & 0xF) << 4) |((char3 & 0x3C) >> 2));
				byte byte3 = (byte) (((char3 & 0x3) << 6) | (char4 & 0x3F));

				dataTo[outByte + 0] = byte1;
				dataTo[outByte + 1] = byte2;
				dataTo[outByte + 2] = byte3;

				//increase pointers
				outByte += 3;
				inChar += 4;
			}
			if(outByte - startTo < countOut)
			{
				countOut = outByte - startTo;
			}
			//return bytes in decoded line
			return countOut;
		}

		/// <summary>
		/// Decodes a chunk of Uuencoded data
		/// </summary>
		/// <param name="s">Uuencoded data</param>
		/// <param name="start">Start position</param>
		/// <param name="end">End position</param>
		/// <param name="newLine">New line marker (default = string CR & LN bytes)</param>
		/// <returns>Decoded data.</returns>
		public static byte[] Decode(string s, int start, int end, string newLine) 
		{
			//we don't know output length
			byte[] buf = new byte[s.Length];

			//counters
			int decodedLength;
			int bufPos = 0;
			int current = start;
			for(;;) 
			{
				decodedLength = DecodeLine(
					buf, 
					bufPos, 
					s, 
					current); 
				bufPos += decodedLength;

				current = s.IndexOf(newLine , current);
				if(current == -1 || current+2 >= end) 
				{
					break;
				}
				current += newLine.Length;
			}

			//copy decoded data
			byte[] outBuf = new byte[bufPos];
			Array.Copy(buf, 0, outBuf, 0, bufPos);
			return outBuf;
		}
		#endregion

		private static int GetDataEnd(string s, int dataStart) 
		{
			//find end of data, next line with "`" or "'" and CRLF
			int end = s.IndexOf("\r\n`\r\n", dataStart);

			//if nothing found, try to search for "'", because some encoders use this method
			if(end == -1)
			{
				end = s.IndexOf("\r\n'\r\n", dataStart);
			}

			if(end != -1) 
			{
				end += 2;
			}
			return end;
		}

		/// <summary>
		/// Decodes uuencoded data.
		/// </summary>
		/// <param name="s">Encoded buffer</param>
		/// <returns>Decoded data.</returns>
		public static byte[] Decode(string s) 
		{
			//find end of data, next line with `
			int end = GetDataEnd(s, 0);
			
			//if no ending found, we can use whole string (error in data?)
			if(end == -1) { end = s.Length; }

			return Decode(s, 0, end, "\r\n");
		}

		/// <summary>
		/// Decodes uuencoded data (encoded with uuencode application)
		/// </summary>
		/// <param name="s">Data to decode.</param>
		/// <returns>ArrayList with all UueFiles inside.</returns>
		public static ArrayList GetAllFiles(string s) 
		{
			ArrayList filesList = new ArrayList();

			//starts with "begin ddd" where (d=[0..9])
			Regex fileMatch = new Regex("^begin \\d\\d\\d $");

			int start = 0;
			for(;;) 
			{
				if(start + 10 < s.Length)
				{
					string tmpLine = s.Substring(start, 10);

					if(fileMatch.IsMatch(tmpLine)) 
					{
						//find first \n = data start
						int dataStart = s.IndexOf("\r\n" , start) + 2;

						int dataEnd = GetDataEnd(s, dataStart);
						if(dataEnd == -1)
						{
							break;
						}

						UueFile uf = new UueFile();
					
						uf.FilePermissions = s.Substring(start+6, 3);
						uf.FileName = s.Substring(start+10, dataStart-start-12); 
							
						uf.Data = Decode(s, dataStart , dataEnd, "\r\n");
						filesList.Add(uf);
					
						uf.Start = start;
						uf.End = dataEnd + 3 + 2;

						start = dataEnd + 3;
					}
				}

				start = s.IndexOf("\r\n", start);
				if(start == -1)
				{
					break;
				}
				start += 2;
			}
			return filesList;
		}
	}
}
