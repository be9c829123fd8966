' Holds the filters for a paged service query: EmpresasObras keys, contracts, user, status, date
' range, service, structures and query type.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.FVS

    Public Class RetornaServicosRequest

        Public Property EmpresasObras As List(Of String)
        Public Property Contratos As List(Of Contrato)
        Public Property Usuario As String
        Public Property Status As String
        ''' <summary>
        ''' DtInicio and DtFim are not nullable, so a request that omits them carries
        ''' DateTime.MinValue.
        ''' </summary>
        Public Property DtInicio As DateTime
        Public Property DtFim As DateTime
        Public Property Servico As String
        Public Property Estruturas As List(Of String)
        Public Property TipoConsulta As Byte
        Public Property Page As Integer
        Public Property PageSize As Integer

    End Class

End Namespace
