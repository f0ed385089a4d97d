/*
 * Attribute that attaches a free-text comment to any code element; it may be applied several
 * times, is inherited, and only stores and returns the comment.
 */
using System;

namespace Renlarex.OfficeLine.Shared
{
    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = true)]
    public sealed class RefactorWhenComInteropIsRemovedAttribute : Attribute
    {
        readonly string _comment;

        public RefactorWhenComInteropIsRemovedAttribute(string comment)
        {
            this._comment = comment;
        }

        public string Comment
        {
            get
            {
                return _comment;
            }
        }
    }
}
