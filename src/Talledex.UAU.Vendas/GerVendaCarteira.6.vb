' Calculates installment values for a set of receivable sales and returns only the installments
' that were passed in. CalculaParcelas builds a comma-separated list of sales and resets the
' shared ConfiguracaoParcelas state. It then runs CalculadorParcela and matches each calculated
' installment to an input row by ParcelaKey. Results and logs are collected in shared state, so
' each run holds one shared lock from the reset until the shared bag is cleared.
Imports System.Collections.Concurrent
Imports System.Text
Imports Talledex.UAU.ContratosVendas.Proxy
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Helpers.Estruturas
Imports Talledex.UAU.Reports.Services.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Enums
Imports Talledex.UAU.Vendas.ModelView
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.VendasProxy
Imports UAU.VendasProxy.CalculoParcela

Partial Public Class GerVendaCarteira
    Implements IRenegVendaCarteiraProxy

    ' Serializes CalculaParcelas, because the calculation runs on shared ConfiguracaoParcelas state.
    Private Shared ReadOnly travaCalculo As New Object

    Public Function CalculaParcelas(vendas As List(Of ContasReceberInfo), dataCalculo As Date, ByRef Log As String) As List(Of clsParcelaCalculada)
        Dim retorno As New List(Of clsParcelaCalculada)
        Dim csb As New StringBuilder
        Dim calculaParcela As New CalculadorParcela
        ' ToDictionary throws if two input rows produce the same key, so each installment may
        ' appear only once in vendas.
        Dim keys As Object = vendas.ToDictionary(Function(p) New ParcelaKey(p.Empresa_prc, p.Obra_Prc.ToUpperInvariant(), p.NumVend_prc, p.NumParc_Prc, p.NumParcGer_Prc, p.Tipo_Prc.ToUpperInvariant()))

        ' Collapses the installments to one entry per company, project and sale, so each sale is
        ' named once in the list given to the calculator.
        Dim lista As Object = vendas.GroupBy(Function(p) New With {Key p.Empresa_prc, Key p.Obra_Prc, Key p.NumVend_prc}) _
                                    .Select(Function(g) New AgrupamentoPorVenda() With {.Empresa_prc = g.Key.Empresa_prc, .Obra_Prc = g.Key.Obra_Prc, .NumVend_prc = g.Key.NumVend_prc, .Items = g.ToList}) _
                                    .ToList
        Dim empObrNumven = New List(Of String)
        For Each l As Object In lista
            ' For example, company 1, project ABC and sale 25 give "1-ABC/25"; the entries are
            ' later joined with commas.
            empObrNumven.Add($"{l.Empresa_prc}-{l.Obra_Prc}/{l.NumVend_prc}")
        Next
        Dim where = $"  Tipo_ven=1  "
        ' Each call gets its own table name; replacing the Guid's hyphens leaves only letters,
        ' digits and underscores.
        Dim TabelaCalculoVendaCarteira = $"TabelaCalculoVendaCarteira_{Guid.NewGuid.ToString.Replace("-", "_")}"
        Dim listaVendas = String.Join(",", empObrNumven)

        SyncLock travaCalculo
        Try
            ' Clears the results, log and error count from any earlier call before this
            ' calculation writes to them.
            ConfiguracaoParcelas.ListaParcelasCalculadasShared = New ConcurrentBag(Of IParcelaCalculada)
            ConfiguracaoParcelas.LogValorParcelaShared = ""
            ConfiguracaoParcelas.QuantidadeParcelasErroShared = 0

            ' The calculation window runs from dataCalculo to one day later.
            Dim cfg As Object = ConfiguracaoParcelasReceberRecebida.InicializaInstanciaComGravaoEmLista(dataCalculo, dataCalculo.AddDays(1), listaVendas, True, False, False, False, False, False, TabelaCalculoVendaCarteira, where, 10)
            calculaParcela.IniciarCalculoParcelas(cfg)
            For Each p As clsParcelaCalculada In ConfiguracaoParcelas.ListaParcelasCalculadasShared

                Dim pKey As ParcelaKey = New ParcelaKey(p.lngEmpresa, p.strObra.ToUpperInvariant, p.lngNumVenda, p.lngNumParcela, p.lngNumParcelaGeral, p.strTipo.ToUpperInvariant)

                ' The calculator can produce installments that were not requested; only those
                ' matching an input key are returned.
                If keys.ContainsKey(pKey) Then
                    Dim dto As Object = keys(pKey)
                    ' A Nothing NumPcb_prc becomes an empty string.
                    p.NumPcb_prc = If(dto.NumPcb_prc, "")
                    retorno.Add(p)
                End If
            Next
            csb.Append(ConfiguracaoParcelas.LogValorParcelaShared)
            ' The error count is appended on its own line after the calculator's log text.
            If ConfiguracaoParcelas.QuantidadeParcelasErroShared > 0 Then
                csb.AppendLine().Append($"Parcelas com erro: {ConfiguracaoParcelas.QuantidadeParcelasErroShared}")
            End If
            Log = csb.ToString()
        Catch ex As Exception
            ' Rethrows unchanged; SyncLock still releases the lock as the exception leaves the
            ' block.
            Throw
        End Try


        ' The matched items are already in retorno, so the shared bag is emptied to stop it
        ' holding them between calls.
        ConfiguracaoParcelas.ListaParcelasCalculadasShared = New ConcurrentBag(Of IParcelaCalculada)
        calculaParcela = New CalculadorParcela()
        End SyncLock
        Return retorno
    End Function

    ''' <summary>
    ''' Value key for matching an input row to a calculated installment; obra and tipo must not be
    ''' Nothing, since the constructor upper-cases them.
    ''' </summary>
    Public Structure ParcelaKey
        Implements IEquatable(Of ParcelaKey)
        Public Empresa As Long
        Public Obra As String
        Public NumVenda As Long
        Public NumParcela As Long
        Public NumParcelaGeral As Long
        Public Tipo As String


        Public Sub New(empresa As Long, obra As String, numVenda As Long, numParcela As Long, numParcelaGeral As Long, tipo As String)
            Me.Empresa = empresa
            Me.Obra = obra.ToUpperInvariant
            Me.NumVenda = numVenda
            Me.NumParcela = numParcela
            Me.NumParcelaGeral = numParcelaGeral
            Me.Tipo = tipo.ToUpperInvariant
        End Sub

        ''' <summary>
        ''' Hashes the same six fields that Equals compares, so keys that are equal also hash
        ''' equally.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Dim codigo As HashCode = HashCode.Start

            codigo = codigo.Hash(Empresa)
            codigo = codigo.Hash(Obra)
            codigo = codigo.Hash(NumVenda)
            codigo = codigo.Hash(NumParcela)
            codigo = codigo.Hash(NumParcelaGeral)
            codigo = codigo.Hash(Tipo)
            Return codigo.ToInteger()
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is ParcelaKey AndAlso Equals(DirectCast(obj, ParcelaKey))
        End Function

        Public Overloads Function Equals(other As ParcelaKey) As Boolean Implements IEquatable(Of ParcelaKey).Equals
            ' Because Obra and Tipo were upper-cased on construction, keys differing only in
            ' letter case compare as equal.
            Return Empresa = other.Empresa AndAlso
               Obra = other.Obra AndAlso
               NumVenda = other.NumVenda AndAlso
               NumParcela = other.NumParcela AndAlso
               NumParcelaGeral = other.NumParcelaGeral AndAlso
               Tipo = other.Tipo
        End Function

    End Structure
    Public Class AgrupamentoPorVenda
        Public Empresa_prc As Integer
        Public Obra_Prc As String
        Public NumVend_prc As Integer
        Public Items As List(Of ContasReceberInfo)
    End Class


#Region "Verificacao"

#End Region


End Class
