namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiRahmenvertragVDASatz517Item and EdiRahmenvertragVDASatz517Set.
    /// </summary>
    public class EdiRahmenvertragVDASatz517Factory : EntityFactory<EdiRahmenvertragVDASatz517Item, EdiRahmenvertragVDASatz517Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiRahmenvertragVDASatz517Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiRahmenvertragVDASatz517Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiRahmenvertragVDASatz517Item class.
        /// </summary>
        public EdiRahmenvertragVDASatz517Item Create(int ravId, string pamNummerKunde, short mandant) => EdiRahmenvertragVDASatz517Item.Create(this.Adapter, ravId, pamNummerKunde, mandant);
        
        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz517Item by primary key.
        /// </summary>
        public EdiRahmenvertragVDASatz517Item GetItem(int ravId, string pamNummerKunde, short mandant) => EdiRahmenvertragVDASatz517Item.Fetch(this.Adapter, ravId, pamNummerKunde, mandant, false);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz517Item by primary key.
        /// </summary>
        public EdiRahmenvertragVDASatz517Item GetItem(int ravId, string pamNummerKunde, short mandant, bool uncommittedSnapshot) => EdiRahmenvertragVDASatz517Item.Fetch(this.Adapter, ravId, pamNummerKunde, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiRahmenvertragVDASatz517Item by primary key.
        /// </summary>
        public bool Delete(int ravId, string pamNummerKunde, short mandant) => EdiRahmenvertragVDASatz517Item.Delete(this.Adapter, ravId, pamNummerKunde, mandant);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz517Set of all EdiRahmenvertragVDASatz517Item entities.
        /// </summary>
        public EdiRahmenvertragVDASatz517Set GetList(short mandant) => EdiRahmenvertragVDASatz517Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiRahmenvertragVDASatz517Set of all EdiRahmenvertragVDASatz517Item entities.
        /// </summary>
        public EdiRahmenvertragVDASatz517Set GetList(short mandant, bool uncommittedSnapshot) => EdiRahmenvertragVDASatz517Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
