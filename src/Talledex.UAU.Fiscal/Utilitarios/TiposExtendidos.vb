''' <summary>
''' Format codes of NFUtilitarios.FormatarValorNFe for the event fields: numero is an enumerated
''' value read through the reflected enum type, alfanumerico is text, dataHora is date and time
''' with the UTC offset.
''' </summary>
Public NotInheritable Class TiposExtendidos
    Public Const numero As Char = "E"c
    Public Const alfanumerico As Char = "T"c
    Public Const dataHora As Char = "U"c
End Class
