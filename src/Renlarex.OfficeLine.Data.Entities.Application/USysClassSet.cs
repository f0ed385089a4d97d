/*
 * Loads USysClassItem rows as one set through an IEntityAdapter and looks items up by their Class
 * value. The Fetch overloads pass only the snapshot flag, with no clause parameters.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
    [Serializable()]
    public class USysClassSet : EntitySet<USysClassItem>
    {
        public USysClassSet() { }
        
        public override Type EntityType { get { return typeof(USysClassItem); } }

        public static USysClassSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        public static USysClassSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static USysClassSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysClassSet>(parameters);
        }

        /// <summary>
        /// Uses FindFirst's single-field form; the literal "Class" names the key column and must
        /// match the stored field name.
        /// </summary>
        public USysClassItem FindItem(string classValue)
        {
            return FindFirst("Class", classValue);
        }
    }
}
