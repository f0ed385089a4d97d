namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiImportVDASatz557Item and EdiImportVDASatz557Set.
    /// </summary>
    public class EdiImportVDASatz557Factory : EntityFactory<EdiImportVDASatz557Item, EdiImportVDASatz557Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiImportVDASatz557Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiImportVDASatz557Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiImportVDASatz557Item class.
        /// </summary>
        public EdiImportVDASatz557Item Create() => EdiImportVDASatz557Item.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiImportVDASatz557Item by primary key.
        /// </summary>
        public EdiImportVDASatz557Item GetItem(int id) => EdiImportVDASatz557Item.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiImportVDASatz557Item by primary key.
        /// </summary>
        public EdiImportVDASatz557Item GetItem(int id, bool uncommittedSnapshot) => EdiImportVDASatz557Item.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiImportVDASatz557Item by primary key.
        /// </summary>
        public bool Delete(int id) => EdiImportVDASatz557Item.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiImportVDASatz557Set of all EdiImportVDASatz557Item entities.
        /// </summary>
        public EdiImportVDASatz557Set GetList(short mandant) => EdiImportVDASatz557Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiImportVDASatz557Set of all EdiImportVDASatz557Item entities.
        /// </summary>
        public EdiImportVDASatz557Set GetList(short mandant, bool uncommittedSnapshot) => EdiImportVDASatz557Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiImportVDASatz557Set for one stapelPosId; this overload takes no client
		/// number. It shares its arity with GetList(short, bool), and the compiler picks between
		/// them only by the first argument's type. A short variable binds to the client overload.
		/// An int variable or an unsuffixed literal binds here, because a literal such as 1 is an
		/// int and matches exactly. So GetList(1, false) filters by stapelPosId 1, not by client 1.
		/// Cast to short when a client list is meant.
		/// </summary>
		public EdiImportVDASatz557Set GetList(int stapelPosId, bool uncommittedSnapshot) => EdiImportVDASatz557Set.Fetch(this.Adapter, stapelPosId, uncommittedSnapshot);
	}

}
