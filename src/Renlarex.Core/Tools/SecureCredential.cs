/*
 * Copies a name and a plain-text password into a read-only SecureString, which it holds until
 * disposal. A null or empty name reports integrated security.
 */
using System;
using System.Security;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
	[PublicAPI]
	public class SecureCredential : IDisposable
	{
		private SecureString _password = null;

		private SecureCredential() { }

		public SecureCredential(NamePasswordCredential credential)
		{
			if (credential == null) throw new ArgumentNullException("credential");
			Name = credential.Name;
			SetPassword(credential.Password);
		}

		public string Name { get; private set; }

		public SecureString Password { get { return _password; } }
		public bool UseIntegratedSecurity { get { return String.IsNullOrEmpty(Name); } }

		private void SetPassword(string password)
		{
			// Disposes any earlier SecureString before replacing it.
			ReleasePassword();
			_password = new SecureString();
			if (!String.IsNullOrEmpty(password))
			{
				foreach (char c in password.ToCharArray())
					_password.AppendChar(c);
			}
			// Even a null or empty password leaves an empty, read-only SecureString rather than
			// null.
			_password.MakeReadOnly();
		}

		private void ReleasePassword()
		{
			if (_password != null)
			{
				_password.Dispose();
				_password = null;
			}
		}

		#region dispose pattern

		~SecureCredential()
		{
			// Passes false, so the finalizer never touches the SecureString. Only an explicit
			// Dispose releases it, and Password then returns null.
			Dispose(false);
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		protected virtual void Dispose(bool disposing)
		{
			if (disposing)
			{
				ReleasePassword();
			}
		}

		#endregion
	}
}
