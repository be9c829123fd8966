''' <summary>
''' Format codes of NFUtilitarios.FormatarValorNFe by name: T text, E enumerated value read through
''' the reflected enum type, M digits only of a mask, U date and time with the UTC offset.
''' </summary>
Public NotInheritable Class NFTipoCampo
    Public Const Texto As Char = "T"c
    Public Const Tabela As Char = "E"c
    Public Const Mascara As Char = "M"c
    Public Const DataHoraUTC As Char = "U"c
End Class
