namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EKBelegePositionenChargenItem and EKBelegePositionenChargenSet.
    /// </summary>
    public class EKBelegePositionenChargenFactory : EntityFactory<EKBelegePositionenChargenItem, EKBelegePositionenChargenSet>
    {
        /// <summary>
        /// Initializes a new instance of the EKBelegePositionenChargenFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EKBelegePositionenChargenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EKBelegePositionenChargenItem class.
        /// </summary>
        public EKBelegePositionenChargenItem Create(int belPosId, int platzID, string charge, short mandant) => EKBelegePositionenChargenItem.Create(this.Adapter, belPosId, platzID, charge, mandant);
        
        /// <summary>
        /// Returns an EKBelegePositionenChargenItem by primary key.
        /// </summary>
        public EKBelegePositionenChargenItem GetItem(int belPosId, int platzID, string charge, short mandant) => EKBelegePositionenChargenItem.Fetch(this.Adapter, belPosId, platzID, charge, mandant, false);

        /// <summary>
        /// Returns an EKBelegePositionenChargenItem by primary key.
        /// </summary>
        public EKBelegePositionenChargenItem GetItem(int belPosId, int platzID, string charge, short mandant, bool uncommittedSnapshot) => EKBelegePositionenChargenItem.Fetch(this.Adapter, belPosId, platzID, charge, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EKBelegePositionenChargenItem by primary key.
        /// </summary>
        public bool Delete(int belPosId, int platzID, string charge, short mandant) => EKBelegePositionenChargenItem.Delete(this.Adapter, belPosId, platzID, charge, mandant);

        /// <summary>
        /// Returns an EKBelegePositionenChargenSet of all EKBelegePositionenChargenItem entities.
        /// </summary>
        public EKBelegePositionenChargenSet GetList(short mandant) => EKBelegePositionenChargenSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EKBelegePositionenChargenSet of all EKBelegePositionenChargenItem entities.
        /// </summary>
        public EKBelegePositionenChargenSet GetList(short mandant, bool uncommittedSnapshot) => EKBelegePositionenChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
