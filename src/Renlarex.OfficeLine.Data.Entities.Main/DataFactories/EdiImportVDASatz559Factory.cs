namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiImportVDASatz559Item and EdiImportVDASatz559Set.
    /// </summary>
    public class EdiImportVDASatz559Factory : EntityFactory<EdiImportVDASatz559Item, EdiImportVDASatz559Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiImportVDASatz559Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiImportVDASatz559Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiImportVDASatz559Item class.
        /// </summary>
        public EdiImportVDASatz559Item Create() => EdiImportVDASatz559Item.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiImportVDASatz559Item by primary key.
        /// </summary>
        public EdiImportVDASatz559Item GetItem(int id) => EdiImportVDASatz559Item.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiImportVDASatz559Item by primary key.
        /// </summary>
        public EdiImportVDASatz559Item GetItem(int id, bool uncommittedSnapshot) => EdiImportVDASatz559Item.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiImportVDASatz559Item by primary key.
        /// </summary>
        public bool Delete(int id) => EdiImportVDASatz559Item.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiImportVDASatz559Set of all EdiImportVDASatz559Item entities.
        /// </summary>
        public EdiImportVDASatz559Set GetList(short mandant) => EdiImportVDASatz559Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiImportVDASatz559Set of all EdiImportVDASatz559Item entities.
        /// </summary>
        public EdiImportVDASatz559Set GetList(short mandant, bool uncommittedSnapshot) => EdiImportVDASatz559Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiImportVDASatz559Set for one stapelPosId; this overload takes no client
		/// number. It shares its arity with GetList(short, bool), and the compiler picks between
		/// them only by the first argument's type. A short variable binds to the client overload.
		/// An int variable or an unsuffixed literal binds here, because a literal such as 1 is an
		/// int and matches exactly. So GetList(1, false) filters by stapelPosId 1, not by client 1.
		/// Cast to short when a client list is meant.
		/// </summary>
		public EdiImportVDASatz559Set GetList(int stapelPosId, bool uncommittedSnapshot) => EdiImportVDASatz559Set.Fetch(this.Adapter, stapelPosId, uncommittedSnapshot);
	}

}
