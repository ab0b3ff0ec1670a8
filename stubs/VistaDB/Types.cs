// Stands in for the VistaDB namespace of the VistaDB embedded database: its column types, open
// modes and value interface, with the numbers the callers cast (11 = BigInt, 17 = Bit,
// 19 = DateTime; open mode 0 and 2 both write).
using System;

namespace VistaDB
{
    public enum VistaDBType
    {
        Unknown = -1,
        Char = 0,
        NChar = 1,
        VarChar = 2,
        NVarChar = 3,
        Text = 4,
        NText = 5,
        TinyInt = 8,
        SmallInt = 9,
        Int = 10,
        BigInt = 11,
        Real = 12,
        Float = 13,
        Decimal = 14,
        Money = 15,
        SmallMoney = 16,
        Bit = 17,
        SmallDateTime = 18,
        DateTime = 19,
        Image = 20,
        VarBinary = 21,
        UniqueIdentifier = 22,
    }

    public enum VistaDBDatabaseOpenMode
    {
        ExclusiveReadWrite = 0,
        ExclusiveReadOnly = 1,
        NonexclusiveReadWrite = 2,
        NonexclusiveReadOnly = 3,
    }

    public interface IVistaDBValue
    {
        object Value { get; set; }
        bool IsNull { get; }
        Type SystemType { get; }
    }

    /// <summary>Maps the column types to SQLite declarations and .NET types, both ways.</summary>
    internal static class TypeMap
    {
        public static string Declaration(VistaDBType type, int maxLength, bool caseSensitive)
        {
            string collate = caseSensitive ? "" : " COLLATE NOCASE";
            switch (type)
            {
                case VistaDBType.Char: return "CHAR(" + Len(maxLength, 1) + ")" + collate;
                case VistaDBType.NChar: return "NCHAR(" + Len(maxLength, 1) + ")" + collate;
                case VistaDBType.VarChar: return "VARCHAR(" + Len(maxLength, 255) + ")" + collate;
                case VistaDBType.NVarChar: return "NVARCHAR(" + Len(maxLength, 255) + ")" + collate;
                case VistaDBType.Text: return "TEXT" + collate;
                case VistaDBType.NText: return "NTEXT" + collate;
                case VistaDBType.VarBinary: return "VARBINARY(" + Len(maxLength, 8000) + ")";
                case VistaDBType.Unknown: return "NVARCHAR(255)" + collate;
                default: return type.ToString().ToUpperInvariant();
            }
        }

        private static int Len(int maxLength, int fallback) { return maxLength > 0 ? maxLength : fallback; }

        /// <summary>Reads a declared type such as "NVARCHAR(80)" back into a type and length.</summary>
        public static VistaDBType Parse(string declared, out int maxLength)
        {
            declared = (declared ?? "").Trim().ToUpperInvariant();
            maxLength = -1;
            string name = declared;
            int open = declared.IndexOf('(');
            if (open >= 0)
            {
                name = declared.Substring(0, open).Trim();
                int close = declared.IndexOf(')', open);
                string size = declared.Substring(open + 1, (close < 0 ? declared.Length : close) - open - 1).Split(',')[0];
                int n;
                if (int.TryParse(size.Trim(), out n)) maxLength = n;
            }
            foreach (VistaDBType t in Enum.GetValues(typeof(VistaDBType)))
                if (t != VistaDBType.Unknown && t.ToString().ToUpperInvariant() == name)
                {
                    if (maxLength < 0) maxLength = DefaultLength(t);
                    return t;
                }
            if (name.Contains("INT")) { maxLength = 8; return VistaDBType.BigInt; }
            if (name.Contains("REAL") || name.Contains("FLOA") || name.Contains("DOUB")) { maxLength = 8; return VistaDBType.Float; }
            if (maxLength < 0) maxLength = int.MaxValue;
            return VistaDBType.NText;
        }

        private static int DefaultLength(VistaDBType t)
        {
            switch (t)
            {
                case VistaDBType.Text: case VistaDBType.NText: case VistaDBType.Image: return int.MaxValue;
                case VistaDBType.Bit: case VistaDBType.TinyInt: return 1;
                case VistaDBType.SmallInt: return 2;
                case VistaDBType.Int: case VistaDBType.Real: return 4;
                default: return 8;
            }
        }

        public static Type SystemType(VistaDBType type)
        {
            switch (type)
            {
                case VistaDBType.TinyInt: return typeof(byte);
                case VistaDBType.SmallInt: return typeof(short);
                case VistaDBType.Int: return typeof(int);
                case VistaDBType.BigInt: return typeof(long);
                case VistaDBType.Real: return typeof(float);
                case VistaDBType.Float: return typeof(double);
                case VistaDBType.Decimal: case VistaDBType.Money: case VistaDBType.SmallMoney: return typeof(decimal);
                case VistaDBType.Bit: return typeof(bool);
                case VistaDBType.DateTime: case VistaDBType.SmallDateTime: return typeof(DateTime);
                case VistaDBType.Image: case VistaDBType.VarBinary: return typeof(byte[]);
                case VistaDBType.UniqueIdentifier: return typeof(Guid);
                default: return typeof(string);
            }
        }

        /// <summary>Brings a stored or given value to the column's .NET type; null and DBNull give DBNull.</summary>
        public static object ToColumn(object value, Type type)
        {
            if (value == null || value is DBNull) return DBNull.Value;
            if (type.IsInstanceOfType(value)) return value;
            if (type == typeof(bool))
            {
                var s = value as string;
                if (s != null)
                {
                    long n;
                    if (long.TryParse(s, out n)) return n != 0;
                    return bool.Parse(s);
                }
                return Convert.ToInt64(value) != 0;
            }
            if (type == typeof(DateTime) && value is string)
                return DateTime.Parse((string)value, System.Globalization.CultureInfo.InvariantCulture);
            if (type == typeof(Guid)) return new Guid(value.ToString());
            if (type == typeof(byte[])) return value;
            if (type == typeof(string) && value is DateTime)
                return ((DateTime)value).ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);
            return Convert.ChangeType(value, type, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>A value as SQLite stores it: booleans as 1 and 0, dates as sortable text.</summary>
        public static object ToStorage(object value)
        {
            if (value == null || value is DBNull) return DBNull.Value;
            if (value is bool) return (bool)value ? 1L : 0L;
            if (value is DateTime) return ((DateTime)value).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", System.Globalization.CultureInfo.InvariantCulture);
            if (value is Guid) return value.ToString();
            return value;
        }
    }
}
