namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiNormSatzaufbauItem and EdiNormSatzaufbauSet.
    /// </summary>
    public class EdiNormSatzaufbauFactory : EntityFactory<EdiNormSatzaufbauItem, EdiNormSatzaufbauSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiNormSatzaufbauFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiNormSatzaufbauFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiNormSatzaufbauItem class.
        /// </summary>
        public EdiNormSatzaufbauItem Create(short feld, string satzart, string norm, int adressat, short mandant) => EdiNormSatzaufbauItem.Create(this.Adapter, feld, satzart, norm, adressat, mandant);
        
        /// <summary>
        /// Returns an EdiNormSatzaufbauItem by primary key.
        /// </summary>
        public EdiNormSatzaufbauItem GetItem(short feld, string satzart, string norm, int adressat, short mandant) => EdiNormSatzaufbauItem.Fetch(this.Adapter, feld, satzart, norm, adressat, mandant, false);

        /// <summary>
        /// Returns an EdiNormSatzaufbauItem by primary key.
        /// </summary>
        public EdiNormSatzaufbauItem GetItem(short feld, string satzart, string norm, int adressat, short mandant, bool uncommittedSnapshot) => EdiNormSatzaufbauItem.Fetch(this.Adapter, feld, satzart, norm, adressat, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiNormSatzaufbauItem by primary key.
        /// </summary>
        public bool Delete(short feld, string satzart, string norm, int adressat, short mandant) => EdiNormSatzaufbauItem.Delete(this.Adapter, feld, satzart, norm, adressat, mandant);

        /// <summary>
        /// Returns an EdiNormSatzaufbauSet of all EdiNormSatzaufbauItem entities.
        /// </summary>
        public EdiNormSatzaufbauSet GetList(short mandant) => EdiNormSatzaufbauSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiNormSatzaufbauSet of all EdiNormSatzaufbauItem entities.
        /// </summary>
        public EdiNormSatzaufbauSet GetList(short mandant, bool uncommittedSnapshot) => EdiNormSatzaufbauSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiNormSatzaufbauSet for one satzart of a norm and adressat within a client.
		/// These are the item key without feld, so the set holds every field of that record type.
		/// Arguments follow the item key order with feld dropped from the front. Swapping satzart
		/// and norm still compiles, since both are strings, but it selects a different or empty
		/// set. There is no overload that defaults uncommittedSnapshot to false, so callers always
		/// pass it.
		/// </summary>
		public EdiNormSatzaufbauSet GetList(string satzart, string norm, int adressat, short mandant, bool uncommittedSnapshot) => EdiNormSatzaufbauSet.Fetch(this.Adapter, satzart, norm, adressat, mandant, uncommittedSnapshot);
	}

}
