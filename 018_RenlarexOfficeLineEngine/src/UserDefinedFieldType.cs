using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Values have gaps at 2, 6, 7 and 9; keep them fixed.
    /// </summary>
    public enum UserDefinedFieldType
    {
        None = 0,
        Boolean = 1,
        Integer = 3,
        LongInteger = 4,

        Money=5,
        

        Date=8,

        
        Text=10
    }
}
