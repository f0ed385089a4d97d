/*
 * Lets a type write itself to a FastBinaryWriter and read itself back from a FastBinaryReader.
 */
namespace Renlarex.Core.Serialization
{
    public interface IFastBinarySerializable
    {
        void WriteTo(FastBinaryWriter writer);
        void ReadFrom(FastBinaryReader reader);
    }
    
}
