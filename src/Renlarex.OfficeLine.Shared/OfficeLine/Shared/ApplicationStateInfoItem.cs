/*
 * Serializable record of one application state message: number, description, detail, source,
 * severity and a random id. Severity and Id are fixed when the object is built and have no
 * setters, while the text fields and number can be changed later. The constructors chain down to
 * the four-argument one, so a new item defaults to severity Error, number 0 and empty description
 * and source.
 */
using System;

namespace Renlarex.OfficeLine.Shared
{
    [Serializable]
    public class ApplicationStateInfoItem
    {
        #region private fields

        private int _number;
        private string _description;
        /// <summary>
        /// No constructor sets this field, so Detail stays null until it is assigned.
        /// </summary>
        private string _detail;
        private string _source;
        private Guid _id;
        /// <summary>
        /// Readonly and exposed without a setter, so a different severity needs a new item.
        /// </summary>
        private readonly ApplicationStateSeverity _severityType;

        #endregion

        #region ctors

        /// <summary>
        /// Creates a new instance of <see cref="ApplicationStateInfoItem"/>.
        /// </summary>
        /// <remarks>
        /// This default constructor creates an instance of <see cref="ApplicationStateSeverity.Error"/>
        /// </remarks>
        public ApplicationStateInfoItem()
            : this(ApplicationStateSeverity.Error)
        {
        }

        /// <summary>
        /// Creates a new instance of <see cref="ApplicationStateInfoItem"/>.
        /// </summary>
        public ApplicationStateInfoItem(ApplicationStateSeverity severityType)
            : this(0, string.Empty, string.Empty, severityType)
        {
        }

        /// <summary>
        /// Creates a new instance of <see cref="ApplicationStateInfoItem"/>.
        /// </summary>
        public ApplicationStateInfoItem(int number, string description, string source, ApplicationStateSeverity severityType)
        {
            _number = number;
            _description = description;
            _source = source;
            _severityType = severityType;
            // A fresh Guid per instance means two items with identical fields still differ in Id,
            // and Id cannot be reassigned afterwards.
            _id = Guid.NewGuid();
        }

        #endregion

        public int Number
        {
            set { _number = value; }
            get { return _number; }
        }

        public string Description
        {
            set { _description = value; }
            get { return _description; }
        }

        public string Detail
        {
            set { _detail = value; }
            get { return _detail; }
        }

        public string Source
        {
            set { _source = value; }
            get { return _source; }
        }

        public ApplicationStateSeverity Severity
        {
            get { return _severityType; }
        }


        public Guid Id
        {
            get { return _id; }
        }
    }
}
