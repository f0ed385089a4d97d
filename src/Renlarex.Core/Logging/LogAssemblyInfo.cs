using System;
using System.Reflection;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Logging
{
    public class LogAssemblyInfo
    {
        #region Fields

        private readonly string _fileName;
        private readonly string _pathAndName;
        private readonly string _version;

        private const string AssemblyInfoFormat = "{0} {1}";

        #endregion

        #region Constructors

        public LogAssemblyInfo(Assembly callingAssembly)
        {
            _fileName = callingAssembly.ManifestModule.Name;
            _pathAndName = callingAssembly.Location;
            _version = callingAssembly.ImageRuntimeVersion;
        }

        public LogAssemblyInfo(FileAttributesInfo callingAssembly)
        {
            _fileName = callingAssembly.Name;
            _pathAndName = callingAssembly.PathAndName;
            _version = "v" + callingAssembly.Version;
        }

        #endregion

        #region Properties

        public string FileName
        {
            get { return _fileName; }
        }

        public string PathAndName
        {
            get { return _pathAndName; }
        }

        public string Version
        {
            get { return _version; }
        }

        #endregion

        #region Methods

        public string GetAssemblyInfoString()
        {
            return string.Format(AssemblyInfoFormat, PathAndName, Version);
        }

        #endregion
    }
}
