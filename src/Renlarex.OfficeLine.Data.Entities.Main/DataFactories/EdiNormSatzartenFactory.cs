namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiNormSatzartenItem and EdiNormSatzartenSet.
    /// </summary>
    public class EdiNormSatzartenFactory : EntityFactory<EdiNormSatzartenItem, EdiNormSatzartenSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiNormSatzartenFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiNormSatzartenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiNormSatzartenItem class.
        /// </summary>
        public EdiNormSatzartenItem Create(string satzart, string norm, int adressat, short mandant) => EdiNormSatzartenItem.Create(this.Adapter, satzart, norm, adressat, mandant);
        
        /// <summary>
        /// Returns an EdiNormSatzartenItem by primary key.
        /// </summary>
        public EdiNormSatzartenItem GetItem(string satzart, string norm, int adressat, short mandant) => EdiNormSatzartenItem.Fetch(this.Adapter, satzart, norm, adressat, mandant, false);

        /// <summary>
        /// Returns an EdiNormSatzartenItem by primary key.
        /// </summary>
        public EdiNormSatzartenItem GetItem(string satzart, string norm, int adressat, short mandant, bool uncommittedSnapshot) => EdiNormSatzartenItem.Fetch(this.Adapter, satzart, norm, adressat, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiNormSatzartenItem by primary key.
        /// </summary>
        public bool Delete(string satzart, string norm, int adressat, short mandant) => EdiNormSatzartenItem.Delete(this.Adapter, satzart, norm, adressat, mandant);

        /// <summary>
        /// Returns an EdiNormSatzartenSet of all EdiNormSatzartenItem entities.
        /// </summary>
        public EdiNormSatzartenSet GetList(short mandant) => EdiNormSatzartenSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiNormSatzartenSet of all EdiNormSatzartenItem entities.
        /// </summary>
        public EdiNormSatzartenSet GetList(short mandant, bool uncommittedSnapshot) => EdiNormSatzartenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiNormSatzartenSet for one norm and adressat within a client. These are the
		/// item key without satzart, so the set holds every satzart of that norm. The extra
		/// parameters keep this overload apart from GetList(short) and GetList(short, bool), so
		/// there is no ambiguity. The parameter order differs from the item key, where satzart
		/// comes first. Unlike the other list overloads, this one has no form that defaults
		/// uncommittedSnapshot to false, so callers always pass it.
		/// </summary>
		public EdiNormSatzartenSet GetList(string norm, int adressat, short mandant, bool uncommittedSnapshot) => EdiNormSatzartenSet.Fetch(this.Adapter, norm, adressat, mandant, uncommittedSnapshot);
	}

}
