using System;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Kind of principal a stored right, client entry or parameter belongs to (column UserType).
    /// </summary>
    public enum UserType : short
    {
        User = 0,
        Group = 1
    }

    /// <summary>
    /// Access of a user or group to a client (mandant), column Rights of USysSecurityClients.
    /// The stored values 0..3 are the ones the COM clients know; Invalid and Disabled are never
    /// stored.
    /// </summary>
    public enum ClientRights : short
    {
        None = 0,
        ReadOnly = 1,
        Default = 2,
        Unlimited = 3,
        Disabled = 4,
        Invalid = -1
    }

    /// <summary>
    /// The four rights of an option, one bit each.
    /// </summary>
    [Flags]
    public enum UserRights : short
    {
        None = 0,
        Read = 1,
        Insert = 2,
        Update = 4,
        Delete = 8,
        // The Control Center's configuration right is the Read entry of its form option (its controller reads the same).
        Configure = Read
    }

    /// <summary>
    /// The bits that explicitly forbid a right; together they make the light client mask 240.
    /// </summary>
    [Flags]
    public enum UserDeniedRights : short
    {
        None = 0,
        ReadDenied = 16,
        InsertDenied = 32,
        UpdateDenied = 64,
        DeleteDenied = 128
    }

    /// <summary>
    /// The stored rights value of an option (column UserRights): granted and denied bits.
    /// </summary>
    [Flags]
    public enum UserRightType : short
    {
        None = 0,
        Read = UserRights.Read,
        Insert = UserRights.Insert,
        Update = UserRights.Update,
        Delete = UserRights.Delete,
        ReadDenied = UserDeniedRights.ReadDenied,
        InsertDenied = UserDeniedRights.InsertDenied,
        UpdateDenied = UserDeniedRights.UpdateDenied,
        DeleteDenied = UserDeniedRights.DeleteDenied
    }

    /// <summary>
    /// Restrictions of a form control; both together (5) are reported as VisiblePossible.
    /// </summary>
    [Flags]
    public enum FieldRightOptions : short
    {
        None = 0,
        VisiblePossible = 1,
        EnablePossible = 4
    }

    /// <summary>
    /// Column Type of USysSecurityPermissions: a standard permission, a form (field) permission,
    /// or both under the same name.
    /// </summary>
    public enum PermissionType : short
    {
        Standard = 0,
        Field = 1,
        StandardAndField = 2
    }

    /// <summary>
    /// Type code of a rule parameter (column ParameterType of USysSecurityRules). The numbers are
    /// the variant type codes the rules compare by: 2/3 integer, 6/14 decimal, 7 date, 8 text.
    /// </summary>
    public enum ParameterType : short
    {
        Integer = 2,
        BusinessObject = 3,
        Money = 6,
        DateTime = 7,
        String = 8,
        Boolean = 11,
        Static_Enum = 14
    }

    /// <summary>
    /// Comparison of a rule parameter (column CompareOperator); Between uses both values.
    /// </summary>
    public enum ParameterOperator : short
    {
        Equal = 0,
        Less = 1,
        LessEqual = 2,
        Greater = 3,
        GreaterEqual = 4,
        NotEqual = 5,
        Between = 6
    }

    /// <summary>
    /// Column State of KHKWiedervorlagenVertreter.
    /// </summary>
    public enum DeputyState : short
    {
        Inactive = 0,
        Active = 1
    }
}
