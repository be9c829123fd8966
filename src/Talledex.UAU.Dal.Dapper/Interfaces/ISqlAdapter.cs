namespace Talledex.UAU.Dal.Dapper.Interfaces
{
    /// <summary>
    /// Writes the SQL text of one database dialect for a mapped table; every value goes as a
    /// parameter named after its property.
    /// </summary>
    public interface ISqlAdapter
    {
        /// <summary>SELECT of every row, or, with byKey, of the row the key parameters name.</summary>
        string SelectSql(string tableName, TableMap map, bool byKey);

        /// <summary>INSERT of one row; where the table has an identity it returns the new value.</summary>
        string InsertSql(string tableName, TableMap map);

        string UpdateSql(string tableName, TableMap map);

        string DeleteSql(string tableName, TableMap map);
    }
}
