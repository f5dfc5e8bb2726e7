using System;
using System.Reflection;

namespace ObsaNia.POP3.Tests
{
	/// <summary>
	/// Sets the library's licence state for a test by reflection; no key is made or checked.
	/// </summary>
	internal static class Licence
	{
		private static void Set(bool licensed)
		{
			const BindingFlags flags = BindingFlags.NonPublic | BindingFlags.Static;
			typeof(License).GetField("decrypted", flags).SetValue(null, licensed);
			typeof(License).GetField("expireDate", flags).SetValue(null, licensed ? DateTime.Now.AddDays(1) : DateTime.MinValue);
		}

		/// <summary>The state after a valid key.</summary>
		public static void On() => Set(true);

		/// <summary>The state of a caller that has set no valid key.</summary>
		public static void Off() => Set(false);
	}
}
