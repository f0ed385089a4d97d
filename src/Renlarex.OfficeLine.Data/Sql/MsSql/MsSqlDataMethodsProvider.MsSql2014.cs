namespace Renlarex.OfficeLine.Data.Sql.MsSql
{
    /// <summary>
    /// Data methods provider for Microsoft SQL Server 2014 and later (versions 120 to 140). These
    /// servers still accept every statement of the 2005 feature level, so it uses them unchanged.
    /// </summary>
    public class MsSqlDataMethodsProviderMsSql2014
        : MsSqlDataMethodsProviderMsSql2005
    {
        public MsSqlDataMethodsProviderMsSql2014(IGenericDevice device)
            : base(device)
        {
        }
    }
}
