using System;
using System.Globalization;

namespace Renlarex.Core.Tools
{
	/// <summary>
	/// This class provides information about the current Windows user and domain.
	/// </summary>
	public static class SecurityHelper
	{
		/// <summary>
		/// Gets the current NT domain.
		/// </summary>
		/// <value>The current NT domain.</value>
		public static string ConnectedNTDomain
		{
			get { return Environment.UserDomainName; }
		}

		/// <summary>
		/// Gets the name of the currently logged NT user.
		/// </summary>
		/// <value>The currently logged NT user name.</value>
		public static string CurrentlyLoggedNTUser
		{
			get { return Environment.UserName; }
		}

		/// <summary>
		/// Gets the currently logged NT user with their domain in the form of DOMAIN\userName.
		/// </summary>
		/// <value>The currently logged NT user with their domain.</value>
		public static string CurrentlyLoggedNTUserWithDomain
		{
			get { return string.Format(CultureInfo.InvariantCulture, @"{0}\{1}", Environment.UserDomainName, Environment.UserName); }
		}
	}
}
