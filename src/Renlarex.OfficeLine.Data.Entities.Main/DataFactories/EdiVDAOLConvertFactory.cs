namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiVDAOLConvertItem and EdiVDAOLConvertSet.
    /// </summary>
    public class EdiVDAOLConvertFactory : EntityFactory<EdiVDAOLConvertItem, EdiVDAOLConvertSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiVDAOLConvertFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiVDAOLConvertFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiVDAOLConvertItem class.
        /// </summary>
        public EdiVDAOLConvertItem Create() => EdiVDAOLConvertItem.Create(this.Adapter);
        
        /// <summary>
        /// Returns an EdiVDAOLConvertItem by primary key.
        /// </summary>
        public EdiVDAOLConvertItem GetItem(int id) => EdiVDAOLConvertItem.Fetch(this.Adapter, id, false);

        /// <summary>
        /// Returns an EdiVDAOLConvertItem by primary key.
        /// </summary>
        public EdiVDAOLConvertItem GetItem(int id, bool uncommittedSnapshot) => EdiVDAOLConvertItem.Fetch(this.Adapter, id, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiVDAOLConvertItem by primary key.
        /// </summary>
        public bool Delete(int id) => EdiVDAOLConvertItem.Delete(this.Adapter, id);

        /// <summary>
        /// Returns an EdiVDAOLConvertSet of all EdiVDAOLConvertItem entities.
        /// </summary>
        public EdiVDAOLConvertSet GetList(short mandant) => EdiVDAOLConvertSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiVDAOLConvertSet of all EdiVDAOLConvertItem entities.
        /// </summary>
        public EdiVDAOLConvertSet GetList(short mandant, bool uncommittedSnapshot) => EdiVDAOLConvertSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
