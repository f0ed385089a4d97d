namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

  
    /// <summary>
    /// Implementation of an Entity Factory class used to create and to fetch EKBelegePositionenBedarfVerursacherItem and EKBelegePositionenBedarfVerursacherSet.
    /// </summary>
    public class EKBelegePositionenBedarfVerursacherFactory : EntityFactory<EKBelegePositionenBedarfVerursacherItem, EKBelegePositionenBedarfVerursacherSet>
    {
        /// <summary>
        /// Initializes a new instance of the EKBelegePositionenBedarfVerursacherFactory class with an <see cref="IEntityAdapter"/> object.
        /// </summary>
        public EKBelegePositionenBedarfVerursacherFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new instance of the EKBelegePositionenBedarfVerursacherItem class.
        /// </summary>
        public EKBelegePositionenBedarfVerursacherItem Create(int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant) => EKBelegePositionenBedarfVerursacherItem.Create(this.Adapter, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant);
        
        /// <summary>
        /// Returns an EKBelegePositionenBedarfVerursacherItem by primary key.
        /// </summary>
        public EKBelegePositionenBedarfVerursacherItem GetItem(int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant) => EKBelegePositionenBedarfVerursacherItem.Fetch(this.Adapter, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant, false);

        /// <summary>
        /// Returns an EKBelegePositionenBedarfVerursacherItem by primary key.
        /// </summary>
        public EKBelegePositionenBedarfVerursacherItem GetItem(int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant, bool uncommittedSnapshot) => EKBelegePositionenBedarfVerursacherItem.Fetch(this.Adapter, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant, uncommittedSnapshot);

        /// <summary>
        /// Deletes an EKBelegePositionenBedarfVerursacherItem by primary key.
        /// </summary>
        public bool Delete(int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant) => EKBelegePositionenBedarfVerursacherItem.Delete(this.Adapter, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant);

        /// <summary>
        /// Returns an EKBelegePositionenBedarfVerursacherSet of all EKBelegePositionenBedarfVerursacherItem entities.
        /// </summary>
        public EKBelegePositionenBedarfVerursacherSet GetList(short mandant) => EKBelegePositionenBedarfVerursacherSet.Fetch(this.Adapter, mandant, false);

        /// <summary>
        /// Returns an EKBelegePositionenBedarfVerursacherSet of all EKBelegePositionenBedarfVerursacherItem entities.
        /// </summary>
        public EKBelegePositionenBedarfVerursacherSet GetList(short mandant, bool uncommittedSnapshot) => EKBelegePositionenBedarfVerursacherSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
	}

}
