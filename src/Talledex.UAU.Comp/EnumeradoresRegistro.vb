''' <summary>
''' The status enums of Enumeradores that the closing and history tables store.
''' </summary>
Partial Public Class Enumeradores

    ''' <summary>Status of a row: 0 when it is no longer in force (a reopened closing, an undone history).</summary>
    Enum RegistroAtivo
        Inativo = 0
    End Enum

End Class
