/*
 * A keyed store of commands. TryGetValue avoids failing on a key that is absent.
 */
namespace Renlarex.OfficeLine.Data
{
    public interface IGenericCommandCache
    {
        IGenericCommand this[string key] { get; }

        IGenericCommand Add(string key, IGenericCommand command);

        void Clear();
        void Remove(string key);
        bool Contains(string key);
        bool TryGetValue(string key, out IGenericCommand command);
    }
}
