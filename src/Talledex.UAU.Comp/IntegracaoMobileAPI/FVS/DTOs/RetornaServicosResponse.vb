' Paged list of service records: RetornaServicosResponse wraps a list of Servico with the current
' page and the total page count. Every Servico field is a String except Tipo, NumeroFVS and
' totalPage, and that includes the dates and the quantity.
Namespace IntegracaoMobileAPI.FVS.DTOs
    Public Class Servico

        Public Property CodServico As String
        Public Property DescrServico As String
        Public Property CodEmpresa As String
        Public Property DescEmpresa As String
        Public Property CodObra As String
        Public Property DescObra As String
        Public Property Status As String
        Public Property CodAcomp As String
        Public Property CodContrato As String
        Public Property DescContrato As String
        Public Property ItemServico As String
        Public Property Unidade As String
        Public Property Quantidade As String
        Public Property CodPessoa As String
        Public Property NomePessoa As String
        ''' <summary>
        ''' Dates are kept as text, so their format and parsing are left to whoever fills and reads
        ''' them.
        ''' </summary>
        Public Property DtInicio As String
        Public Property DtFim As String
        Public Property Estrutura As String
        Public Property Sequencia As String
        Public Property Tipo As Integer
        Public Property NumeroFVS As Integer
        Public Property totalPage As Integer

    End Class
    Public Class RetornaServicosResponse

        Public Property Lista As List(Of Servico)
        Public Property Page As Integer
        Public Property TotalPage As Integer

    End Class


End Namespace
