/*
 * A single Entry method that receives a Mandant and returns nothing.
 */
namespace Renlarex.OfficeLine.Engine
{
    public interface IDllCallExecute
    {
        void Entry(Mandant mandant);
    }
}
