/*
 * Pairs an application name and a user name, both required, with a mutable list of annotation
 * strings. Clone builds an independent copy of that list, and Equals compares the names and then
 * the annotations without regard to their order.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.OfficeLine.Shared
{
    public class ApplicationTokenAnnotationsInfo
        : ICloneable,
            IEquatable<ApplicationTokenAnnotationsInfo>
    {
        #region private fields

        private readonly string _app;
        private readonly string _userName;
        private readonly IList<string> _annotations;

        #endregion

        #region ctors

        /// <summary>
        /// Both arguments must be non-empty; each raises ArgumentNullException when null or empty.
        /// </summary>
        public ApplicationTokenAnnotationsInfo(string app, string userName)
        {
            if (String.IsNullOrEmpty(app))
                throw new ArgumentNullException("app");

            if (String.IsNullOrEmpty(userName))
                throw new ArgumentNullException("userName");

            _app = app;
            _userName = userName;

            // The list starts empty and Annotations returns it directly, so callers add and remove
            // entries on this instance's own list.
            _annotations = new List<string>();
        }

        #endregion

        public string App
        {
            get { return _app; }
        }

        public string UserName
        {
            get { return _userName; }
        }

        public IList<string> Annotations
        {
            get { return _annotations; }
        }

        #region ICloneable Members

        /// <summary>
        /// The constructor reruns its argument checks, which always pass because App and UserName
        /// were already validated; the strings are added to a new list, so later edits to either
        /// list leave the other unchanged.
        /// </summary>
        public object Clone()
        {
            var info = new ApplicationTokenAnnotationsInfo(App, UserName);

            foreach (var annotation in Annotations)
                info.Annotations.Add(annotation);

            return info;
        }

        #endregion

        #region IEquatable<ApplicationTokenAnnotationsInfo> Members

        public bool Equals(ApplicationTokenAnnotationsInfo other)
        {
            if (other == null)
                return false;

            // The names are compared with the string != operator, which is ordinal and
            // case-sensitive.
            if (other.App != App)
                return false;

            if (other.UserName != UserName)
                return false;

            // Check annotations...

            if (other.Annotations.Count != Annotations.Count)
                return false;

            // Order is ignored: ["a","b"] equals ["b","a"] because both have two entries and each
            // of other's entries is found here with the invariant-culture comparer.
            foreach (var annotation in other.Annotations)
            {
                if (!Annotations.Contains(annotation, StringComparer.InvariantCulture))
                    return false;
            }

            return true;
        }

        #endregion

        public override string ToString()
        {
            // Annotations are joined with ", ", giving for example "App: x; User: y; Annotations:
            // a, b", and an empty list leaves nothing after the last label.
            return String.Format("App: {0}; User: {1}; Annotations: {2}", App, UserName, String.Join(", ", Annotations));
        }
    }
}
