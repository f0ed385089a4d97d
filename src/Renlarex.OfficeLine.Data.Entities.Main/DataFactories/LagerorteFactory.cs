/*
 * Routes create, fetch, delete and list calls for LagerorteItem records to static methods on
 * LagerorteItem and LagerorteSet, with the adapter from the EntityFactory base. Records are keyed
 * by mandant followed by lagerkennung.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerorteFactory: EntityFactory<LagerorteItem, LagerorteSet> 
    {
		public LagerorteFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// mandant comes before lagerkennung here, the reverse of factories such as
        /// LieferschwellenFactory that put the string first, so argument order must follow this
        /// signature.
        /// </summary>
        public LagerorteItem Create(short mandant, string lagerkennung) 
        {
            return LagerorteItem.Create(this.Adapter, mandant, lagerkennung);
        }
        #endregion
        #region Fetch
        
        
        public LagerorteItem GetItem(short mandant, string lagerkennung) 
        {
            return LagerorteItem.Fetch(this.Adapter, mandant, lagerkennung, false);
        }
        
        
        public LagerorteItem GetItem(short mandant, string lagerkennung, bool uncommittedSnapshot) 
        {
            return LagerorteItem.Fetch(this.Adapter, mandant, lagerkennung, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(short mandant, string lagerkennung)
        {
            return LagerorteItem.Delete(this.Adapter, mandant, lagerkennung);
        }
        #endregion
        #region GetList       
        
        public LagerorteSet GetList(short mandant) 
        {
            // Returns the LagerorteSet for one mandant with uncommittedSnapshot false.
            return LagerorteSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerorteSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerorteSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
