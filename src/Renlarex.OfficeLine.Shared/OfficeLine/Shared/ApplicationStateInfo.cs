using System;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Linq;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Errors and warnings collected while the application works, in the order they were appended.
    /// An instance attached to a parent also appends every new item to the parent.
    /// </summary>
    [Serializable]
    public class ApplicationStateInfo : Collection<ApplicationStateInfoItem>
    {
        private ApplicationStateInfo _parent;

        /// <summary>
        /// Forwards every item appended from now on to the given parent as well.
        /// </summary>
        public void Attach(ApplicationStateInfo parent)
        {
            _parent = parent;
        }

        public void Detach()
        {
            _parent = null;
        }

        protected override void InsertItem(int index, ApplicationStateInfoItem item)
        {
            base.InsertItem(index, item);

            if (_parent != null && !ReferenceEquals(_parent, this))
            {
                _parent.Add(item);
            }
        }

        /// <summary>
        /// Appends an error; the description is used as a format when arguments are given.
        /// </summary>
        public ApplicationStateInfoItem AppendError(int number, string description, params object[] args)
        {
            return AppendErrorWithSource(number, description, string.Empty, args);
        }

        public ApplicationStateInfoItem AppendErrorWithSource(int number, string description, string source, params object[] args)
        {
            return Append(number, description, source, ApplicationStateSeverity.Error, args);
        }

        public ApplicationStateInfoItem AppendWarningWithSource(int number, string description, string source, params object[] args)
        {
            return Append(number, description, source, ApplicationStateSeverity.Warning, args);
        }

        /// <summary>
        /// Appends the exception as an error: its HResult (the error number of an
        /// <see cref="OfficeLineException"/>), message and source; the full text goes to Detail.
        /// </summary>
        public ApplicationStateInfoItem AppendException(Exception exception)
        {
            if (exception == null)
                throw new ArgumentNullException(nameof(exception));

            var item = new ApplicationStateInfoItem(exception.HResult, exception.Message, exception.Source ?? string.Empty, ApplicationStateSeverity.Error);
            item.Detail = exception.ToString();
            Add(item);
            return item;
        }

        public int NumberOfErrors
        {
            get { return this.Count(item => item.Severity == ApplicationStateSeverity.Error); }
        }

        public int NumberOfWarnings
        {
            get { return this.Count(item => item.Severity == ApplicationStateSeverity.Warning); }
        }

        /// <summary>
        /// The index-th error (zero based), warnings not counted.
        /// </summary>
        public ApplicationStateInfoItem GetError(int index)
        {
            return this.Where(item => item.Severity == ApplicationStateSeverity.Error).ElementAt(index);
        }

        /// <summary>
        /// The index-th warning (zero based), errors not counted.
        /// </summary>
        public ApplicationStateInfoItem GetWarning(int index)
        {
            return this.Where(item => item.Severity == ApplicationStateSeverity.Warning).ElementAt(index);
        }

        /// <summary>
        /// The descriptions of all items, one per line.
        /// </summary>
        public string GetDescriptionSummary()
        {
            return string.Join(Environment.NewLine, this.Select(item => item.Description));
        }

        private ApplicationStateInfoItem Append(int number, string description, string source, ApplicationStateSeverity severity, object[] args)
        {
            if (args != null && args.Length > 0 && description != null)
            {
                description = string.Format(CultureInfo.CurrentCulture, description, args);
            }

            var item = new ApplicationStateInfoItem(number, description, source, severity);
            Add(item);
            return item;
        }
    }
}
