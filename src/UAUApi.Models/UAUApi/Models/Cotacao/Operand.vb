' Filter comparison operators with explicit codes 1 to 13, so their numbers stay fixed if members
' are reordered.
Namespace UAUApi.Models.Cotacao
    Public Enum Operand
        Equal = 1
        NotEqual = 2
        GreaterThan = 3
        GreaterThanOrEqual = 4
        LessThan = 5
        LessThanOrEqual = 6
        [Like] = 7
        NotLike = 8
        IsNull = 9
        IsNotNull = 10
        [Between] = 11
        [In] = 12
        NotIn = 13
    End Enum
End Namespace
