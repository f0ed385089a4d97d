/*
 * HTTP methods as separate bits, so a set such as GET with POST fits in one value (1 + 4 = 5);
 * XmlEnum keeps the upper-case method names in serialized XML.
 */
using System;
using System.Xml.Serialization;
using System.Diagnostics.CodeAnalysis;

namespace Renlarex.Shared.Web
{
    [Flags()]
    public enum HttpMethod
    {
        [XmlEnum("GET")]
        GET = 1,

        [XmlEnum("PUT")]
        PUT = 2,

        [XmlEnum("POST")]
        POST = 4,

        [XmlEnum("DELETE")]
        DELETE = 8,

        [XmlEnum("OPTIONS")]
        OPTIONS = 16,

        [XmlEnum("HEAD")]
        HEAD = 32,

        [XmlEnum("TRACE")]
        TRACE = 64,

        [XmlEnum("CONNECT")]
        CONNECT = 128,
        
        [XmlEnum("PATCH")]
        PATCH = 256
    }
}
