
/*
 * Forwards the handling of CloudStorageFilesItem records, addressed by the string cloudStorageFile
 * plus mandant, to that type's static members, passing along the Adapter. Per-mandant lists come
 * from CloudStorageFilesSet.Fetch.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class CloudStorageFilesFactory : EntityFactory<CloudStorageFilesItem, CloudStorageFilesSet>
    {
        public CloudStorageFilesFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The file name string and mandant together form the key used by Create, GetItem and
        /// Delete alike.
        /// </summary>
        public CloudStorageFilesItem Create(string cloudStorageFile, short mandant)
        {
            return CloudStorageFilesItem.Create(Adapter,  cloudStorageFile,  mandant);
        }

        public CloudStorageFilesItem GetItem(string cloudStorageFile, short mandant)
        {
            // Uses false for uncommittedSnapshot, so it matches calling the next overload with
            // false.
            return CloudStorageFilesItem.Fetch(Adapter,  cloudStorageFile,  mandant,  false);
        }

        public CloudStorageFilesItem GetItem(string cloudStorageFile, short mandant, bool uncommittedSnapshot)
        {
            return CloudStorageFilesItem.Fetch(Adapter,  cloudStorageFile,  mandant,  uncommittedSnapshot);
        }

        /// <summary>
        /// Returns whatever bool CloudStorageFilesItem.Delete reports for this key, without
        /// interpreting it.
        /// </summary>
        public bool Delete(string cloudStorageFile, short mandant)
        {
            return CloudStorageFilesItem.Delete(Adapter,  cloudStorageFile,  mandant);
        }

        /// <summary>
        /// Selects by mandant only; the cloudStorageFile part of the key is not used for lists.
        /// </summary>
        public CloudStorageFilesSet GetList(short mandant)
        {
            return CloudStorageFilesSet.Fetch(Adapter,  mandant,  false);
        }

        public CloudStorageFilesSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return CloudStorageFilesSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
