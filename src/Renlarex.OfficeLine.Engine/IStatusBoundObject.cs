/*
 * Reset takes a StatusBinding flag combination; Load takes no arguments.
 */
namespace Renlarex.OfficeLine.Engine
{
    public interface IStatusBoundObject
    {
        void Reset(StatusBinding statusBinding);
        void Load();
    }
}
