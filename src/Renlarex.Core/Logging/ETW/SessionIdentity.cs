using System;

namespace Renlarex.Core.Logging.ETW
{
    ///<summary>
    /// This class defines two types of identifier for the logging sessions.
    ///  - SessionID : is the tracing session name that appears in the filename of the event tracing log file.
    ///  - SessionName : is the name that appears in the Event Viewer. 
    ///</summary>
    public class SessionIdentity
    {
        #region Constants

        private const string FileSessionNamePrefix = "SageFile_Session";
        #endregion

        #region Members

        private string _applicationID;
        private string _sessionID;
        private string _sessionName;

        #endregion

        #region Constructors

        /// <summary>Initializes a new instance of the <see cref="SessionIdentity"/> class.</summary>
        /// <param name="identifier">The identifier.</param>
        public SessionIdentity(string identifier)
        {
            // An identifier that already carries the prefix is split apart by
            // IsComposedIdentifier; any other identifier gets the prefix added to it.
            if (!IsComposedIdentifier(identifier))
            {
                _applicationID = identifier;
                CreateSessionID();
                CreateSessionName();
            }
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the session ID.
        /// </summary>
        /// <value>The actial id of the session.</value>
        public string ID
        {
            get { return _sessionID; }
            private set { _sessionID = value; }
        }

        /// <summary>
        /// Gets the session name.
        /// </summary>
        /// <value>The name that appears in the Windows Event Viewer.</value>
        public string Name
        {
            get { return _sessionName; }
            private set { _sessionName = value; }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Create the session name out of the <see cref="_applicationID"/> Guid string.
        /// </summary>
        private void CreateSessionName()
        {
            // ID and Name are built from the same text, so both always end up equal.
            ID = FileSessionNamePrefix + "_" + _applicationID;
        }

        /// <summary>
        /// Create the session ID also out of the <see cref="_applicationID"/> Guid string.
        /// </summary>
        private void CreateSessionID()
        {
            Name = FileSessionNamePrefix + "_" + _applicationID;
        }

        /// <summary>
        /// Determine if the identifier is a file logging session ID or a logging session ID.
        /// </summary>
        /// <param name="currentIdentifier">The identifier to check.</param>
        private bool IsComposedIdentifier(string currentIdentifier)
        {
            bool isValid = false;

            // StartsWith without a comparison argument uses the current culture and is case
            // sensitive.
            if (currentIdentifier.StartsWith(FileSessionNamePrefix))
            {
                // This is a composed identifier
                ID = currentIdentifier;
                Name = currentIdentifier;

                // Get the preset application ID
                _applicationID = currentIdentifier.Substring(FileSessionNamePrefix.Length + 1);
                isValid = true;
            }

            return isValid;
        }

        #endregion
    }
}
