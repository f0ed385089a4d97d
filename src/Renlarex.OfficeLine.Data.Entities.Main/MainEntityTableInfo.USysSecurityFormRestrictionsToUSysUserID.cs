/*
 * Describes the column layout of twelve tables to code that reads ITableInfo objects: each public
 * static method builds a fresh TableInfo, registers its columns through AddColumn in ordinal order
 * and returns it. The methods take no arguments and return ITableInfo, so each fits the
 * GetInfoDelegate signature declared in this partial class. Nothing is cached or shared between
 * calls, and no call depends on another. Every AddColumn call passes the column name, a zero-based
 * ordinal, a run of boolean flags with one integer as the fourth argument, and the CLR type last;
 * every table ends with a byte[] Timestamp column.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data.Schema;

    /// <summary>
    /// A class to provide information about the tables in the Entities of the MainSoftware
    /// </summary>
    public partial class MainEntityTableInfo :  IEntityTableInfoProvider
    {
        /// <summary>
        /// Defines a delegate signature
        /// </summary>
        public delegate ITableInfo GetInfoDelegate();

        #region Public Methods

        /// <summary>
        /// Returns the ITableInfo for the USysSecurityFormRestrictions table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityFormRestrictions()
        {
            // Every table in this class is constructed with the same two true flags after its
            // name. Columns 0 to 3 are the leading run whose sixth argument is true, each with
            // false as fifth; UserRights has the reverse, fifth true and sixth false.
            ITableInfo info = new TableInfo("USysSecurityFormRestrictions", true, true);
            // The fourth argument is nonzero only on string columns, for example 255 here and 128
            // on UserName; Int16, int and byte[] columns pass 0.
            info.AddColumn("FormName", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ControlKey", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("UserType", 2, false, 0, false, true, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("UserName", 3, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("UserRights", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            // Only the Timestamp columns set both the third and the eighth argument; ParameterID
            // in USysSecurityParameter is the one other column with the third set.
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSecurityOptions table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityOptions()
        {
            // The leading run here is two columns, PermissionName and OptionName; Description and
            // RightsMask pass fifth true and sixth false.
            ITableInfo info = new TableInfo("USysSecurityOptions", true, true);
            // PermissionName passes 255 in each of the five tables that define it, and OptionName
            // passes 100 both here and in USysSecurityRights.
            info.AddColumn("PermissionName", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OptionName", 1, false, 100, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Description", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RightsMask", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSecurityParameter table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityParameter()
        {
            ITableInfo info = new TableInfo("USysSecurityParameter", true, true);
            // ParameterID is the only column in this class with the eleventh argument true, and
            // the only non-Timestamp column with the third set; it alone forms the leading run
            // here.
            info.AddColumn("ParameterID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("PermissionName", 1, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RuleName", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // UserType and UserName appear here as trailing columns with fifth true, while in
            // USysSecurityFormRestrictions and USysSecurityRights they belong to the leading run.
            info.AddColumn("UserType", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("UserName", 4, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("CompareOperator", 5, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("CompareValue", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("CompareValue2", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSecurityPermissions table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityPermissions()
        {
            // Only PermissionName is in the leading run; Type is an Int16 column and so passes 0
            // as its fourth argument.
            ITableInfo info = new TableInfo("USysSecurityPermissions", true, true);
            info.AddColumn("PermissionName", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Description", 1, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PermissionGroup", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Type", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSecurityRights table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityRights()
        {
            // Matches USysSecurityFormRestrictions argument for argument except that column 0 is
            // PermissionName and column 1 is OptionName with 100 instead of 255.
            ITableInfo info = new TableInfo("USysSecurityRights", true, true);
            info.AddColumn("PermissionName", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OptionName", 1, false, 100, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("UserType", 2, false, 0, false, true, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("UserName", 3, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("UserRights", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSecurityRules table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityRules()
        {
            ITableInfo info = new TableInfo("USysSecurityRules", true, true);
            info.AddColumn("PermissionName", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RuleName", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Description", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ParameterDesc", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ParameterType", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSecurityUser table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityUser()
        {
            // UserName passes 128 in every table of this class that has it, seven in all.
            ITableInfo info = new TableInfo("USysSecurityUser", true, true);
            info.AddColumn("UserName", 0, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DisplayName", 1, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Description", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EMail", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SagePassport", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SmtpUser", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SmtpAccess", 6, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Apart from the Timestamp columns, UsePasswordPolicy is the one column outside the
            // leading runs that passes false as both fifth and sixth argument.
            info.AddColumn("UsePasswordPolicy", 7, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("DBName", 8, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSecurityUserHistory table
        /// </summary>
        public static ITableInfo GetInfoUSysSecurityUserHistory()
        {
            // The leading run is UserName alone; the two columns mirror the first two of
            // USysSecurityUser, with the same 128 and 255 values.
            ITableInfo info = new TableInfo("USysSecurityUserHistory", true, true);
            info.AddColumn("UserName", 0, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DisplayName", 1, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSetup table
        /// </summary>
        public static ITableInfo GetInfoUSysSetup()
        {
            ITableInfo info = new TableInfo("USysSetup", true, true);
            // Tree, Token and Property form a three-column leading run, passing 64, 64 and 128 as
            // their fourth arguments.
            info.AddColumn("Tree", 0, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Token", 1, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Property", 2, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            // Value is a string column that passes 0 as fourth argument and sets the twelfth; the
            // same combination appears on Expression, Criteria and Sql in USysSql and nowhere
            // else.
            info.AddColumn("Value", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysSql table
        /// </summary>
        public static ITableInfo GetInfoUSysSql()
        {
            // USysSql is the widest table here, thirteen columns with ordinals 0 to 12.
            ITableInfo info = new TableInfo("USysSql", true, true);
            // ID sets the ninth flag, and Mandant sets the tenth, which no other column in this
            // class does.
            info.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(Int16));
            // Apart from ID, every column here passes fifth true and sixth false, so ID alone
            // forms the leading run.
            info.AddColumn("UserName", 2, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Tables", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Filter", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Page", 5, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Mode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Table", 7, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Field", 8, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Expression", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Criteria", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Sql", 11, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysUserdefinedGroups table
        /// </summary>
        public static ITableInfo GetInfoUSysUserdefinedGroups()
        {
            ITableInfo info = new TableInfo("USysUserdefinedGroups", true, true);
            // ID here is an int with the same arguments as UserID in USysUserID and, unlike
            // ParameterID and the ID of USysSql, sets none of the third, ninth or eleventh
            // arguments.
            info.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Property", 1, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Type", 2, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        /// <summary>
        /// Returns the ITableInfo for the USysUserID table
        /// </summary>
        public static ITableInfo GetInfoUSysUserID()
        {
            ITableInfo info = new TableInfo("USysUserID", true, true);
            info.AddColumn("UserID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("UserName", 1, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        #endregion
    }
}
