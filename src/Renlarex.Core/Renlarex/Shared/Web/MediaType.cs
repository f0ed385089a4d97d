/*
 * Media types numbered from zero, each mapped by XmlEnum to its MIME string, so XML serialization
 * writes and reads the MIME text instead of the member name.
 */
using System.Xml.Serialization;
using System.Diagnostics.CodeAnalysis;

namespace Renlarex.Shared.Web
{
    public enum MediaType
    {
        [XmlEnum("text/plain")]
        Text = 0,

        [XmlEnum("text/html")]
        Html,

        [XmlEnum("application/atom+xml")]
        Atom,

        /// <summary>
        /// This string includes a type parameter, so only the full text, parameter included, maps
        /// back to AtomEntry when the XML is read.
        /// </summary>
        [XmlEnum("application/atom+xml;type=entry")]
        AtomEntry,

        [XmlEnum("application/rss+xml")]
        RSS,

        [XmlEnum("application/xml")]
        Xml,

        [XmlEnum("image/png")]
        ImagePNG,

        [XmlEnum("image/jpeg")]
        ImageJPEG,

        [XmlEnum("image/gif")]
        ImageGIF,

        [XmlEnum("image/tiff")]
        ImageTIFF,

        [XmlEnum("image/bmp")]
        ImageBMP,

        [XmlEnum("application/xsl")]
        XSLT,

        [XmlEnum("text/css")]
        CSS,

        [XmlEnum("application/json")]
        JSON,

        [XmlEnum("application/bson")]
        BSON,

        [XmlEnum("application/x-www-form-urlencoded")]
        Form,

        /// <summary>
        /// BinaryContainer maps to a vendor-tree media type rather than a general registered one.
        /// </summary>
        [XmlEnum("application/vnd.sage.de.container.binary")]
        BinaryContainer
    }
}
