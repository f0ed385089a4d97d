namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiImportVDASatz553Item and EdiImportVDASatz553Set.
    /// </summary>
    public class EdiImportVDASatz553Factory : EntityFactory<EdiImportVDASatz553Item, EdiImportVDASatz553Set>
    {
        /// <summary>
        /// Initializes a new instance of the EdiImportVDASatz553Factory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiImportVDASatz553Factory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiImportVDASatz553Item class.
        /// </summary>
        public EdiImportVDASatz553Item Create() => EdiImportVDASatz553Item.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiImportVDASatz553Item by primary key.
        /// </summary>
        public EdiImportVDASatz553Item GetItem(int id) => EdiImportVDASatz553Item.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiImportVDASatz553Item by primary key.
        /// </summary>
        public EdiImportVDASatz553Item GetItem(int id, bool uncommittedSnapshot) => EdiImportVDASatz553Item.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiImportVDASatz553Item by primary key.
        /// </summary>
        public bool Delete(int id) => EdiImportVDASatz553Item.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiImportVDASatz553Set of all EdiImportVDASatz553Item entities.
        /// </summary>
        public EdiImportVDASatz553Set GetList(short mandant) => EdiImportVDASatz553Set.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiImportVDASatz553Set of all EdiImportVDASatz553Item entities.
        /// </summary>
        public EdiImportVDASatz553Set GetList(short mandant, bool uncommittedSnapshot) => EdiImportVDASatz553Set.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiImportVDASatz553Set for one stapelPosID; this overload takes no client
		/// number. It shares its arity with GetList(short, bool), and the compiler picks between
		/// them only by the first argument's type. A short variable binds to the client overload.
		/// An int variable or an unsuffixed literal binds here, because a literal such as 1 is an
		/// int and matches exactly. So GetList(1, false) filters by stapelPosID 1, not by client 1.
		/// Cast to short when a client list is meant.
		/// </summary>
		public EdiImportVDASatz553Set GetList(int stapelPosID, bool uncommittedSnapshot) => EdiImportVDASatz553Set.Fetch(this.Adapter, stapelPosID, uncommittedSnapshot);
	}

}
