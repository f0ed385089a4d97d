namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Läuft über die Parent-Verweise des Repository-Baums.
	/// </summary>
	public static class RepositoryTreeWalker
	{
		/// <summary>
		/// Liefert das nächste übergeordnete Element des angegebenen Typs oder null.
		/// </summary>
		public static T GetParentByType<T>(IRepositoryElement element) where T : class
		{
			var current = element == null ? null : element.Parent;
			while (current != null)
			{
				var match = current as T;
				if (match != null)
					return match;
				current = current.Parent;
			}
			return null;
		}

		/// <summary>
		/// Liefert das oberste Element des Baums (das Element selbst, wenn es keinen Parent hat).
		/// </summary>
		public static IRepositoryElement GetRoot(IRepositoryElement element)
		{
			var current = element;
			while (current != null && current.Parent != null)
				current = current.Parent;
			return current;
		}
	}
}
