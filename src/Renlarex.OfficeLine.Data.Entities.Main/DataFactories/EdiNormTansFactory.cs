namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiNormTansItem and EdiNormTansSet.
    /// </summary>
    public class EdiNormTansFactory : EntityFactory<EdiNormTansItem, EdiNormTansSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiNormTansFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiNormTansFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiNormTansItem class.
        /// </summary>
        public EdiNormTansItem Create(string tan, string norm, int adressat, short mandant) => EdiNormTansItem.Create(this.Adapter, tan, norm, adressat, mandant);
        
        /// <summary>
        /// Returns an EdiNormTansItem by primary key.
        /// </summary>
        public EdiNormTansItem GetItem(string tan, string norm, int adressat, short mandant) => EdiNormTansItem.Fetch(this.Adapter, tan, norm, adressat, mandant, false);

        /// <summary>
        /// Returns an EdiNormTansItem by primary key.
        /// </summary>
        public EdiNormTansItem GetItem(string tan, string norm, int adressat, short mandant, bool uncommittedSnapshot) => EdiNormTansItem.Fetch(this.Adapter, tan, norm, adressat, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiNormTansItem by primary key.
        /// </summary>
        public bool Delete(string tan, string norm, int adressat, short mandant) => EdiNormTansItem.Delete(this.Adapter, tan, norm, adressat, mandant);

        /// <summary>
        /// Returns an EdiNormTansSet of all EdiNormTansItem entities.
        /// </summary>
        public EdiNormTansSet GetList(short mandant) => EdiNormTansSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiNormTansSet of all EdiNormTansItem entities.
        /// </summary>
        public EdiNormTansSet GetList(short mandant, bool uncommittedSnapshot) => EdiNormTansSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
