namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiNormenItem and EdiNormenSet.
    /// </summary>
    public class EdiNormenFactory : EntityFactory<EdiNormenItem, EdiNormenSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiNormenFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiNormenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiNormenItem class.
        /// </summary>
        public EdiNormenItem Create(string norm, int adressat, short mandant) => EdiNormenItem.Create(this.Adapter, norm, adressat, mandant);
        
        /// <summary>
        /// Returns an EdiNormenItem by primary key.
        /// </summary>
        public EdiNormenItem GetItem(string norm, int adressat, short mandant) => EdiNormenItem.Fetch(this.Adapter, norm, adressat, mandant, false);

        /// <summary>
        /// Returns an EdiNormenItem by primary key.
        /// </summary>
        public EdiNormenItem GetItem(string norm, int adressat, short mandant, bool uncommittedSnapshot) => EdiNormenItem.Fetch(this.Adapter, norm, adressat, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiNormenItem by primary key.
        /// </summary>
        public bool Delete(string norm, int adressat, short mandant) => EdiNormenItem.Delete(this.Adapter, norm, adressat, mandant);

        /// <summary>
        /// Returns an EdiNormenSet of all EdiNormenItem entities.
        /// </summary>
        public EdiNormenSet GetList(short mandant) => EdiNormenSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiNormenSet of all EdiNormenItem entities.
        /// </summary>
        public EdiNormenSet GetList(short mandant, bool uncommittedSnapshot) => EdiNormenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
