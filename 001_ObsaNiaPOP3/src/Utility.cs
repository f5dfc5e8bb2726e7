using System;
using System.IO;

namespace ObsaNia.POP3
{
    using System;
	using System.IO;

	/// <summary>
	/// A set of utility functions.
	/// </summary>
	internal class Utility
	{
		
		private static bool debug = false;
		private static string path = "norvatec.pop3.log";
		
		/// <summary>
		/// Class constructor
	    /// </summary>
		public Utility()
		{
		}

		/// <summary>
		/// Writes the specified text to a log file.
		/// </summary>
		/// <param name="strText">The text to write.</param>
		internal static void LogError(string strText) 
		{
			// Logging runs only when debug is true. The relative path resolves against the
			// process's current directory.
			if (debug)
			{
				FileInfo fi = null;
				FileStream fs = null;
				StreamWriter sw = null;
				
				try 
				{									
					fi = new FileInfo(path);															
					// AppendText creates the file when it is missing and appends otherwise.
					sw = fi.AppendText();										
					sw.WriteLine(DateTime.Now);
					sw.WriteLine(strText);
					sw.WriteLine("\r\n");
					sw.Flush();	
				}
				finally 
				{
					if (sw != null) 
					{
						sw.Close();
						sw = null;
					}

					if (fs != null) 
					{
						fs.Close();
						fs = null;
					}
				}
			}
		}
	}
}
