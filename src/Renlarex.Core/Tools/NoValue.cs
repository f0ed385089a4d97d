using System;

namespace Renlarex.Core.Tools
{
	/// <summary>
	/// Used when a parameter or other value is not given or has not yet been set
	/// </summary>
	[Serializable]
	public sealed class NoValue
	{
		/// <summary>
		/// The NoValue instance
		/// </summary>
		public static readonly NoValue Value = new NoValue();

		/// <summary>
		/// Private so Value stays the only instance and callers can test by reference.
		/// </summary>
		private NoValue()
		{
		}
	}
}
