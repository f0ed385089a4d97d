/*
 * Extra data attached to a repository element through ExtendedElement. It copies from another
 * extension, gives its content as text, reads one XML attribute per call and returns a bool,
 * writes its attributes for an owner, resolves references against an item, merges properties, and
 * reports modifications and its change time.
 */
namespace Renlarex.Core.Repository
{
    using System;
    using System.Xml;
	using System.ComponentModel; 

    public interface IRepositoryItemExtension : INotifyPropertyChanged 
    {
    	 IRepositoryElement ExtendedElement { get; set; }

         void ReadFrom(IRepositoryItemExtension other);
         string GetContentAsString();


		bool ReadAttribute(XmlReader reader); 
		void WriteAttributes(XmlWriter writer, string owner); 
		void ResolveReferences(IRepositoryItem repositoryItem, ResolveType resolveType);
        void MergeProperties(IRepositoryItemExtension itemExtension);
        bool HasModifiedProperties(string owner);

        DateTime ChangeDateTime { get; }
    }
}
