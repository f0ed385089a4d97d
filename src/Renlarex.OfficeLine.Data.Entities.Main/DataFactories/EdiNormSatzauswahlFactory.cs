namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EdiNormSatzauswahlItem and EdiNormSatzauswahlSet.
    /// </summary>
    public class EdiNormSatzauswahlFactory : EntityFactory<EdiNormSatzauswahlItem, EdiNormSatzauswahlSet>
    {
        /// <summary>
        /// Initializes a new instance of the EdiNormSatzauswahlFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EdiNormSatzauswahlFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EdiNormSatzauswahlItem class.
        /// </summary>
        public EdiNormSatzauswahlItem Create(short feld, string satzart, string norm, int adressat, string gruppe, short mandant) => EdiNormSatzauswahlItem.Create(this.Adapter, feld, satzart, norm, adressat, gruppe, mandant);
        
        /// <summary>
        /// Returns an EdiNormSatzauswahlItem by primary key.
        /// </summary>
        public EdiNormSatzauswahlItem GetItem(short feld, string satzart, string norm, int adressat, string gruppe, short mandant) => EdiNormSatzauswahlItem.Fetch(this.Adapter, feld, satzart, norm, adressat, gruppe, mandant, false);

        /// <summary>
        /// Returns an EdiNormSatzauswahlItem by primary key.
        /// </summary>
        public EdiNormSatzauswahlItem GetItem(short feld, string satzart, string norm, int adressat, string gruppe, short mandant, bool uncommittedSnapshot) => EdiNormSatzauswahlItem.Fetch(this.Adapter, feld, satzart, norm, adressat, gruppe, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EdiNormSatzauswahlItem by primary key.
        /// </summary>
        public bool Delete(short feld, string satzart, string norm, int adressat, string gruppe, short mandant) => EdiNormSatzauswahlItem.Delete(this.Adapter, feld, satzart, norm, adressat, gruppe, mandant);

        /// <summary>
        /// Returns an EdiNormSatzauswahlSet of all EdiNormSatzauswahlItem entities.
        /// </summary>
        public EdiNormSatzauswahlSet GetList(short mandant) => EdiNormSatzauswahlSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EdiNormSatzauswahlSet of all EdiNormSatzauswahlItem entities.
        /// </summary>
        public EdiNormSatzauswahlSet GetList(short mandant, bool uncommittedSnapshot) => EdiNormSatzauswahlSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);

		/// <summary>
		/// Returns the EdiNormSatzauswahlSet for one feld, satzart, norm and adressat within a
		/// client. These are the item key without gruppe, so the set holds every group of that
		/// field. Note the position shift: in Create, GetItem and Delete, gruppe sits between
		/// adressat and mandant, while here mandant follows adressat directly. The three string
		/// parameters, satzart and norm here plus gruppe elsewhere, cannot be told apart by the
		/// compiler. A misordered call therefore compiles and queries the wrong rows. There is no
		/// overload that defaults uncommittedSnapshot.
		/// </summary>
		public EdiNormSatzauswahlSet GetList(short feld, string satzart, string norm, int adressat, short mandant, bool uncommittedSnapshot) => EdiNormSatzauswahlSet.Fetch(this.Adapter, feld, satzart, norm, adressat, mandant, uncommittedSnapshot);
	}

}
