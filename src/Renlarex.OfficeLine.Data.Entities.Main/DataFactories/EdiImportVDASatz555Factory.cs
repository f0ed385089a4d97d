namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiImportVDASatz555Item and EdiImportVDASatz555Set.
    /// </summary>
    public class EdiImportVDASatz555Factory : EntityFactory<EdiImportVDASatz555Item, EdiImportVDASatz555Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiImportVDASatz555Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiImportVDASatz555Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiImportVDASatz555Item class.
        /// </summary>
        public EdiImportVDASatz555Item Create() => EdiImportVDASatz555Item.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiImportVDASatz555Item by primary key.
        /// </summary>
        public EdiImportVDASatz555Item GetItem(int id) => EdiImportVDASatz555Item.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiImportVDASatz555Item by primary key.
        /// </summary>
        public EdiImportVDASatz555Item GetItem(int id, bool uncommittedSnapshot) => EdiImportVDASatz555Item.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiImportVDASatz555Item by primary key.
        /// </summary>
        public bool Delete(int id) => EdiImportVDASatz555Item.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiImportVDASatz555Set of all EdiImportVDASatz555Item entities.
        /// </summary>
        public EdiImportVDASatz555Set GetList(short mandant) => EdiImportVDASatz555Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiImportVDASatz555Set of all EdiImportVDASatz555Item entities.
        /// </summary>
        public EdiImportVDASatz555Set GetList(short mandant, bool uncommittedSnapshot) => EdiImportVDASatz555Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiImportVDASatz555Set for one stapelPosId; this overload takes no client
		/// number. It shares its arity with GetList(short, bool), and the compiler picks between
		/// them only by the first argument's type. A short variable binds to the client overload.
		/// An int variable or an unsuffixed literal binds here, because a literal such as 1 is an
		/// int and matches exactly. So GetList(1, false) filters by stapelPosId 1, not by client 1.
		/// Cast to short when a client list is meant.
		/// </summary>
		public EdiImportVDASatz555Set GetList(int stapelPosId, bool uncommittedSnapshot) => EdiImportVDASatz555Set.Fetch(this.Adapter, stapelPosId, uncommittedSnapshot);
	}

}
