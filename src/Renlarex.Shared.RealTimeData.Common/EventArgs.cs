/*
 * Event argument that carries one value of type T, which handlers can read or replace.
 */
using System;
namespace Renlarex.Shared.RealTimeData.Common
{
    public class EventArgs<T> : EventArgs
    {
        public EventArgs(T value)
        {
            Value = value;
        }

        public T Value { get; set; }
    }
}
