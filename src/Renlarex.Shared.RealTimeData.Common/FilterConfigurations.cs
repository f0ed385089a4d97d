using System;
using System.Linq;
using System.IO;
using System.Xml.Linq;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents a collection of filter configurations.
    /// </para>
    /// </summary>
    [Serializable]
    public class FilterConfigurations : DataContainerSet<FilterConfiguration>
    {
        /// <summary>
        /// Creates a new instance of the FilterConfigurations class.
        /// </summary>
        public FilterConfigurations()
        {
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the FilterConfigurations class.
        /// </para>
        /// </summary>
        /// <param name="element">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public FilterConfigurations( IDataContainerElement element )
            : base( element )
        {
        }

        /// <summary>
        /// Gets a string that represents the current object.
        /// </summary>
        /// <returns>
        /// A string that represents the current object.
        /// </returns>
        public override string ToString()
        {
            return string.Format( "RowSetConfigurations: Count={0}", Count );
        }

        /// <summary>
        /// Converts the FilterConfigurations into an Xml element.
        /// </summary>
        /// <returns></returns>
        public XElement ToXElement()
        {
            var root = new XElement( "FilterConfigurations" );

            // Each configuration is written as a child in set order, and an empty set gives an
            // empty root element.
            this.ForEach( item => { root.Add( item.ToXElement() ); } );

            return root;
        }

        /// <summary>
        /// Converts the FilterConfigurations into an Xml string.
        /// </summary>
        /// <returns></returns>
        public string ToXmlString()
        {
            return ToXElement()
                .ToString();
        }

        /// <summary>
        /// Converts an Xml element into a filter configurations object.
        /// </summary>
        /// <param name="element"></param>
        /// <returns></returns>
        public static FilterConfigurations LoadFrom( XElement element )
        {
            if ( element == null )
                return null;

            var result = new FilterConfigurations();

            // Only direct FilterConfiguration children are read, and other elements are ignored.
            element.Elements( "FilterConfiguration" )
                       .ForEach(
                           item =>
                           {
                               result.Add( FilterConfiguration.LoadFrom( item ) );
                           } );

            return result;
        }

        /// <summary>
        /// Converts an Xml string into a filter configurations object.
        /// </summary>
        /// <param name="xml"></param>
        /// <returns></returns>
        public static FilterConfigurations LoadFromXmlString( string xml )
        {
            // Both null and empty input return null rather than an empty collection.
            if ( string.IsNullOrEmpty( xml ) )
                return null;


            using ( var reader = new StringReader( xml ) )
            {
                // Malformed XML makes XElement.Load throw; the exception is not caught here.
                var element = XElement.Load( reader );

                return LoadFrom( element );
            }

        }
    }
}
