namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EKBelegeItem and EKBelegeSet.
    /// </summary>
    public class EKBelegeFactory : EntityFactory<EKBelegeItem, EKBelegeSet>
    {
        /// <summary>
        /// Initializes a new instance of the EKBelegeFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EKBelegeFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EKBelegeItem class.
        /// </summary>
        public EKBelegeItem Create(short mandant, int belID) => EKBelegeItem.Create(this.Adapter, mandant, belID);
        
        /// <summary>
        /// Returns an EKBelegeItem by primary key.
        /// </summary>
        public EKBelegeItem GetItem(short mandant, int belID) => EKBelegeItem.Fetch(this.Adapter, mandant, belID, false);

        /// <summary>
        /// Returns an EKBelegeItem by primary key.
        /// </summary>
        public EKBelegeItem GetItem(short mandant, int belID, bool uncommittedSnapshot) => EKBelegeItem.Fetch(this.Adapter, mandant, belID, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EKBelegeItem by primary key.
        /// </summary>
        public bool Delete(short mandant, int belID) => EKBelegeItem.Delete(this.Adapter, mandant, belID);

        /// <summary>
        /// Returns an EKBelegeSet of all EKBelegeItem entities.
        /// </summary>
        public EKBelegeSet GetList(short mandant) => EKBelegeSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EKBelegeSet of all EKBelegeItem entities.
        /// </summary>
        public EKBelegeSet GetList(short mandant, bool uncommittedSnapshot) => EKBelegeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
