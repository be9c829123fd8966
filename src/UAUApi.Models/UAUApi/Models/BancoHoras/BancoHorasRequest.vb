' A request wraps a list of EntidadeBancoHoras entries, each holding Empresa, Obra, MesFolha, a
' Byte Tipo, the HorasMinutosLanc text, a DataLancamento date and a Short Matricula.
Namespace UAUApi.Models.BancoHoras
Public Class BancoHorasRequest

    Public Property ListaBancoHoras As List(Of EntidadeBancoHoras)

End Class

Public Class EntidadeBancoHoras

    Public Property Empresa As Short
    Public Property Obra As String
    Public Property MesFolha As String
    Public Property Tipo As Byte
    Public Property HorasMinutosLanc As String
    Public Property DataLancamento As Date
    Public Property Matricula As Short

End Class
End Namespace
