/*
 * Base of a repository module, a tree element with its own file. Derived classes supply naming,
 * loading, saving, reference resolving and XML reading and writing. The base holds the children,
 * tree links and settings, validates each child in turn, and passes deletions on only when a
 * handler is set.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Xml;
using Renlarex.Core.Commands;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Basis eines Repository-Bausteins (einer ladbaren und speicherbaren Datei).
	/// </summary>
	public abstract class RepositoryModule : IRepositoryModule
	{
		/// <summary>
		/// Created once and exposed without a setter, so callers change the list in place and
		/// collection observers see every change.
		/// </summary>
		private readonly ObservableCollection<IRepositoryElement> _children = new ObservableCollection<IRepositoryElement>();

		public IRepositoryElement Parent { get; set; }

		public abstract string DisplayName { get; }

		public abstract string DisplayDescription { get; }

		public virtual bool IsCollection
		{
			get { return false; }
		}

		public abstract XmlQualifiedName QualifiedName { get; }

		public virtual BaseCommandCollection Commands
		{
			// Modules have no commands by default, so callers must handle null.
			get { return null; }
		}

		public ObservableCollection<IRepositoryElement> Children
		{
			get { return _children; }
		}

		public IRepositoryModuleSettings Settings { get; set; }

		public IRepositoryModule ReferenceModel { get; set; }

		public IRepositoryModuleDeleteNotificationHandler DeleteNotificationHandler { get; set; }

		public abstract bool CanHandle(string name, string nsmespace);

		public abstract void CreateNew();

		public abstract void LoadAndResolve(string filename, ResolveType resolveType);

		public abstract void Load(string filename);

		public abstract void Save();

		public abstract void SaveTo(string filename);

		public abstract void Save(string owner);

		public abstract void SaveTo(string filename, string owner);

		public abstract void SaveCopyTo(string filename, string owner);

		public abstract void ResolveReferences(ResolveType resolveType);

		public abstract void ReadFrom(XmlReader reader);

		public abstract void WriteTo(XmlWriter writer);

		/// <summary>
		/// Prüft alle untergeordneten Elemente.
		/// </summary>
		public virtual void Validate(List<RepositoryValidationError> results)
		{
			// Each child appends its own entries to the shared list. The base adds none, so with
			// no children the results stay unchanged.
			foreach (var child in _children)
				child.Validate(results);
		}

		/// <summary>
		/// Gibt das Löschen eines Elements an den <see cref="DeleteNotificationHandler"/> weiter.
		/// </summary>
		public virtual void NotifyDelete(IRepositoryItem item)
		{
			if (DeleteNotificationHandler != null)
				DeleteNotificationHandler.NotifyDelete(item);
		}
	}
}
