/*
 * Extends the XML settings store so several processes can share one file. Reads first reload the
 * document when the file has changed since this instance last wrote it. Each write opens the file
 * read-write while others may only read, reloads, applies the change, saves and closes again.
 * Between BeginBatch and CommitBatch the file stays open and unshared, and saves are held back
 * until the commit writes once; RollbackBatch closes the file and reloads it, which drops the held
 * changes.
 */
using System.IO;
using System.Threading;
using System.Xml;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Shared.Properties;

namespace Renlarex.Settings.OfficeLine
{
    public class XmlRegistryConcurrentAccess : XmlRegistryAdapter, IXmlRegistryBatch
    {
        #region Fields
        /// <summary>
        /// Created inline so it already exists when the base constructor's Load calls the
        /// overridden DoLoad.
        /// </summary>
        private readonly FileStreamAccess _fileStreamAccess = new FileStreamAccess();
        private readonly Renlarex.Core.Tools.FileChangedChecker _fileChangedChecker;
        private bool _batchmode;
        #endregion

        #region Constructors
        public XmlRegistryConcurrentAccess(string configFilePath, string rootNodeName, string rootNodeAlias)
            : base(configFilePath, rootNodeName, rootNodeAlias)
        {
            // Assigned only after the base constructor has loaded the file, so that first load
            // does not use it.
            _fileChangedChecker = new Renlarex.Core.Tools.FileChangedChecker(configFilePath);
        }
        #endregion

        #region IXmlRegistryBatch Members

        /// <summary>
        /// Repeated calls while a batch is open do nothing. If loading fails, the file is closed
        /// again and the batch does not start.
        /// </summary>
        public void BeginBatch()
        {
            if (_batchmode)
            {
                return;
            }

            _fileStreamAccess.Open(ConfigFilePath, true);
            try
            {
                Load();
            }
            catch
            {
                _fileStreamAccess.Close(false);
                throw;
            }
            _batchmode = true;
        }

        public void CommitBatch()
        {
            if (!_batchmode)
            {
                return;
            }

            // Cleared before saving because DoSave skips writing while the batch flag is set;
            // Save(true) then writes even if nothing changed.
            _batchmode = false;

            Save(true);
            _fileStreamAccess.Close(false);
        }

        public void RollbackBatch()
        {
            if (!_batchmode)
            {
                return;
            }

            _batchmode = false;

            _fileStreamAccess.Close(false);
            // Reloads from disk after closing, which discards the in-memory changes made during
            // the batch.
            Load();
        }

        #endregion

        protected override object DoQueryValue(string subkey, string value, object defaultValue, string key)
        {
            ReloadIfRequired();
            return base.DoQueryValue(subkey, value, defaultValue, key);
        }

        protected override string DoQueryString(string subkey, string value, string defaultValue, string key)
        {
            ReloadIfRequired();
            return base.DoQueryString(subkey, value, defaultValue, key);
        }

        protected override int DoQueryInt32(string subkey, string value, int defaultValue, string key)
        {
            ReloadIfRequired();
            return base.DoQueryInt32(subkey, value, defaultValue, key);
        }

        #region Update methodes

        protected override void DoSetValue(string completedKey, string value, object data)
        {
            DoConfigAction(base.DoSetValue, completedKey, value, data);
        }

        protected override void DoDeleteValue(string completedKey, string value)
        {
            DoConfigAction(InternalDoDeleteValue, completedKey, value, null);
        }

        protected override void DoDeleteKey(string completedKey)
        {
            DoConfigAction(InternalDoDeleteKey, completedKey, null, null);
        }

        #endregion

        #region Enum methodes

        protected override string[] DoEnumValue(string subkey, string key)
        {
            ReloadIfRequired();
            return base.DoEnumValue(subkey, key);
        }

        protected override string[] DoEnumKey(string subkey, string key)
        {
            ReloadIfRequired();
            return base.DoEnumKey(subkey, key);
        }

        #endregion

        /// <summary>
        /// Reads through the stream that is already held open for a write or batch, because the
        /// sharing mode of that handle would refuse a second one; otherwise the file is opened
        /// briefly for reading.
        /// </summary>
        protected override void DoLoad(XmlDocument xmlDoc, string configFilePath)
        {
            if (_fileStreamAccess.IsOpen)
            {
                xmlDoc.Load(_fileStreamAccess.CurrentFileStream);
                return;
            }

            using (FileStream fileStream = FileStreamAccess.OpenFileStream(configFilePath, FileShare.Read, FileAccess.Read))
            {
                xmlDoc.Load(fileStream);
            }
        }

        protected override void DoSave(XmlDocument xmlDoc, string configFilePath)
        {
            if (_batchmode)
            {
                return;
            }

            // Marks the file unchanged after this write, so the next read does not reload it
            // needlessly.
            _fileStreamAccess.Save(xmlDoc);
            _fileChangedChecker.SetUnchanged();
        }

        /// <summary>
        /// A batch holds the file with no sharing, so no other process can have changed it and the
        /// check is skipped.
        /// </summary>
        private void ReloadIfRequired()
        {
            if (_batchmode)
            {
                return;
            }

            if (_fileChangedChecker.IsChanged)
            {
                Load();
            }
        }

        /// <summary>
        /// Adapts base.DoDeleteKey to the ConfigAction signature; value and data are unused.
        /// </summary>
        private void InternalDoDeleteKey(string completedKey, string value, object data)
        {
            base.DoDeleteKey(completedKey);
        }

        private void InternalDoDeleteValue(string completedKey, string value, object data)
        {
            base.DoDeleteValue(completedKey, value);
        }

        private delegate void ConfigAction(string completedKey, string value, object data);

        /// <summary>
        /// The file is opened before reloading, so no other process can write between reading the
        /// current state and saving the change. In batch mode the stream is already open and stays
        /// open afterwards.
        /// </summary>
        private void DoConfigAction(ConfigAction doAction,string completedKey, string value, object data)
        {
            try
            {
                _fileStreamAccess.Open(ConfigFilePath, _batchmode);
                ReloadIfRequired();
                doAction(completedKey, value, data);
                // Writes only when the action changed something; in batch mode DoSave holds the
                // write back.
                Save();
            }
            finally
            {
                _fileStreamAccess.Close(_batchmode);
            }
        }

        private class FileStreamAccess
        {
            private FileStream _fileStream;

            /// <summary>
            /// Does nothing when a stream is already open. A batch opens the file with no sharing;
            /// otherwise other processes may still read it.
            /// </summary>
            public void Open(string configFilePath, bool batchmode)
            {
                if (_fileStream != null)
                {
                    return;
                }

                //im Batchmode dürfte keiner außer uns auf der Datei zugreifen
                FileShare fileShareMode = batchmode? FileShare.None:FileShare.Read;
                _fileStream = OpenFileStream(configFilePath, fileShareMode, FileAccess.ReadWrite);
            }

            /// <summary>
            /// Keeps the stream open in batch mode, so later actions reuse it.
            /// </summary>
            public void Close(bool batchmode)
            {
                if (batchmode)
                {
                    return;
                }

                if (_fileStream == null)
                {
                    return;
                }

                _fileStream.Dispose();
                _fileStream = null;
            }

            /// <summary>
            /// Truncates before writing so a shorter document leaves no old bytes at the end, and
            /// flushes before the stream is closed; a stream must already be open.
            /// </summary>
            public void Save(XmlDocument xmlDoc)
            {
                _fileStream.SetLength(0);
                xmlDoc.Save(_fileStream);
                _fileStream.Flush();
            }

            public bool IsOpen
            {
                get { return (_fileStream != null); }
            }

            public FileStream CurrentFileStream
            {
                get { return _fileStream; }
            }

            /// <summary>
            /// Tries up to 200 times, 30 ms apart (about six seconds), and retries on any
            /// exception. The file is created when it does not exist, and SettingsAccessException
            /// is thrown once all attempts fail.
            /// </summary>
            public static FileStream OpenFileStream(string fileName, FileShare fileShareMode, FileAccess fileAccessMode)
            {
                FileStream fileStream = null;
                int retry = 200;
                const int retrySleepingTime = 30;

                while (retry > 0)
                {
                    try
                    {
                        fileStream = new FileStream(fileName, FileMode.OpenOrCreate, fileAccessMode, fileShareMode);
                    }
                    catch
                    {

                        retry--;
                        Thread.Sleep(retrySleepingTime);
                        continue;
                    }
                    break;
                }

                if (retry == 0)
                {
                    throw new Renlarex.Core.Settings.SettingsAccessException(Resources.SettingsIsLockedMessageFormat(fileName));
                }

                return fileStream;
            }
        }
    }
}
