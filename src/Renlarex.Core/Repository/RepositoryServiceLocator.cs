using System;
using System.Collections.Generic;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Liefert die Dienste des Repositorys (je Typ eine gemeinsame Instanz).
	/// </summary>
	public static class RepositoryServiceLocator
	{
		private static readonly Dictionary<Type, object> _services = new Dictionary<Type, object>();

		/// <summary>
		/// Liefert den Dienst des angegebenen Typs; beim ersten Zugriff wird er erzeugt.
		/// </summary>
		public static T GetService<T>()
		{
			lock (_services)
			{
				object service;
				if (!_services.TryGetValue(typeof(T), out service))
				{
					service = Activator.CreateInstance(typeof(T));
					_services.Add(typeof(T), service);
				}
				return (T)service;
			}
		}
	}
}
