' Carries a file's raw bytes and nome_arquivo together with codigo_equipamento and usuario.
Namespace UAUApi.Models.Equipamento
    Public Class VincularArquivoAoEquipamentoRequest

        Public Property arquivo As Byte()
        Public Property nome_arquivo As String
        Public Property codigo_equipamento As Integer
        Public Property usuario As String

    End Class
End Namespace
