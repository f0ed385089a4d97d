using System;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents an indexed value.
    /// </para>
    /// </summary>
    [MetadataType]
    public class IndexedValue : MetadataElement
    {
        #region Fields

        /// <summary>
        /// The key elements
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Index" };

        #endregion Fields

        #region Constructors

        /// <summary>
        /// Creates a new instance of the IndexedValue class.
        /// </summary>
        public IndexedValue()
            : this( 0, 0 )
        {
        }

        /// <summary>
        /// Creates a new instance of the IndexedValue class.
        /// </summary>
        /// <param name="capacity">The capacity of the <see cref="MemberProperties"/>.</param>
        /// <param name="childrenCapacity">The capacity of the <see cref="MemberChildren"/>.</param>
        public IndexedValue( int capacity, int childrenCapacity )
            : base( capacity, childrenCapacity )
        {
            // Index is the key, so parameters in a list are identified by their position number.
            SetKeyElements( _keyElements );
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the IndexedValue class.
        /// </para>
        /// </summary>
        /// <param name="container">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public IndexedValue( IDataContainerElement container )
            : base( container )
        {
            SetKeyElements( _keyElements );
        }

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Gets or sets the index.
        /// </summary>
        /// <value>
        /// The index.
        /// </value>
        [MetadataProperty]
        public int Index
        {
            get { return GetValue<int>( "Index" ); }
            set
            {
                this[ "Index" ] = value;
                // A changed Index must update the key, or lookups by index in the containing list
                // would go stale.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Gets or sets the string value.
        /// </summary>
        /// <value>
        /// The string value.
        /// </value>
        [MetadataProperty]
        public string Value
        {
            get { return GetValue<string>( "Value" ); }
            set { this[ "Value" ] = value; }
        }

        #endregion Properties
    }
}
