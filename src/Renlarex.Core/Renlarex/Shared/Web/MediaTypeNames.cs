using System;
using System.Reflection;
using System.Xml.Serialization;

namespace Renlarex.Shared.Web
{
    /// <summary>
    /// Content type texts of the <see cref="MediaType"/> values (from their XmlEnum names).
    /// </summary>
    public static class MediaTypeNames
    {
        public static string GetMediaType(MediaType mediaType)
        {
            var field = typeof(MediaType).GetField(mediaType.ToString(), BindingFlags.Public | BindingFlags.Static);
            var attribute = field == null ? null : (XmlEnumAttribute)Attribute.GetCustomAttribute(field, typeof(XmlEnumAttribute));
            return attribute != null ? attribute.Name : mediaType.ToString();
        }
    }
}
