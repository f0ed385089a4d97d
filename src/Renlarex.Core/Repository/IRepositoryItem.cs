/*
 * A named repository element with a Guid, an owner, a predecessor name and Guid, a change time, an
 * optional extension and child elements, which raises property-change events. The overloads that
 * take an owner write or check modifications for that one owner, and MergeProperties takes values
 * from another item.
 */
namespace Renlarex.Core.Repository
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Xml;

    public interface IRepositoryItem : IRepositoryElement , INotifyPropertyChanged
    {

        string Name { get;set; }
        Guid Guid { get;set; }
        string Owner { get;set; }
        string Comment { get; }

        string PredecessorName { get;set; }
        Guid PredecessorGuid { get;set; }

        DateTime ChangeDateTime { get; set;}

        IRepositoryItemExtension Extension { get; set; }

        List<IRepositoryElement> Children { get; }

        void WriteTo(XmlWriter writer, string owner);
        void MergeProperties(IRepositoryItem item);

        bool HasModifiedProperties(string owner);
    }
}
