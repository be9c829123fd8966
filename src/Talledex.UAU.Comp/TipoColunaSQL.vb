''' <summary>
''' SQL Server column type names, each explicitly numbered 0 to 17 in alphabetical order; char and
''' float are written as bracketed, escaped identifiers.
''' </summary>
Public Enum TipoColunaSQL
    bigint = 0
    bit = 1
    [char] = 2
    datetime = 3
    [float] = 4
    image = 5
    int = 6
    ntext = 7
    numeric = 8
    nvarchar = 9
    real = 10
    smalldatetime = 11
    smallint = 12
    sql_variant = 13
    text = 14
    tinyint = 15
    varbinary = 16
    varchar = 17
End Enum
