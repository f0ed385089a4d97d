using System;

namespace Renlarex.Core.Events
{
	/// <summary>
	/// Defines the interface to get a reference to a target delegate.
	/// </summary>
	public interface IDelegateReference
	{
		/// <summary>
		/// Gets the referenced delegate.
		/// </summary>
		/// <value>
		/// The target delegate that this <see cref="IDelegateReference"/> is tracking, or <see langword="null" />
		/// if the target delegate is no longer available.
		/// </value>
		Delegate Target { get; }
	}
}
