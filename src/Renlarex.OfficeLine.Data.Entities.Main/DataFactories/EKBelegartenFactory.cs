namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EKBelegartenItem and EKBelegartenSet.
    /// </summary>
    public class EKBelegartenFactory : EntityFactory<EKBelegartenItem, EKBelegartenSet>
    {
        /// <summary>
        /// Initializes a new instance of the EKBelegartenFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EKBelegartenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EKBelegartenItem class.
        /// </summary>
        public EKBelegartenItem Create(string kennzeichen) => EKBelegartenItem.Create(this.Adapter, kennzeichen);
        
        /// <summary>
        /// Returns an EKBelegartenItem by primary key.
        /// </summary>
        public EKBelegartenItem GetItem(string kennzeichen) => EKBelegartenItem.Fetch(this.Adapter, kennzeichen, false);

        /// <summary>
        /// Returns an EKBelegartenItem by primary key.
        /// </summary>
        public EKBelegartenItem GetItem(string kennzeichen, bool uncommittedSnapshot) => EKBelegartenItem.Fetch(this.Adapter, kennzeichen, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EKBelegartenItem by primary key.
        /// </summary>
        public bool Delete(string kennzeichen) => EKBelegartenItem.Delete(this.Adapter, kennzeichen);

        /// <summary>
        /// Returns an EKBelegartenSet of all EKBelegartenItem entities.
        /// </summary>
        public EKBelegartenSet GetList() => EKBelegartenSet.Fetch(this.Adapter, false);

        /// <summary>
        /// Returns an EKBelegartenSet of all EKBelegartenItem entities.
        /// </summary>
        public EKBelegartenSet GetList(bool uncommittedSnapshot) => EKBelegartenSet.Fetch(this.Adapter, uncommittedSnapshot);
	}

}
