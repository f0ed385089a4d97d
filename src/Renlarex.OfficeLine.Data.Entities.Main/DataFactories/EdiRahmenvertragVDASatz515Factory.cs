namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiRahmenvertragVDASatz515Item and EdiRahmenvertragVDASatz515Set.
    /// </summary>
    public class EdiRahmenvertragVDASatz515Factory : EntityFactory<EdiRahmenvertragVDASatz515Item, EdiRahmenvertragVDASatz515Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiRahmenvertragVDASatz515Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiRahmenvertragVDASatz515Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiRahmenvertragVDASatz515Item class.
        /// </summary>
        public EdiRahmenvertragVDASatz515Item Create(int ravId, short mandant) => EdiRahmenvertragVDASatz515Item.Create(this.Adapter, ravId, mandant);
        
        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz515Item by primary key.
        /// </summary>
        public EdiRahmenvertragVDASatz515Item GetItem(int ravId, short mandant) => EdiRahmenvertragVDASatz515Item.Fetch(this.Adapter, ravId, mandant, false);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz515Item by primary key.
        /// </summary>
        public EdiRahmenvertragVDASatz515Item GetItem(int ravId, short mandant, bool uncommittedSnapshot) => EdiRahmenvertragVDASatz515Item.Fetch(this.Adapter, ravId, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiRahmenvertragVDASatz515Item by primary key.
        /// </summary>
        public bool Delete(int ravId, short mandant) => EdiRahmenvertragVDASatz515Item.Delete(this.Adapter, ravId, mandant);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz515Set of all EdiRahmenvertragVDASatz515Item entities.
        /// </summary>
        public EdiRahmenvertragVDASatz515Set GetList(short mandant) => EdiRahmenvertragVDASatz515Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz515Set of all EdiRahmenvertragVDASatz515Item entities.
        /// </summary>
        public EdiRahmenvertragVDASatz515Set GetList(short mandant, bool uncommittedSnapshot) => EdiRahmenvertragVDASatz515Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
