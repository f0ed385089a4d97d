using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>The messages collection class, typed to Message.</summary>
	[Serializable]
	public class Messages : DataContainerSet<Message>
	{
		/// <summary>Initializes a new instance of the <c>Messages</c> class.</summary>
		public Messages()
		{
		}

		/// <summary>Initializes a new instance of the <c>Messages</c> class.</summary>
		/// <param name="element">The element.</param>
		public Messages(IDataContainerElement element):base(element)
		{
		}

		/// <summary>Returns a string that represents the current object.</summary>
		/// <returns>A string that represents the current object.</returns>
		/// <filterpriority>2</filterpriority>
		public override string ToString()
		{
			// Only the count is shown, so the text stays short for large collections.
			return String.Format("Messages: Count={0}", Count);
		}
	}
}
