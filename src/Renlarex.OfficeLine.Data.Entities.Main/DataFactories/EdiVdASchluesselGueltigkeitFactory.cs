namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiVDASchluesselGueltigkeitItem and EdiVDASchluesselGueltigkeitSet.
    /// </summary>
    public class EdiVDASchluesselGueltigkeitFactory : EntityFactory<EdiVDASchluesselGueltigkeitItem, EdiVDASchluesselGueltigkeitSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiVDASchluesselGueltigkeitFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiVDASchluesselGueltigkeitFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiVDASchluesselGueltigkeitItem class.
        /// </summary>
        public EdiVDASchluesselGueltigkeitItem Create() => EdiVDASchluesselGueltigkeitItem.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiVDASchluesselGueltigkeitItem by primary key.
        /// </summary>
        public EdiVDASchluesselGueltigkeitItem GetItem(int id) => EdiVDASchluesselGueltigkeitItem.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiVDASchluesselGueltigkeitItem by primary key.
        /// </summary>
        public EdiVDASchluesselGueltigkeitItem GetItem(int id, bool uncommittedSnapshot) => EdiVDASchluesselGueltigkeitItem.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiVDASchluesselGueltigkeitItem by primary key.
        /// </summary>
        public bool Delete(int id) => EdiVDASchluesselGueltigkeitItem.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiVDASchluesselGueltigkeitSet of all EdiVDASchluesselGueltigkeitItem entities.
        /// </summary>
        public EdiVDASchluesselGueltigkeitSet GetList() => EdiVDASchluesselGueltigkeitSet.Fetch(this.Adapter, false);

        /// <summary>
        /// Returns an EdiVDASchluesselGueltigkeitSet of all EdiVDASchluesselGueltigkeitItem entities.
        /// </summary>
        public EdiVDASchluesselGueltigkeitSet GetList(bool uncommittedSnapshot) => EdiVDASchluesselGueltigkeitSet.Fetch(this.Adapter, uncommittedSnapshot);
	}

}
