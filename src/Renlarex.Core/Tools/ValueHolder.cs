/*
 * Holds one value of type T that any holder of the instance can read and replace.
 */
namespace Renlarex.Core.Tools
{
    public class ValueHolder<T>
    {
        public T Value { get; set; }
    }
}
