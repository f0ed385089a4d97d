namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiImportVDASatz554Item and EdiImportVDASatz554Set.
    /// </summary>
    public class EdiImportVDASatz554Factory : EntityFactory<EdiImportVDASatz554Item, EdiImportVDASatz554Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiImportVDASatz554Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiImportVDASatz554Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiImportVDASatz554Item class.
        /// </summary>
        public EdiImportVDASatz554Item Create() => EdiImportVDASatz554Item.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiImportVDASatz554Item by primary key.
        /// </summary>
        public EdiImportVDASatz554Item GetItem(int id) => EdiImportVDASatz554Item.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiImportVDASatz554Item by primary key.
        /// </summary>
        public EdiImportVDASatz554Item GetItem(int id, bool uncommittedSnapshot) => EdiImportVDASatz554Item.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiImportVDASatz554Item by primary key.
        /// </summary>
        public bool Delete(int id) => EdiImportVDASatz554Item.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiImportVDASatz554Set of all EdiImportVDASatz554Item entities.
        /// </summary>
        public EdiImportVDASatz554Set GetList(short mandant) => EdiImportVDASatz554Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiImportVDASatz554Set of all EdiImportVDASatz554Item entities.
        /// </summary>
        public EdiImportVDASatz554Set GetList(short mandant, bool uncommittedSnapshot) => EdiImportVDASatz554Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiImportVDASatz554Set for one stapelPosId; this overload takes no client
		/// number. It shares its arity with GetList(short, bool), and the compiler picks between
		/// them only by the first argument's type. A short variable binds to the client overload.
		/// An int variable or an unsuffixed literal binds here, because a literal such as 1 is an
		/// int and matches exactly. So GetList(1, false) filters by stapelPosId 1, not by client 1.
		/// Cast to short when a client list is meant.
		/// </summary>
		public EdiImportVDASatz554Set GetList(int stapelPosId, bool uncommittedSnapshot) => EdiImportVDASatz554Set.Fetch(this.Adapter, stapelPosId, uncommittedSnapshot);
	}

}
