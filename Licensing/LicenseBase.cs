using System;
using System.Security.Cryptography;
using System.Text.RegularExpressions;

namespace SYVEZA
{
	/// <summary>
	/// The fields of a signed licence file, read by <see cref="LicenseValidator"/> with the
	/// XmlSerializer once the file's signature has been verified.
	/// </summary>
	public abstract class LicenseBase
	{
		/// <summary>The machine code (see <see cref="HardwareInfo"/>) the licence was issued for.</summary>
		public string UID { get; set; }

		/// <summary>Set for a subscription, which the validation service then checks.</summary>
		public DateTime? ExpirationDate { get; set; }

		/// <summary>Checks of the licence's own kind, after its signature has been verified.</summary>
		public abstract LicenseStatus DoExtraValidation(ref string validationMessage);
	}

	/// <summary>
	/// The licence of this program; it has no checks beyond those of <see cref="LicenseBase"/>.
	/// </summary>
	public class MyLicense : LicenseBase
	{
		public override LicenseStatus DoExtraValidation(ref string validationMessage)
		{
			validationMessage = string.Empty;
			return LicenseStatus.VALID;
		}
	}

	/// <summary>
	/// The machine code: a hash of what identifies this computer, as four groups of four hex digits.
	/// </summary>
	public static class HardwareInfo
	{
		public static string GenerateUID()
		{
			return GenerateUID(string.Empty);
		}

		public static string GenerateUID(string appName)
		{
			string text = appName + "|" + Environment.MachineName + "|" + Environment.ProcessorCount + "|" + Environment.OSVersion.Platform;
			byte[] hash;
			using (MD5 md5 = MD5.Create())
			{
				hash = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text));
			}
			string hex = BitConverter.ToString(hash, 0, 8).Replace("-", "");
			return Regex.Replace(hex, "(.{4})(?!$)", "$1-");
		}

		public static bool ValidateUIDFormat(string uid)
		{
			return uid != null && Regex.IsMatch(uid, "^[0-9A-F]{4}(-[0-9A-F]{4}){3}$");
		}
	}
}
