using System;
using System.Text.RegularExpressions;
using System.Collections;
using System.Security.Cryptography;
using System.Text;

namespace ObsaNia.POP3
{
	internal class Utils
	{
		public Utils()
		{
		}

		public static string GetTextMessage(string sBuffer, string contentTransferEncoding, string charset)
		{
			try 
			{
				int startPos = sBuffer.IndexOf("\r\n\r\n") + 4; 
				int endPos = sBuffer.LastIndexOf("\r\n.\r\n");

				if(contentTransferEncoding.IndexOf("8bit") != -1)
				{					
					return Utils.ReDo(sBuffer.Substring(startPos, endPos - startPos), charset);
				} 
				else
				{
					return sBuffer.Substring(startPos, endPos - startPos);
				}				
			}
			catch
			{
				return "";
			}
		}

		//Make broken a broken string original
		public static string ReDo(string data, string charset)
		{

				byte[] tmp;
				try
				{
					//Try 8bit
					tmp = System.Text.Encoding.GetEncoding(charset).GetBytes(data);
					return new string(System.Text.Encoding.GetEncoding(charset).GetChars(tmp));
				}
				catch(System.ArgumentException)
				{
					try
					{
						tmp = System.Text.Encoding.Default.GetBytes(data);
						return new string(System.Text.Encoding.Default.GetChars(tmp));
					}
					catch
					{
						return "";
					}
				}
		}

		//Convert a 7bit string to a byte array
		public static Byte[] GetByteArray(string sString, string charset)
		{
			string buf = sString;
			string[] lines = buf.Split(new char[] {'\n'});

			ArrayList tmpBA = new ArrayList();

			//Convert each character in our 7bit string to a byte
			//Then add it to our byte array
			for(int i = 0;i < lines.Length;i++)
			{
				char[] charr = lines[i].ToCharArray();
				for(int j = 0;j < charr.Length;j++)
				{
					if(charr[j] == '=')
					{
						j++;
						if(charr[j] != '\r')
						{
							string str = new string(charr, j, 2);
							try
							{
								tmpBA.Add(Convert.ToByte(str, 16));
							}
							catch(FormatException)
							{
								//We have an invalid char here
								//It sometimes occurs in qp encoded messages (e.g.: '='-char will not be encoded properly)
								//We replace it with the '='-char
								str = "3D";
								j-=2;
								tmpBA.Add(Convert.ToByte(str, 16));
							}				
						}
						j++;
					}
					else 
					{
						tmpBA.Add(Convert.ToByte(charr[j]));
					}				
				}
				//Put back the line break taken by Split, unless the line ends in a soft break
				if(i < lines.Length - 1 && !lines[i].EndsWith("=\r"))
				{
					tmpBA.Add(Convert.ToByte('\n'));
				}
			}

			//Create a new array of bytes to return for output
			try
			{
				Byte[] BA = new Byte[tmpBA.Count];
				tmpBA.CopyTo(BA);	
				return BA;
			}
			catch(Exception)
			{
				return null;
			}
		}

		/// <summary>
		/// Used to parse basic email textual header where header looks like this:
		/// Subject: body
		/// </summary>
		/// <param name="sKey">Header name</param>
		/// <param name="data">Mime message</param>
		/// <returns>result</returns>
		public static string GetValueOfHeaderEx(string sKey, string data)
		{
			Regex re = new Regex(@"\r\n" + sKey + @"(?<value>[^:]*)", 
				RegexOptions.Multiline | RegexOptions.IgnoreCase | RegexOptions.Compiled);
			for(Match m = re.Match(data); m.Success; m = m.NextMatch())
			{
				String res = m.Groups["value"].ToString().Trim();
				if(res.IndexOf("\r\n") != -1)
				{
					res = res.Substring(0, res.LastIndexOf("\r\n"));
				}

				return Decode(res.Replace("\r", ""));
			}
			return @"";
		}

		public static string ParseHeader(string headerName, string mimeMessage)
		{
			if(string.IsNullOrEmpty(mimeMessage) == false && string.IsNullOrEmpty(headerName) == false)
			{
			Regex regex = new Regex(headerName + @":\s+(?<HeaderValue>[^\r\n]*([\r\n]+[\t\x20]+[^\r\n]+)*)",
									RegexOptions.IgnoreCase | RegexOptions.ExplicitCapture | RegexOptions.Compiled);
			Match match = regex.Match(mimeMessage);
				if(match.Groups["HeaderValue"] != null)
				{
					return Decode(match.Groups["HeaderValue"].Value.Trim());
				}
			}
			
			return @"";
		}

		/// <summary>
		/// Buggy function I think. It cannot be used in all circumstances. There is a better approach need to be implemented: GetValueOfHeaderEx
		/// </summary>
		/// <param name="sKey"></param>
		/// <param name="sBuffer"></param>
		/// <returns></returns>
		public static string GetValueOfHeader(string sKey, string sBuffer)
		{
			sKey = sKey.ToLower();
			int startPos = 0, endPos = 0;

			startPos = sBuffer.ToLower().IndexOf(sKey);
			if(startPos == -1) 
			{
				return "";
			}
				
			startPos = sBuffer.IndexOf(' ', startPos);
			if(startPos == -1)
			{
				return "";
			}

			if(startPos >= 0)
			{
				endPos = sBuffer.IndexOf("\r\n", startPos);
				if(endPos < 1)
				{
					return "";
				}

				string input = Decode(sBuffer.Substring(startPos + 1, endPos - startPos - 1).Trim());
				
				if(sKey == "to: " || sKey == "cc: ")
				{
					string value;
					Regex r = new Regex(@"\r\n" + sKey + @"(?<value>.*)\s*\r\n",                 
						RegexOptions.Compiled | 
						RegexOptions.IgnoreCase
						);
				
					for (Match m = r.Match(sBuffer); m.Success; m = m.NextMatch()) 
					{
						value = m.Groups["value"].ToString().Trim();
						return Decode(value);
					}
				}

				return input;
			}

			return "";	
		}		

		public static string[] GetValueOfHeaderArr(string sKey, string mimeMessage)
		{
			ArrayList arr = new ArrayList();
			Regex regex = new Regex(sKey + @":\s+(?<HeaderValue>[^\r\n]*([\r\n]+[\t\x20]+[^\r\n]+)*)",
									RegexOptions.IgnoreCase | RegexOptions.ExplicitCapture | RegexOptions.Compiled);
			Match match;
			for(match = regex.Match(mimeMessage); match.Success; match = match.NextMatch())
			{
				arr.Add(Decode(match.Groups["HeaderValue"].ToString().Trim()));
			}

			return (String[]) arr.ToArray(typeof(string));
		}

		//Extracts a value of a specified key which there may be a space or : after it.
		//It is being used in header lines like this: content-type: text/plain; charset=utf-8
		public static string GetRegExValue(string sKey, string data)
		{
			Regex re = new Regex(@"\r\n" + sKey + @"(?<value>[^;\s\r\n]+)", 
				RegexOptions.Compiled | 
				RegexOptions.IgnoreCase);
				
			for (Match m = re.Match(data); m.Success; m = m.NextMatch()) 
			{
				return Decode(m.Groups["value"].ToString().Trim());
			}

			return "";			
		}

		public static string GetPropertyOfHeader(string sProperty, string sBuffer)
		{
			sProperty = sProperty.ToLower();
			int startPos = 0, endPos = 0;

			startPos = sBuffer.ToLower().IndexOf(sProperty);
			if (startPos == -1)
			{
				return "";
			}
				
			startPos = sBuffer.IndexOf('=', startPos);						
			endPos = sBuffer.IndexOf("\r\n", startPos + 1);
			if (endPos == -1 || startPos == -1)
			{
				return "";
			}

			//Search for name and possibly decode it
			string input = Decode(sBuffer.Substring(startPos + 1, endPos - startPos - 1));
			return input.Replace("\"", "");
		}

		/// <summary>
		/// Returns the boundary string
		/// In this case this is <I>charset</I>. But other values can be 
		/// specified
		/// </summary>
		public static string GetIdenticalValueOfHeader(string sKey, string sBuffer)
		{
			Match m = Regex.Match(sBuffer, sKey + "(?<skip>[^\"'\\w-\\+]*)[\"'\\r\\n\\t]?(?<value>[^;\"'\\r\\n]+)",
				RegexOptions.Compiled | RegexOptions.IgnoreCase);

			if (m.Success)
			{
				return Decode(m.Groups["value"].Value);
			}
			else
			{
				return "";
			}
		}

		private static string DecodeIt(string sCharset, string sEncoding, string sEncodedText)
		{
			byte[] data;
			switch(sEncoding.ToUpper())
			{
				case "Q":
					data = GetByteArray(sEncodedText.Replace('_', ' '), sCharset);
					break;
				case "B":
					data = Convert.FromBase64String(sEncodedText);
					break;
				default:
					return sEncodedText;
			}

			string data2;
			try
			{
				data2 = System.Text.Encoding.GetEncoding(sCharset).GetString(data);
			}
			catch(System.ArgumentException)
			{
				try
				{
					data2 = System.Text.Encoding.Default.GetString(data);
				}
				catch
				{
					data2 = "";
				}
			}
			
			return data2;
		}

		#region email header decoders

		/// <summary>
		/// Decodes an email header string if it was encoded
		/// </summary>
		/// <param name="sString">an email header string that may have been encoded</param>
		/// <returns>the decoded string</returns>
		private static string Decode(string sString)
		{
			StringBuilder builder = new StringBuilder();

			Regex r = new Regex(@"(?<unencoded>((?!=\?).)*)?(?:=\?(?<charset>.*?)\?(?<cmd>\w)\?(?<subject>.*?)\?=)?");

			foreach (Match m in r.Matches(sString))
			{
				if(m.Groups["unencoded"].Success)
				{
					builder.Append(m.Groups["unencoded"].Value);
				}

				if(m.Groups["charset"].Success && m.Groups["cmd"].Success && m.Groups["subject"].Success)
				{
					builder.Append(DecodeIt(
						m.Groups["charset"].Value,
						m.Groups["cmd"].Value, 
						m.Groups["subject"].Value));
				}
			}

			return builder.ToString();
		}

		#endregion

		#region APOP approach

		/// <summary>
		/// Hashes a login string (that is supposed to banner timestamp) according to the APOP specifications
		/// </summary>
		/// <param name="login">A login string with the banner timestamp to be MD5 hashed</param>
		/// <returns>MD5 hashed string</returns>
		public static string HashAPOPLogin(string login)
		{
			byte[] bytes = System.Text.Encoding.ASCII.GetBytes(login);
			//Compute MD5 hash
			MD5 md5 = new MD5CryptoServiceProvider();
			byte[] hash = md5.ComputeHash(bytes);
			return BitConverter.ToString(hash).ToLower().Replace("-","");
		}

		#endregion
	}//end of class Utils
}//end of ObsaNia.POP3
