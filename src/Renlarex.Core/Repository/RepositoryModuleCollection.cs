using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Die Bausteine eines <see cref="RepositoryModel"/>.
	/// </summary>
	public class RepositoryModuleCollection : Collection<RepositoryModule>
	{
		/// <summary>
		/// Fügt alle angegebenen Bausteine hinzu.
		/// </summary>
		public void Add(IEnumerable<RepositoryModule> modules)
		{
			if (modules == null)
				return;
			foreach (var module in modules)
				Add(module);
		}
	}
}
