/*
 * Chooses how FormatColumnName renders a column: bare, qualified, aliased or combined.
 */
namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    public enum ColumnNameFormat
    {
        Simple = 0,
        Qualified = 1,
        Alias = 2,
        QualifiedWithAlias = 3,
        AliasReverted = 4
    }
}
