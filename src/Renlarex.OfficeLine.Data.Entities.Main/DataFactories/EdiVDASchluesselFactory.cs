namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiVDASchluesselItem and EdiVDASchluesselSet.
    /// </summary>
    public class EdiVDASchluesselFactory : EntityFactory<EdiVDASchluesselItem, EdiVDASchluesselSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiVDASchluesselFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiVDASchluesselFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiVDASchluesselItem class.
        /// </summary>
        public EdiVDASchluesselItem Create(int id) => EdiVDASchluesselItem.Create(this.Adapter, id);
        
        /// <summary>
        /// Returns an EdiVDASchluesselItem by primary key.
        /// </summary>
        public EdiVDASchluesselItem GetItem(int id) => EdiVDASchluesselItem.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiVDASchluesselItem by primary key.
        /// </summary>
        public EdiVDASchluesselItem GetItem(int id, bool uncommittedSnapshot) => EdiVDASchluesselItem.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiVDASchluesselItem by primary key.
        /// </summary>
        public bool Delete(int id) => EdiVDASchluesselItem.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiVDASchluesselSet of all EdiVDASchluesselItem entities.
        /// </summary>
        public EdiVDASchluesselSet GetList() => EdiVDASchluesselSet.Fetch(this.Adapter, false);

        /// <summary>
        /// Returns an EdiVDASchluesselSet of all EdiVDASchluesselItem entities.
        /// </summary>
        public EdiVDASchluesselSet GetList(bool uncommittedSnapshot) => EdiVDASchluesselSet.Fetch(this.Adapter, uncommittedSnapshot);
	}

}
