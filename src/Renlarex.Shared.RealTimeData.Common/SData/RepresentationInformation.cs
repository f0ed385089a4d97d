// Stands for the representation annotation of the product's own SData library, which is not in
// the tree. Written from its callers in this part and in the control center.
using System;
using Renlarex.Core.Tools;
using Renlarex.Shared.SData.Syndication;

namespace Renlarex.Shared.SData.Syndication
{
    /// <summary>
    /// Presentation hints that travel with a payload as an annotation: comma-separated tags and
    /// the names of the fields shown read-only, disabled or hidden.
    /// </summary>
    [Serializable]
    public class RepresentationInformation
    {
        public string Tags { get; set; }

        public string ReadOnlyFields { get; set; }

        public string DisabledFields { get; set; }

        public string HiddenFields { get; set; }
    }

    /// <summary>
    /// Decides whether a representation is worth sending.
    /// </summary>
    public class RepresentationInformationBuilder
    {
        private readonly RepresentationInformation _representation;

        public RepresentationInformationBuilder(RepresentationInformation representation)
        {
            _representation = representation;
        }

        /// <summary>
        /// Returns the representation when it holds anything, otherwise null, so that setting
        /// the result as annotation removes an empty one.
        /// </summary>
        public RepresentationInformation BuildOnlyIfRequired()
        {
            if (_representation == null
                || (string.IsNullOrEmpty(_representation.Tags)
                    && string.IsNullOrEmpty(_representation.ReadOnlyFields)
                    && string.IsNullOrEmpty(_representation.DisabledFields)
                    && string.IsNullOrEmpty(_representation.HiddenFields)))
                return null;

            return _representation;
        }
    }
}

namespace Renlarex.Shared.SData
{
    /// <summary>
    /// Access to the representation annotation of a container or set.
    /// </summary>
    public static class RepresentationInformationExtensions
    {
        public static RepresentationInformation GetRepresentationInformation(this AnnotatableObject data)
        {
            return data.GetAnnotation<RepresentationInformation>();
        }

        public static RepresentationInformation GetOrAddRepresentationInformation(this AnnotatableObject data)
        {
            return data.GetOrAddAnnotation<RepresentationInformation>();
        }
    }
}
