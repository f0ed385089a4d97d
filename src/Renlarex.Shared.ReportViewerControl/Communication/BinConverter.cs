/*
 * Converts report data between byte arrays and objects. The To methods read bytes with
 * DataContainerBinarySerializer, or with BinaryFormatter for arbitrary objects, and build the
 * target type. The From methods write the matching types back to bytes with the same serializer.
 * Every method creates its own stream and serializer, so calls share no state and need no set
 * order.
 */
using System;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData.Serialization;

namespace Renlarex.Shared.ReportViewerControl.Communication
{
    public class BinConverter
    {
        /// <summary>
        /// Returns an empty ReportPart rather than null when data is null or does not deserialize
        /// to a DataContainer; only a DataContainer root is copied in through CreateFrom.
        /// </summary>
        public static ReportPart ToReportPart(byte[] data)
        {
            ReportPart reportPart = new ReportPart();
            if (data != null)
            {
                using (var stream = new MemoryStream(data))
                {
                    var serializer = new DataContainerBinarySerializer();
                    // The as cast gives null when the root object is some other type, such as a
                    // DataContainerSet, and that skips the copy.
                    DataContainer dc = serializer.ReadFromStream(stream, null) as DataContainer;
                    if (dc != null)
                    {
                        reportPart.CreateFrom(dc);
                    }

                    stream.Close();
                    stream.Dispose();
                }
            }
            return reportPart;
        }

        /// <summary>
        /// Expects the bytes to hold a DataContainerSet with one DataContainer per parameter; null
        /// data or any other root type gives an empty collection.
        /// </summary>
        public static NamedParameters ToNamedParameters(Byte[] data)
        {
            NamedParameters parameters = new NamedParameters();
            if (data != null)
            {
                using (var stream = new MemoryStream(data))
                {
                    var serializer = new DataContainerBinarySerializer();
                    DataContainerSet dataContainerSet = serializer.ReadFromStream(stream, null) as DataContainerSet;
                    if (dataContainerSet != null)
                    {
                        // Each container becomes a new NamedParameter, added in the order the set
                        // enumerates them, so a set of two containers yields two parameters.
                        foreach (DataContainer item in dataContainerSet)
                        {
                            NamedParameter parameter = new NamedParameter();
                            parameter.CreateFrom(item);
                            parameters.Add(parameter);
                        }
                    }

                    stream.Close();
                    stream.Dispose();
                }
            }
            return parameters;
        }

        /// <summary>
        /// Reads the same DataContainerSet layout as ToNamedParameters, but collects the
        /// NamedParameter items into a ReportParameters.
        /// </summary>
        public static ReportParameters ToReportParameters(Byte[] data)
        {
            ReportParameters parameters = new ReportParameters();
            if (data != null)
            {
                using (var stream = new MemoryStream(data))
                {
                    var serializer = new DataContainerBinarySerializer();
                    DataContainerSet dataContainerSet = serializer.ReadFromStream(stream, null) as DataContainerSet;
                    if (dataContainerSet != null)
                    {
                        foreach (DataContainer item in dataContainerSet)
                        {
                            NamedParameter parameter = new NamedParameter();
                            parameter.CreateFrom(item);
                            parameters.Add(parameter);
                        }
                    }

                    stream.Close();
                    stream.Dispose();
                }
            }
            return parameters;
        }

        /// <summary>
        /// Errors are logged and turned into a null result: a null array throws at data.Length, and
        /// bytes that are not a BinaryFormatter stream throw in Deserialize, and both are caught
        /// below.
        /// </summary>
        public static object ToObject(byte[] data)
        {
            object obj = null;
            try
            {
                using (var stream = new MemoryStream())
                {
                    var ms = new BinaryFormatter();
                    stream.Write(data, 0, data.Length);
                    // The stream is rewound after writing because Deserialize reads from the
                    // current position, which is at the end after Write.
                    stream.Seek(0, SeekOrigin.Begin);
                    obj = ms.Deserialize(stream);

                    stream.Close();
                    stream.Dispose();
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
            return obj;
        }

        /// <summary>
        /// A null argument is replaced by an empty ReportPart, so a byte array is always produced
        /// instead of passing null to the serializer.
        /// </summary>
        public static byte[] FromReportPart(ReportPart reportPart)
        {
            if (reportPart == null)
            {
                reportPart = new ReportPart();
            }
            byte[] retVal;
            using (var stream = new MemoryStream())
            {
                var serializer = new DataContainerBinarySerializer();
                serializer.WriteToStream(reportPart, stream, null);
                stream.Position = 0;
                retVal = stream.ToArray();

                stream.Close();
                stream.Dispose();
            }
            return retVal;
        }

        /// <summary>
        /// As in FromReportPart, null becomes an empty collection, written with the same serializer
        /// that ToNamedParameters reads with.
        /// </summary>
        public static byte[] FromNamedParameters(NamedParameters parameters)
        {
            if (parameters == null)
            {
                parameters = new NamedParameters();
            }
            byte[] retVal;
            using (var stream = new MemoryStream())
            {
                var serializer = new DataContainerBinarySerializer();
                serializer.WriteToStream(parameters, stream, null);
                stream.Position = 0;
                retVal = stream.ToArray();

                stream.Close();
                stream.Dispose();
            }
            return retVal;
        }

        public static byte[] FromReportParameters(ReportParameters parameters)
        {
            if (parameters == null)
            {
                parameters = new ReportParameters();
            }
            byte[] retVal;
            using (var stream = new MemoryStream())
            {
                var serializer = new DataContainerBinarySerializer();
                serializer.WriteToStream(parameters, stream, null);
                stream.Position = 0;
                retVal = stream.ToArray();

                stream.Close();
                stream.Dispose();
            }
            return retVal;
        }

        /// <summary>
        /// Uses BinaryFormatter, so the result belongs with ToObject rather than the DataContainer
        /// methods; unlike ToObject, this method does not catch exceptions.
        /// </summary>
        public static byte[] FromObject(object data)
        {
            byte[] retVal;
            using (var stream = new MemoryStream())
            {
                var ms = new BinaryFormatter();
                ms.Serialize(stream, data);
                retVal = stream.ToArray();

                stream.Close();
                stream.Dispose();
            }
            return retVal;
        }
    }
}
