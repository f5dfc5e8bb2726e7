using System;
using System.Net.Sockets;
using System.Security;
using System.Net.Security;
using System.Security.Cryptography;
using System.Text;
using System.IO;


namespace ObsaNia.POP3
{
	/// <summary>
	/// POP3 Class library. Contains POP3 commands supported by MS Exchange POP2P server.
	/// </summary>
	public class POP3 : TcpClient
	{
		private const string CONST_PLUS_OK = "+OK";	// Const: PLUS_OK
		private const int BUF_LENGTH = 1024;		// Const: Length of the buffer when read incoming stream
		// INPUT 
		private string _server;	// input server to connect
		private int _port;		// input port to connect
		private string _user;	// input user name
		private string _password;	// input password

		// POP3 Server info
		private string _response = "";		// response from server to process
		private string _APOPTimestamp = "";		// APOP timestamp from the server greeting
		private string _lastError = "";		// last error message if any from the server

		// POP3 Server info
		private bool _isAPOPSupported;		// if apop is supported
		private int _totalMailCount;		// total email count on the server
		private long _inboxSize;			// number of octets (bytes) used on the server
		
		private StreamReader sr;			// TCP Stream reader
		private StreamWriter sw;			// TCP Stream writer
		private SslStream _sslStream;		// SSL Stream contains all POP data

		// POP3 server settings
		private bool _useSSL = false;		// Use SSL or not
		private string _lastServerHostName;	// Last server host name (used for AUTHENTICATE SSL)

		private bool _manualDotStuffing;

		/// <summary>
		/// Do not remove dot stuffing. Use this property for the manual removing of the double dot (".") at the beginning of the line
		/// </summary>
		public bool ManualDotStuffing
		{
			set { _manualDotStuffing = value; }
		}

		/// <summary>
		/// If APOP protocol support available
		/// </summary>
		public bool IsAPOPSupported
		{
			get { return _isAPOPSupported;}
		}

		/// <summary>
		/// Number of messages in the mailbox
		/// </summary>
		public int TotalMailCount
		{
			get { return _totalMailCount;}
		}
		/// <summary>
		/// Size of the mailbox in bytes
		/// </summary>
		public long InboxSize
		{
			get { return _inboxSize;}
		}
		/// <summary>
		/// Use SSL or not
		/// </summary>
		public bool UseSSL
		{
			set { _useSSL = value;}
		}
		/// <summary>
		/// Last error occured. 
		/// </summary>
		public string LastError
		{
			get { return _lastError;}
		}

		/// <summary>
		/// Constructor. Set the parameters to connect and login the POP3 server
		/// </summary>
		/// <param name="server">POP3 server to connect</param>
		/// <param name="port">POP3 server port number</param>
		/// <param name="username">Username</param>
		/// <param name="password">Password</param>
		public POP3(string server, int port, string username, string password)
		{
			License.Evaluate();
			_server = server;
			_port = port;
			_user = username;
			_password = password;
		}

		/// <summary>
		/// Constructor. Set the parameters to connect and login the POP3 using STANDART POP3 port (110). 
		/// </summary>
		/// <param name="server">POP3 server to connect</param>
		/// <param name="username">Username</param>
		/// <param name="password">Password</param>
		public POP3(string server, string username, string password) : this(server, 110, username, password)
		{	}

		/// <summary>
		/// connect POP3 server
		/// </summary>
		/// <returns>sucessfully connected or not</returns>
		public bool Connect()
		{
			try
			{
				if(_useSSL)
				{	// if the port number is ordinary then change it to SSL port (995)
					if(_port == 110)
						_port = 995;
					// try to connect POP server via SSL
					connect(_server, _port, true);
				}
				else
				{	// try to connect the POP3 server using plan text mode
					connect(_server, _port, false);
				}
				return true;   
			} 
			catch(Exception ex)
			{	// if an error occured
				// Connection errors become a false result, with the message kept in LastError.
				_lastError = ex.Message;
				return false;
			}
		}


		/// <summary>
		/// Send USER login command and PASS password command
		/// </summary>
		/// <returns>Sucessfully logged in or not</returns>
		public bool Login()
		{
			//send USER login command
			internalSend("USER " + _user);
			//read a response from POP3 server
			string buffer = GetLine();
			// if response start is negative then login is invalid
			if(buffer.StartsWith("-ERR"))
			{	// update the last error value
				_lastError = buffer.Replace("-ERR ","");
				return false;
			}
			// send PASS login command
			internalSend("PASS " + _password);
			// read a response
			buffer = GetLine();
			// if response start is negative then login is invalid
			if(buffer.StartsWith("-ERR"))
			{
				// When the password is refused and the user name has "@" after its first
				// character, the whole USER/PASS pair is retried without the domain, so "jo@host"
				// becomes "jo".
				if(_user.IndexOf("@") > 0)
				{					
					internalSend("USER " + _user.Remove(_user.IndexOf("@")));
					//read a response from POP3 server
					buffer = GetLine();
					// if response start is negative then login is invalid
					if(buffer.StartsWith("-ERR"))
					{	// update the last error value
						_lastError = buffer.Replace("-ERR ", "");
						return false;
					}
					// send PASS login command
					internalSend("PASS " + _password);
					// read a response
					buffer = GetLine();
					// if response start is negative then login is invalid
					if(buffer.StartsWith("-ERR"))
					{
						// update the last error value
						_lastError = buffer.Replace("-ERR ", "");
						return false;
					}					
					return true;
				}
				else
				{
				// update the last error value
				_lastError = buffer.Replace("-ERR ", "");
				return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Send APOP secure login command
		/// </summary>
		/// <returns>Successfully logged in or note</returns>
		public bool SecureLogin()
		{
			// send APOP command to server
			internalSend("APOP " + _user + " " + Utils.HashAPOPLogin(_APOPTimestamp + _password));
			// get a responce
			string buffer = GetLine();
			// The digest is built from _APOPTimestamp, which stays empty when the greeting had no <...>
			// timestamp, so check IsAPOPSupported before calling this.
			if(buffer.StartsWith("-ERR"))
			{
				if(_user.IndexOf("@") > 0)
				{									
					internalSend("APOP " + _user.Remove(_user.IndexOf("@")) + " " + Utils.HashAPOPLogin(_APOPTimestamp + _password));
					// get a responce
					buffer = GetLine();

					if(buffer.StartsWith("-ERR"))
					{
						// update the last error value
						_lastError = buffer.Replace("-ERR ", "");
						return false;
					}
					return true;
				}
				else
				{				
				// update the last error value
				_lastError = buffer.Replace("-ERR ", "");
				return false;
				}
			}
			// A reply that is neither -ERR nor +OK counts as failure and leaves LastError
			// unchanged.
			if (buffer.StartsWith(CONST_PLUS_OK))
				return true;
			return false;
		}

		/// <summary>
		/// Query the server for the total number of messages and the total inbox size
		/// </summary>
		public void QueryServer()
		{
			internalSend("STAT");
			// parse a response into _totalMailCount and __inboxsize
			// part 1
			_response = GetLine();
			try
			{
				// A STAT reply "+OK 2 320" splits into "+OK", "2" and "320": field 1 is the count
				// and field 2 the size in octets.
				_totalMailCount = int.Parse(_response.Split(' ')[1]);
				_inboxSize = long.Parse(_response.Split(' ')[2].Replace("\r", "").Replace("\n",""));
			}
			catch
			{
				// If the count parsed but the size did not, the size keeps its previous value.
				if(_totalMailCount > 0)
					return;

				// Fallback takes the text between the first and second space, so "+OK 5 x" gives
				// "5"; it throws when there is no second space.
				_response = _response.Substring(_response.IndexOf(" ") + 1);
				_response = _response.Substring(0, _response.IndexOf(" ")).Trim();

				_totalMailCount = int.Parse(_response);
			}
		}

		/// <summary>
		/// Delete the message by its number
		/// </summary>
		/// <param name="messageNumber">Message number</param>
		public void DeleteMessage(int messageNumber)
		{
			internalSend("DELE " + messageNumber.ToString());
			GetLine();
		}

		/// <summary>
		/// No operation.
		/// </summary>
		/// <returns>no operation response</returns>
		public string Noop()
		{
			internalSend("NOOP");
			return GetLine();
		}

		/// <summary>
		/// Get a unique (string) id of the specified message
		/// </summary>
		/// <param name="messageNumber">Message number</param>
		/// <returns>Unique id number</returns>
		/// <remarks>
		/// If you try to receive a Unique id number of ALL messages with the specified number = -1 AND SERVER DOES NOT SUPPORT IT, an exception will be occured!
		/// </remarks>
		public string GetMessageID(int messageNumber)
		{
			// -1 returns the whole UIDL listing raw, including its status line and the final "."
			// line.
			if(messageNumber == -1)
			{
				internalSend("UIDL");
				return GetData();
			}
			internalSend("UIDL " + messageNumber.ToString());
			_response = GetLine();
			try
			{
				if(_response.StartsWith("-ERR"))
					return _response;
				// A reply "+OK 3 abc" gives "abc". Failures return text starting with "-ERR"
				// instead of throwing, so callers must test that prefix.
				return _response.Split(' ')[2];
			}
			catch (Exception e)
			{
				return "-ERR " + e.Message + ", " + _response;
			}
			
		}
		/// <summary>
		/// Get the message
		/// </summary>
		/// <param name="messageNumber">Message number</param>
		/// <param name="onlyHeaders">Get only the header</param>
		/// <returns>Message</returns>
		public EmailMessage GetMessage(int messageNumber, bool onlyHeaders)
		{
			long size = 0;
			if(onlyHeaders)
			{
				try
				{ 
					// get size
					internalSend("LIST " + messageNumber.ToString());
					_response = GetLine();
					// A LIST reply "+OK 3 1200" gives 1200. Any failure leaves size 0, which
					// EmailMessage then replaces with the buffer length.
					size = long.Parse(_response.Split(' ')[2].Replace("\r","").Replace("\n",""));
				}
				catch
				{
				}

				// get header
				internalSend("TOP " + messageNumber.ToString() + " 0");
				// TOP with 0 lines returns the headers only.
				_response = GetData();
			}
			else
			{	// get the whole message
				internalSend("RETR " + messageNumber.ToString());
				_response = GetData();
				// get size from responce
				try
				{
					int i = -1;
					// "bytes will follow" counts only within the first 100 characters; otherwise
					// the size is taken before " octets", so "+OK 1200 octets" gives 1200.
					i = _response.IndexOf(" bytes will follow");
					if(i > 0 && i < 100)
						size = long.Parse(_response.Substring(0, i).Split(' ')[1]);
					else
						size = long.Parse(_response.Substring(0, _response.IndexOf(" octets\r\n")).Split(' ')[1]);
				}
				catch
				{
				}
			}
			// Substring(3) drops "+OK"; the rest of the status line and the final "." line go to
			// EmailMessage.
			return new EmailMessage(_response.Substring(3), onlyHeaders, size);
		}
		/// <summary>
		/// Reset flags for the deleted message. If DeleteMessage method have not used, nothing happens
		/// </summary>
		/// <returns>Sucessfully reseted or not</returns>
		public bool Reset()
		{
			internalSend("RSET");
			string buffer = GetLine();
			if(buffer.StartsWith(CONST_PLUS_OK))
				return true;
			return false;
		}
		/// <summary>
		/// Send QUIT command to POP3 server
		/// </summary>
		public void Close()
		{
			internalSend("QUIT");
			GetLine();
		}

		#region PRIVATE

		/// <summary>
		/// Determine, does the end of the string match another string or not
		/// </summary>
		/// <param name="_b">main string</param>
		/// <param name="_s">string to compare</param>
		/// <returns>Match</returns>
		private static bool isEndWith(StringBuilder _b, string _s)
		{
			int _blen = _b.Length;
			int _slen = _s.Length;

			// Compares from the last character backwards; a builder shorter than the string never
			// matches.
			if(_blen < _slen)
				return false;
			for(int i = 0; i < _slen; i++)
			{
				if(_s[_slen - i - 1] != _b[_blen - i - 1])
					return false;
			}
			return true;
		}
		/// <summary>
		/// Try to connect POP server
		/// </summary>
		/// <param name="server">Name of the server (FQDN or IP)</param>
		/// <param name="port">Port number</param>
		/// <param name="secure">Secure connection or not.</param>
		private void connect(System.String server, int port, bool secure)
		{			
			try
			{
				_lastServerHostName = server;
				Connect(server, port);
				if(secure)
				{
					// The handshake must finish before StreamsInit, because once _sslStream is set
					// GetStream returns it and the greeting is read through it.
					SetSSL(server);
				}
				StreamsInit();
			}
			catch(Exception e)
			{
				throw new Exception(e.Message);
			}
		}

		/// <summary>
		/// Return SSL connection stream
		/// </summary>
		/// <param name="s">POP server name</param>
		private void SetSSL(System.String s)
		{
			// With false, closing the SslStream also closes the network stream.
			// AuthenticateAsClient checks the certificate against this host name and throws on
			// failure, so Connect returns false.
			_sslStream = new SslStream(GetStream(), false);
			_sslStream.AuthenticateAsClient(s);
		}

		/// <summary>
		/// SSL or ordinary socket connection. Returns NetworkStream or sslStream
		/// </summary>
		private void StreamsInit()
		{
			sr = new StreamReader(GetStream());
			sw = new StreamWriter(GetStream());
			
			// get the hash id if APOP is supported by server
			string buffer = GetLine();
			// get hash
			if(buffer.IndexOf("<") > -1 && buffer.IndexOf(">") > -1)
			{
				// The last <...> pair is kept with its brackets, which are part of the text hashed
				// for APOP; "+OK hi <a@b>" gives "<a@b>".
				_APOPTimestamp = buffer.Substring(buffer.LastIndexOf("<"), buffer.LastIndexOf(">") - buffer.LastIndexOf("<") + 1);
			}

			_isAPOPSupported = _APOPTimestamp.Length > 0;
		}

		/// <summary>
		/// Get the incoming stream (NetworkStream or SSLStream)
		/// </summary>
		/// <returns>Stream</returns>
		private Stream GetStream()
		{
			// Until SetSSL runs, _sslStream is null and the plain network stream is used.
			if(_sslStream == null)
				return base.GetStream();
			return _sslStream;
		}

		/// <summary>
		/// Get a single one line desponce
		/// </summary>
		/// <returns>One line responce</returns>
		private string GetLine()
		{
			return sr.ReadLine();
		}
		/// <summary>
		/// Send a command.
		/// </summary>
		/// <param name="command">Command string</param>
		private void internalSend(System.String command)
		{
			// Flush sends each command at once, so the next read sees its reply.
			sw.WriteLine(command);
			sw.Flush();
		}

		/// <summary>
		/// Get a multilinked responce, ending by "."
		/// </summary>
		/// <returns>Multilinked responce</returns>
		private string GetData()
		{
			string buffer;
			StringBuilder sb = new StringBuilder();
			int count = 0;
			bool last;
			do
			{
				buffer = sr.ReadLine();
				if(buffer == null)
				{
					// A null line means the connection ended before the terminating "." line.
					throw new Exception("Response from server is negative");
				}
				// A single -ERR status line has no "." terminator after it.
				if(sb.Length == 0 && buffer.StartsWith("-ERR"))
				{
					_lastError = buffer.Replace("-ERR ", "");
					throw new Exception(_lastError);
				}
				last = (buffer == ".");
				// Unless ManualDotStuffing is set, one leading "." is removed from every line
				// except the terminator, so "..x" becomes ".x".
				if(!_manualDotStuffing)
					if(buffer.StartsWith(".") && !last)
						buffer = buffer.Substring(1);
				sb.Append(buffer);
				sb.Append("\r\n");
				count += buffer.Length;
				if(count >= BUF_LENGTH)
				{
					count = 0;
				}
			}while(!last);
			return sb.ToString();
		}
		#endregion
	}
}
