Namespace Utilitarios.Dicionario
''' <summary>
''' Kinds of dictionary columns. Dicionario converts a column value by its kind; TipoComplexo, Lista
''' and Choice fill child objects from their own tags, and a kind it has no case for keeps the
''' formatted value.
''' </summary>
Public Class EnumDicionario

    Public Enum EnTipoColuna
        Texto
        Inteiro
        InteiroCurto
        Data
        DataHora
        Decimo
        TipoComplexo
        Lista
        Choice
        [SByte]
        [Byte]
        NonNegativeInteger
        UInt32
        [ULong]
        Objeto
        Versao
    End Enum

End Class
End Namespace
