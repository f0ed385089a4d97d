namespace Renlarex.OfficeLine.Data
{
    using System;

    /// <summary>
    /// Typed read access to the fields of the current row, by ordinal or by name. The plain getters
    /// return the type's default ("" for strings, an empty array for bytes) for NULL; the nullable
    /// getters return null.
    /// </summary>
    public interface IGenericRecord
    {
        object this[int i] { get; }
        object this[string name] { get; }
        object GetValue(int i);
        object GetValue(string name);
        int GetValues(object[] values);
        bool IsDBNull(int i);
        bool IsDBNull(string name);

        string GetString(int i);
        string GetString(string name);
        string GetNullableString(int i);
        string GetNullableString(string name);
        bool GetBoolean(int i);
        bool GetBoolean(string name);
        bool GetDBBoolean(int i);
        bool GetDBBoolean(string name);
        short GetInt16(int i);
        short GetInt16(string name);
        short? GetNullableInt16(int i);
        short? GetNullableInt16(string name);
        int GetInt32(int i);
        int GetInt32(string name);
        int? GetNullableInt32(int i);
        int? GetNullableInt32(string name);
        decimal GetDecimal(int i);
        decimal GetDecimal(string name);
        decimal? GetNullableDecimal(int i);
        decimal? GetNullableDecimal(string name);
        double GetDouble(int i);
        double GetDouble(string name);
        float GetFloat(int i);
        float GetFloat(string name);
        DateTime GetDateTime(int i);
        DateTime GetDateTime(string name);
        DateTime? GetNullableDateTime(int i);
        DateTime? GetNullableDateTime(string name);
        byte[] GetBytes(int i);
        byte[] GetBytes(string name);
    }
}
