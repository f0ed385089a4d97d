namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EKBelegePositionenItem and EKBelegePositionenSet.
    /// </summary>
    public class EKBelegePositionenFactory : EntityFactory<EKBelegePositionenItem, EKBelegePositionenSet>
    {
        /// <summary>
        /// Initializes a new instance of the EKBelegePositionenFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EKBelegePositionenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EKBelegePositionenItem class.
        /// </summary>
        public EKBelegePositionenItem Create(int belPosID, short mandant) => EKBelegePositionenItem.Create(this.Adapter, belPosID, mandant);
        
        /// <summary>
        /// Returns an EKBelegePositionenItem by primary key.
        /// </summary>
        public EKBelegePositionenItem GetItem(int belPosID, short mandant) => EKBelegePositionenItem.Fetch(this.Adapter, belPosID, mandant, false);

        /// <summary>
        /// Returns an EKBelegePositionenItem by primary key.
        /// </summary>
        public EKBelegePositionenItem GetItem(int belPosID, short mandant, bool uncommittedSnapshot) => EKBelegePositionenItem.Fetch(this.Adapter, belPosID, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EKBelegePositionenItem by primary key.
        /// </summary>
        public bool Delete(int belPosID, short mandant) => EKBelegePositionenItem.Delete(this.Adapter, belPosID, mandant);

        /// <summary>
        /// Returns an EKBelegePositionenSet of all EKBelegePositionenItem entities.
        /// </summary>
        public EKBelegePositionenSet GetList(short mandant) => EKBelegePositionenSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EKBelegePositionenSet of all EKBelegePositionenItem entities.
        /// </summary>
        public EKBelegePositionenSet GetList(short mandant, bool uncommittedSnapshot) => EKBelegePositionenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
