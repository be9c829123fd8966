// Stand-in for the ADODB COM library: how ADO data types map to .NET and SqlClient types.
using System;
using System.Data;

namespace UAUADODB
{
    internal static class TypeMap
    {
        public static Type ToClr(DataTypeEnum type)
        {
            switch (type)
            {
                case DataTypeEnum.adTinyInt: case DataTypeEnum.adUnsignedTinyInt: return typeof(byte);
                case DataTypeEnum.adSmallInt: case DataTypeEnum.adUnsignedSmallInt: return typeof(short);
                case DataTypeEnum.adInteger: case DataTypeEnum.adUnsignedInt: return typeof(int);
                case DataTypeEnum.adBigInt: case DataTypeEnum.adUnsignedBigInt: return typeof(long);
                case DataTypeEnum.adSingle: return typeof(float);
                case DataTypeEnum.adDouble: return typeof(double);
                case DataTypeEnum.adCurrency: case DataTypeEnum.adDecimal: case DataTypeEnum.adNumeric: case DataTypeEnum.adVarNumeric: return typeof(decimal);
                case DataTypeEnum.adBoolean: return typeof(bool);
                case DataTypeEnum.adGUID: return typeof(Guid);
                case DataTypeEnum.adDate: case DataTypeEnum.adDBDate: case DataTypeEnum.adDBTime: case DataTypeEnum.adDBTimeStamp: return typeof(DateTime);
                case DataTypeEnum.adBinary: case DataTypeEnum.adVarBinary: case DataTypeEnum.adLongVarBinary: return typeof(byte[]);
                case DataTypeEnum.adVariant: case DataTypeEnum.adEmpty: return typeof(object);
                default: return typeof(string);
            }
        }

        public static DataTypeEnum FromClr(Type type)
        {
            if (type == typeof(byte)) return DataTypeEnum.adUnsignedTinyInt;
            if (type == typeof(short)) return DataTypeEnum.adSmallInt;
            if (type == typeof(int)) return DataTypeEnum.adInteger;
            if (type == typeof(long)) return DataTypeEnum.adBigInt;
            if (type == typeof(float)) return DataTypeEnum.adSingle;
            if (type == typeof(double)) return DataTypeEnum.adDouble;
            if (type == typeof(decimal)) return DataTypeEnum.adNumeric;
            if (type == typeof(bool)) return DataTypeEnum.adBoolean;
            if (type == typeof(Guid)) return DataTypeEnum.adGUID;
            if (type == typeof(DateTime)) return DataTypeEnum.adDBTimeStamp;
            if (type == typeof(byte[])) return DataTypeEnum.adVarBinary;
            if (type == typeof(object)) return DataTypeEnum.adVariant;
            return DataTypeEnum.adVarChar;
        }

        public static SqlDbType ToSql(DataTypeEnum type)
        {
            switch (type)
            {
                case DataTypeEnum.adTinyInt: case DataTypeEnum.adUnsignedTinyInt: return SqlDbType.TinyInt;
                case DataTypeEnum.adSmallInt: case DataTypeEnum.adUnsignedSmallInt: return SqlDbType.SmallInt;
                case DataTypeEnum.adInteger: case DataTypeEnum.adUnsignedInt: return SqlDbType.Int;
                case DataTypeEnum.adBigInt: case DataTypeEnum.adUnsignedBigInt: return SqlDbType.BigInt;
                case DataTypeEnum.adSingle: return SqlDbType.Real;
                case DataTypeEnum.adDouble: return SqlDbType.Float;
                case DataTypeEnum.adCurrency: return SqlDbType.Money;
                case DataTypeEnum.adDecimal: case DataTypeEnum.adNumeric: case DataTypeEnum.adVarNumeric: return SqlDbType.Decimal;
                case DataTypeEnum.adBoolean: return SqlDbType.Bit;
                case DataTypeEnum.adGUID: return SqlDbType.UniqueIdentifier;
                case DataTypeEnum.adDate: case DataTypeEnum.adDBDate: case DataTypeEnum.adDBTime: case DataTypeEnum.adDBTimeStamp: return SqlDbType.DateTime;
                case DataTypeEnum.adChar: return SqlDbType.Char;
                case DataTypeEnum.adWChar: return SqlDbType.NChar;
                case DataTypeEnum.adVarWChar: case DataTypeEnum.adBSTR: return SqlDbType.NVarChar;
                case DataTypeEnum.adLongVarWChar: return SqlDbType.NText;
                case DataTypeEnum.adLongVarChar: return SqlDbType.Text;
                case DataTypeEnum.adBinary: return SqlDbType.Binary;
                case DataTypeEnum.adVarBinary: return SqlDbType.VarBinary;
                case DataTypeEnum.adLongVarBinary: return SqlDbType.Image;
                case DataTypeEnum.adVariant: case DataTypeEnum.adEmpty: return SqlDbType.Variant;
                default: return SqlDbType.VarChar;
            }
        }
    }
}
