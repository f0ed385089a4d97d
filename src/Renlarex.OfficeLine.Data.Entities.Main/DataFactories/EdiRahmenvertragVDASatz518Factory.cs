namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiRahmenvertragVDASatz518Item and EdiRahmenvertragVDASatz518Set.
    /// </summary>
    public class EdiRahmenvertragVDASatz518Factory : EntityFactory<EdiRahmenvertragVDASatz518Item, EdiRahmenvertragVDASatz518Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiRahmenvertragVDASatz518Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiRahmenvertragVDASatz518Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiRahmenvertragVDASatz518Item class.
        /// </summary>
        public EdiRahmenvertragVDASatz518Item Create(int ravId, short mandant, int satzID) => EdiRahmenvertragVDASatz518Item.Create(this.Adapter, ravId, mandant, satzID);
        
        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz518Item by primary key.
        /// </summary>
        public EdiRahmenvertragVDASatz518Item GetItem(int ravId, short mandant, int satzID) => EdiRahmenvertragVDASatz518Item.Fetch(this.Adapter, ravId, mandant, satzID, false);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz518Item by primary key.
        /// </summary>
        public EdiRahmenvertragVDASatz518Item GetItem(int ravId, short mandant, int satzID, bool uncommittedSnapshot) => EdiRahmenvertragVDASatz518Item.Fetch(this.Adapter, ravId, mandant, satzID, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiRahmenvertragVDASatz518Item by primary key.
        /// </summary>
        public bool Delete(int ravId, short mandant, int satzID) => EdiRahmenvertragVDASatz518Item.Delete(this.Adapter, ravId, mandant, satzID);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz518Set of all EdiRahmenvertragVDASatz518Item entities.
        /// </summary>
        public EdiRahmenvertragVDASatz518Set GetList(short mandant) => EdiRahmenvertragVDASatz518Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz518Set of all EdiRahmenvertragVDASatz518Item entities.
        /// </summary>
        public EdiRahmenvertragVDASatz518Set GetList(short mandant, bool uncommittedSnapshot) => EdiRahmenvertragVDASatz518Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
