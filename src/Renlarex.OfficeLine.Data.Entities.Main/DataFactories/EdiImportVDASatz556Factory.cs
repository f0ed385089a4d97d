namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiImportVDASatz556Item and EdiImportVDASatz556Set.
    /// </summary>
    public class EdiImportVDASatz556Factory : EntityFactory<EdiImportVDASatz556Item, EdiImportVDASatz556Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiImportVDASatz556Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiImportVDASatz556Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiImportVDASatz556Item class.
        /// </summary>
        public EdiImportVDASatz556Item Create() => EdiImportVDASatz556Item.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiImportVDASatz556Item by primary key.
        /// </summary>
        public EdiImportVDASatz556Item GetItem(int iD) => EdiImportVDASatz556Item.Fetch(this.Adapter, iD, false);

        /// <summary>
        /// Returns an EdiImportVDASatz556Item by primary key.
        /// </summary>
        public EdiImportVDASatz556Item GetItem(int iD, bool uncommittedSnapshot) => EdiImportVDASatz556Item.Fetch(this.Adapter, iD, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiImportVDASatz556Item by primary key.
        /// </summary>
        public bool Delete(int iD) => EdiImportVDASatz556Item.Delete(this.Adapter, iD);

        /// <summary>
        /// Returns an EdiImportVDASatz556Set of all EdiImportVDASatz556Item entities.
        /// </summary>
        public EdiImportVDASatz556Set GetList(short mandant) => EdiImportVDASatz556Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiImportVDASatz556Set of all EdiImportVDASatz556Item entities.
        /// </summary>
        public EdiImportVDASatz556Set GetList(short mandant, bool uncommittedSnapshot) => EdiImportVDASatz556Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiImportVDASatz556Set for one stapelPosId; this overload takes no client
		/// number. It shares its arity with GetList(short, bool), and the compiler picks between
		/// them only by the first argument's type. A short variable binds to the client overload.
		/// An int variable or an unsuffixed literal binds here, because a literal such as 1 is an
		/// int and matches exactly. So GetList(1, false) filters by stapelPosId 1, not by client 1.
		/// Cast to short when a client list is meant.
		/// </summary>
		public EdiImportVDASatz556Set GetList(int stapelPosId, bool uncommittedSnapshot) => EdiImportVDASatz556Set.Fetch(this.Adapter, stapelPosId, uncommittedSnapshot);
	}

}
