/*
 * Top-level repository element bound to a file: it can be created new, loaded with or without
 * resolving references, saved in place or to a path, optionally for one owner, or saved as a copy.
 * It holds children, settings whose DefaultOwner names a default owner, a reference model and a
 * handler for delete notifications.
 */
namespace Renlarex.Core.Repository
{
    using System.Collections.ObjectModel;


    public interface IRepositoryModule : IRepositoryElement
    {
        bool CanHandle(string name, string nsmespace);

		void CreateNew();
		void LoadAndResolve(string filename, ResolveType resolveType);
		void Load(string filename);

		void Save();
        void SaveTo(string filename);

        void Save(string owner);
		void SaveTo(string filename, string owner); 
		void SaveCopyTo(string filename, string owner);


        void NotifyDelete(IRepositoryItem item); 


        void ResolveReferences(ResolveType resolveType);

		ObservableCollection<IRepositoryElement> Children { get; }
		IRepositoryModuleSettings Settings { get; set; } 

		IRepositoryModule ReferenceModel { get; set; }

		IRepositoryModuleDeleteNotificationHandler DeleteNotificationHandler { get; set; }
    }

	public interface IRepositoryModuleSettings
	{
		string DefaultOwner { get; set; }	
	}
}
