/*
 * A node in a repository tree. It links to its Parent, shows a display name and description, says
 * whether it is a collection, reads and writes itself as XML under a qualified name, and offers
 * commands. Validate adds errors to a list the caller supplies, so errors from many elements can
 * be gathered in one list.
 */
namespace Renlarex.Core.Repository
{
    using System.Collections.Generic;
    using Renlarex.Core.Commands;
    using Renlarex.Core.SystemUtilities;
    using System.Xml;
    using System.Diagnostics.CodeAnalysis;
    
    public interface IRepositoryElement 
    {
        IRepositoryElement Parent { get; set; }


        string DisplayName { get; }
        string DisplayDescription { get; }
        bool IsCollection { get; }
        void Validate(List<RepositoryValidationError> results);

        XmlQualifiedName QualifiedName { get; }
        void ReadFrom(XmlReader reader);
        void WriteTo(XmlWriter writer);

        BaseCommandCollection Commands { get; }

    }
}
