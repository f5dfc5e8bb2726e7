using System;
using System.IO;
using System.Text;
using System.Reflection;
using System.Security.Cryptography;

namespace ObsaNia.POP3
{
	/// <summary>
	/// Represents the License info.
	/// </summary>
	public class License
	{
		/// <summary>
		/// Thrown when a invalid license key or a invalid operation with license is operated.
		/// </summary>
		public class LicenseException : ApplicationException
		{
			internal LicenseException(string message) : base(message) {}
		}
		private License() {}
	
		private static readonly string MSG_LICENSE_KEY_NOT_SPECIFIED = "The license key does not specified.";
		private static readonly string MSG_LICENSE_EXPIRED = "The license has expired or specified operation is not allowed in trial version.";
		private static readonly string MSG_INVALID_LICENSE_KEY = "The invalid license key is specified.";
		private static readonly int SIGNATURE_LENGTH = 48;
		private static readonly string PUBLIC_KEY_RESOURCE_NAME = "ObsaNia.POP3.public.key";

		private static string subject = null;
		private static int[] features = null;
		private static DateTime expireDate = DateTime.MinValue;
		private static bool decrypted = false;

		private static void ParseBuffer(byte[] buffer)
		{
			MemoryStream memStream = new MemoryStream(buffer);
			BinaryReader reader = new BinaryReader(memStream, Encoding.UTF8);
			subject = reader.ReadString();
			features = new int[reader.ReadInt32()];
			for(int i = 0; i < features.Length; i++)
			{
				features[i] = reader.ReadInt32();
			}
			expireDate = new DateTime(reader.ReadInt64());
			reader.Close();
		}

		private static void Decrypt(string licenseKey)
		{
			if(licenseKey == null) { throw new ArgumentNullException(); }

			if(decrypted == true) { return; }

			Assembly asm = Assembly.GetExecutingAssembly();
			Stream stream = asm.GetManifestResourceStream(PUBLIC_KEY_RESOURCE_NAME);
			BinaryReader reader = new BinaryReader(stream);
			RSAParameters rsaParam = new RSAParameters();
			int length;
			length = reader.ReadInt32();
			rsaParam.Exponent = reader.ReadBytes(length);
			length = reader.ReadInt32();
			rsaParam.Modulus = reader.ReadBytes(length);
			reader.Close();

			byte[] buffer;
			byte[] signature;
			try
			{
				byte[] raw = Convert.FromBase64String(licenseKey); 
				buffer = new byte[raw.Length - SIGNATURE_LENGTH];
				signature = new byte[SIGNATURE_LENGTH];
				Array.Copy(raw, buffer, buffer.Length);
				Array.Copy(raw, buffer.Length, signature, 0, signature.Length);
			}
			catch
			{
				throw new LicenseException(MSG_INVALID_LICENSE_KEY);
			}

			RSACryptoServiceProvider rsaProvider = null;
			try
			{
				// Verify the signature
				CspParameters param = new CspParameters();
				param.Flags = CspProviderFlags.UseMachineKeyStore;
				rsaProvider = new RSACryptoServiceProvider(384, param);
				rsaProvider.ImportParameters(rsaParam);
				if(rsaProvider.VerifyData(buffer, new SHA1Managed(), signature) == false)
				{
					throw new LicenseException(MSG_INVALID_LICENSE_KEY);
				}
			}
			finally
			{
				if(rsaProvider != null) { rsaProvider.Clear(); }
			}

			// Parse decrypted data if succeed.
			ParseBuffer(buffer);
			decrypted = true;
		}

		internal static void Evaluate()
		{
			if(decrypted == false)
			{
				throw new LicenseException(MSG_LICENSE_KEY_NOT_SPECIFIED);
			}

			if(DateTime.Now > expireDate)
			{
				throw new LicenseException(MSG_LICENSE_EXPIRED);
			}
		}

		/// <summary>
		/// Sets the license key text and decrypt it
		/// </summary>
		public static string LicenseKey { set { Decrypt(value); } }
		/// <summary>
		/// The company name of licensee
		/// </summary>
		public static string Subject { get { return subject; } }
		/// <summary>
		/// Features or capabilities that the license has.
		/// The first element of returned array is indicates the license type. 
		/// It is 0 if the license is trial version.
		/// </summary>
		public static int[] Features { get { return features == null ? null: (int[])features.Clone(); } }
		/// <summary>
		/// Expire date of the license
		/// </summary>
		public static DateTime ExpireDate { get { return expireDate; } }
		/// <summary>
		/// Determines whether the license is trial version.
		/// </summary>
		public static bool IsTrial { get { return decrypted == false ? true: features[0] == 0; } }
	}
}
