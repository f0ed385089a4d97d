namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;

    /// <summary>
    /// Stores VIPO Control Center settings
    /// </summary>
    [Serializable]
    public class ControlCenterSettings : MetadataElement
    {
        /// <summary>
        /// Settings are keyed by ApplicationId alone, so each application has one settings entry.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "ApplicationId" };

        /// <summary>
        /// Initializes a new instance of the ControlCenterSettings class.
        /// </summary>
        public ControlCenterSettings()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Initializes a new instance of the ControlCenterSettings class with a
        /// given capacity and child capacity.
        /// </summary>
        /// <param name="capacity">
        /// The maximal count of properties this container can store at start
        /// (including the ones from the base class).
        /// </param>
        /// <param name="childrenCapacity">
        /// The maximal count of child containers this container can store at
        /// start.
        /// </param>
        public ControlCenterSettings(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            // Both constructors must set the key elements, or keyed lookup would not see
            // ApplicationId.
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Initializes a new instance of the ControlCenterSettings class with the given
        /// 'IDataContainerElement' to be wrapped and delegated to.
        /// </summary>
        /// <param name="container">
        /// The container this container will delegate its work to.
        /// </param>
        public ControlCenterSettings(IDataContainerElement container)
            : base(container)
        {
            this.SetKeyElements(_keyElements);
        }

        #region Functional Properties

        /// <summary>
        /// Gets or sets the ApplicationId
        /// </summary>
        public string ApplicationId
        {
            get { return GetValue<string>("ApplicationId"); }
            set
            {
                // The value is stored before the key-change notice is raised, so listeners read
                // the new key.
                this["ApplicationId"] = value;
                // Only ApplicationId raises this notice, because it is the only key field. Other
                // setters change data but not identity.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Gets or sets the CurrentPageIndex
        /// </summary>
        public int CurrentPageIndex
        {
            get { return GetValue<int>("CurrentPageIndex"); }
            set { this["CurrentPageIndex"] = value; }
        }

        /// <summary>
        /// Gets or sets the use dimming option
        /// </summary>
        public bool UseDimming
        {
            get { return GetValue<bool>("UseDimming"); }
            set { this["UseDimming"] = value; }
        }

        /// <summary>
        /// Gets or sets the Pages
        /// </summary>
        public PageSettings Pages
        {
            // No factory is passed here, unlike the other child getters in this namespace, so no
            // default is created when Pages is absent.
            get { return GetChild<PageSettings>("Pages"); }
            set { SetChild<PageSettings>(value, "Pages"); }
        }

        /// <summary>
        /// Gets or sets the Parts
        /// </summary>
        public UserParts Parts
        {
            // Also called without a factory, so no default is created when Parts is absent.
            get { return GetChild<UserParts>("Parts"); }
            set { SetChild<UserParts>(value, "Parts"); }
        }


        #endregion

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // Shows only the key, so entries can be told apart in logs.
            return string.Format("ControlCenterSettings: ApplicationId={0}", this.ApplicationId);
        }

        #endregion
    }
}
