using System;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Provides event data holding a generic connection.
	/// </summary>
	public class GenericConnectionEventArgs : EventArgs
	{
		/// <summary>
		/// Create and initialize a new <see cref="GenericConnectionEventArgs"/> for a connection.
		/// </summary>
		public GenericConnectionEventArgs(IGenericConnection connection)
		{
			Connection = connection;
		}

		/// <summary>
		/// Gets the connection.
		/// </summary>
		public IGenericConnection Connection
		{
			get;
			private set;
		}
	}
}
