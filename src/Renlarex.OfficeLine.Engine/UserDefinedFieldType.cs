using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Values have gaps at 2, 6 and 9; keep them fixed.
    /// </summary>
    public enum UserDefinedFieldType
    {
        None = 0,
        Boolean = 1,
        Integer = 3,
        LongInteger = 4,

        Money=5,
        

        Date=8,

        
        Text=10,

        // The numbers are the field type codes of USysClassFields (those of the Access/DAO field
        // types): Double 7, Decimal 20, Time 22. The two reference types have codes of their own.
        Double = 7,
        Decimal = 20,
        Time = 22,
        ObjectReference = 101,
        ListReference = 102,

        // Names of other versions for the same codes, as other parts call them.
        Datum = Date,
        Long = LongInteger,
        Währung = Money,
        JaNein = Boolean,
        Int16 = Integer,
        Int32 = LongInteger,
        Currency = Money,
        Doubl = Double,
        DateTime = Date,
        String = Text,
        ShortString = Text,
        MediumString = Text,
        LongString = Text,
        ComboBox = Integer,
        Language = Integer
    }
}
