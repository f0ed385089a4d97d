using System;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Konstanten der Repository-Dateien.
	/// </summary>
	public static class RepositoryConstants
	{
		/// <summary>
		/// Kein Änderungsdatum gesetzt (wird nicht geschrieben).
		/// </summary>
		public static readonly DateTime MinDate = DateTime.MinValue;

		/// <summary>
		/// Vorgänger-Kennung der ersten Position; gehört zum Marker-Namen in
		/// RepositoryItemCollection.WriteCollectionElements.
		/// </summary>
		public static readonly Guid FirstPositionPredecessorGuid = new Guid("{C0D86BD7-E348-4be6-BAB1-198634C637AC}");
	}
}
