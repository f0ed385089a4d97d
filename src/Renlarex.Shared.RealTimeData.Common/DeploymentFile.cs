using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using ValidationException = Renlarex.Shared.RealTimeData.Common.Exceptions.ValidationException;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Description of a deployment file. Allows to update content of Resources (common/package and server/client)
    /// with optional additional information about current version of the resource.
    /// </summary>
    [Serializable, MetadataType]
    public class DeploymentFile : PackageBase
    {
        /// <summary>
        /// Name, PartnerId and PackageId form the key, so the same file name may appear once in
        /// each package.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Constructor
        /// </summary>
        public DeploymentFile()
        {
            // Without this call, a new file would have no key elements and no default target or
            // action.
            Initialize();
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="capacity"></param>
        /// <param name="childrenCapacity"></param>
        public DeploymentFile(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            Initialize();
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="container"></param>
        public DeploymentFile(IDataContainerElement container)
            : base(container)
        {
            // The container constructor sets only the keys, and the target and action come from
            // the stored data.
            SetKeyElements(_keyElements);
        }

        private void Initialize()
        {
            SetKeyElements(_keyElements);

            // New files default to the server target with no action after download.
            Fill("DeploymentTarget", Enumerations.DeploymentTargetType.Server);
            Fill("DeploymentAction", Enumerations.DeploymentActionType.None);
        }

        /// <summary>
        /// Unique name of resource.
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set { this["Name"] = value; OnKeyChanged(); }
        }

        /// <summary>
        /// Optional description of resource.
        /// </summary>
        [MetadataProperty]
        public string Description
        {
            get { return GetValue<string>("Description"); }
            set { this["Description"] = value; }
        }

        /// <summary>
        /// Optional value of property Category.
        /// </summary>
        [MetadataProperty]
        public string Category
        {
            get { return GetValue<string>("Category"); }
            set { this["Category"] = value; }
        }

        /// <summary>
        /// Defines where from to read the content of the resource.
        /// </summary>
        [MetadataProperty]
        public string FilePath
        {
            get { return GetValue<string>("FilePath"); }
            set { this["FilePath"] = value; }
        }

        /// <summary>
        /// Optional value of property Version.
        /// </summary>
        [MetadataProperty]
        public string FileVersion
        {
            get { return GetValue<string>("FileVersion"); }
            set { this["FileVersion"] = value; }
        }

        /// <summary>
        /// Optional value of property date.
        /// </summary>
        [MetadataProperty]
        public DateTime FileDate
        {
            get { return GetValue<DateTime>("FileDate"); }
            set { this["FileDate"] = value; }
        }

        /// <summary>
        /// Content of the resource.
        /// </summary>
        [MetadataProperty]
        public byte[] Content
        {
            get { return GetValue<byte[]>("Content"); }
            set { this["Content"] = value; }
        }

        /// <summary>
        /// Defines the target consumer of the deploymentfiles.
        /// </summary>
        [MetadataProperty]
        public Enumerations.DeploymentTargetType DeploymentTarget
        {
            get { return GetValue<Enumerations.DeploymentTargetType>("DeploymentTarget"); }
            set { this["DeploymentTarget"] = value; }
        }

        /// <summary>
        /// Defines the action to execute after downloading the DeploymentFile
        /// </summary>
        [MetadataProperty]
        public Enumerations.DeploymentActionType DeploymentAction
        {
            get { return GetValue<Enumerations.DeploymentActionType>("DeploymentAction"); }
            set { this["DeploymentAction"] = value; }
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override void Validate()
        {
            // Name is not listed here, so a whole-instance validation checks Name only if the base
            // class does; Validate("Name") is still handled below.
            base.Validate();
            Validate("PartnerId");
            Validate("PackageId");
            Validate("FilePath");
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> exceptions = base.EvalValidate();

            EvalValidate(exceptions, "PartnerId");
            EvalValidate(exceptions, "PackageId");
            EvalValidate(exceptions, "FilePath");

            return exceptions;
        }

        /// <summary>
        /// Validates a specific property
        /// </summary>
        /// <param name="propertyName"></param>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.NullValidation("Name", Name);
                    // The name must not be null, may be at most 64 characters, and may contain
                    // only valid name characters, in that order.
                    ValidationHelper.StringLengthValidation("Name", Name, 64);
                    ValidationHelper.ValidateNameChars("Name", Name);
                    break;
                case "FilePath":
                    // A null path is reported under the name "Value" rather than "FilePath".
                    ValidationHelper.NullValidation("Value", FilePath);
                    break;
            }
        }

        /// <summary>
        /// Returns a string which identifies this instance.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            return string.Format("DeploymentFile: Name={0}, KeyValue={1}", Name, KeyValue);
        }
    }

    /// <summary>
    /// Container of Deploymentfiles.
    /// </summary>
    [Serializable]
    public class DeploymentFiles : DataContainerSet<DeploymentFile>
    {
        public DeploymentFiles()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="element"></param>
        public DeploymentFiles(IDataContainerElement element)
            : base(element)
        {
        }

        /// <summary>
        /// Returns a string which identifies this collection.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String"></see> that represents the current instance.
        /// </returns>
        public override string ToString()
        {
            return string.Format("DeploymentFiles: Count={0}", Count);
        }
    }
}
