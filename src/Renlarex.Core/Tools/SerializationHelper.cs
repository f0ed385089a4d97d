using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace Renlarex.Core.Tools
{
	public static class SerializationHelper
	{
		/// <summary>
		/// Runs the binary formatter serializer to serialize the {serializationValue} object and save it into the file {fileName}.
		/// </summary>
		/// <param name="fileName">File path.</param>
		/// <param name="serializationValue">An serializable object instance to write into the file.</param>
		public static void SerializeBinary(string fileName, object serializationValue)
		{
			using (FileStream fileStream = new FileStream(fileName, FileMode.Create))
			{
				BinaryFormatter f = new BinaryFormatter();
				f.Serialize(fileStream, serializationValue);
			}
		}

		/// <summary>
		/// Runs Binary Formatter's deserializer to read an serialized file into a .NET object.
		/// You must cast the return object into the desired object type.
		/// </summary>
		/// <param name="fileName">The file to read.</param>
		/// <returns>A new .NET object instance.</returns>
		public static object DeserializeBinary(string fileName)
		{
			object result;
			using (FileStream fileStream = new FileStream(fileName, FileMode.Open, FileAccess.Read))
			{
				BinaryFormatter formatter = new BinaryFormatter();
				result = formatter.Deserialize(fileStream);
				return result;
			}
		}
	}
}
