' Defines DadosCotacao, a data holder in which most properties carry the DataAnnotations Required
' attribute. These attributes do nothing on their own. They are only checked when a validator or
' model binding inspects the object, and a failure shows up there rather than on assignment. The
' class has no constructor or methods. Its only initialized member is the dadosFaturamento list.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Cotacao

    Public Class DadosCotacao
        ''' <summary>
        ''' Required never fails on non-nullable value types such as Short, Integer and DateTime,
        ''' because they cannot be Nothing. A default 0 or DateTime.MinValue therefore passes
        ''' validation.
        ''' </summary>
        <Required>
        Public Property empresa As Short
        ''' <summary>
        ''' On strings, Required by default rejects Nothing, an empty string and a string of only
        ''' whitespace.
        ''' </summary>
        <Required>
        Public Property descricaoEmpresa As String
        <Required>
        Public Property DDD As String
        <Required>
        Public Property fone As String
        <Required>
        Public Property endereco As String
        ''' <summary>
        ''' enderecoEntrega and enderecoFaturamento have no Required attribute, so validation
        ''' accepts Nothing or empty for them.
        ''' </summary>
        Public Property enderecoEntrega As String
        Public Property enderecoFaturamento As String
        ''' <summary>
        ''' Each instance starts with its own empty list, so the list is not Nothing after
        ''' construction unless a caller assigns Nothing. It has no Required attribute.
        ''' </summary>
        Public Property dadosFaturamento As List(Of DadosFaturamento) = New List(Of DadosFaturamento)
        <Required>
        Public Property numeroEndereco As String
        <Required>
        Public Property setor As String
        <Required>
        Public Property UF As String
        <Required>
        Public Property cidade As String
        <Required>
        Public Property CEP As String
        <Required>
        Public Property numeroCotacao As Integer
        <Required>
        Public Property numeroCotacaoGeral As Integer
        <Required>
        Public Property dataCad As DateTime
        <Required>
        Public Property usuarioCotacao As String
        <Required>
        Public Property descricaoCotacao As String
        <Required>
        Public Property observacaoCotacao As String
        <Required>
        Public Property codigoCotador As String
        <Required>
        Public Property nomeCotador As String
        <Required>
        Public Property origem As Integer
        <Required>
        Public Property codigoFornecedor As Integer
        <Required>
        Public Property cnpjEmpresa As String
        <Required>
        Public Property inscricaoEstEmpresa As String
        <Required>
        Public Property inscricaoMunEmpresa As String
        <Required>
        Public Property cnpjFornecedor As String
        <Required>
        Public Property inscricaoEstFornecedor As String
        <Required>
        Public Property inscricaoMunFornecedor As String
    End Class

End Namespace
