' Calculates installments for the delinquency view by building a calculation configuration,
' running a `CalculadorParcela` over it and handing back the bag of calculated installments it
' filled. The configuration comes from `InicializaInstanciaComGravaoEmLista` and is held as
' `Object`, so every member used on it is resolved late-bound at run time. The steps must run in
' order: initialise, fill parameters, set the operational expression, calculate, then read the
' results.
Imports Talledex.UAU.ConfigInadimplencia.Proxy
Imports System.Collections.Concurrent
Imports UAU.VendasProxy.CalculoParcela
Imports Talledex.UAU.Dal.Interfaces.Dto

Friend Class ParcelasInadimplenciaProxy
    Implements IParcelasInadimplenciaProxy

    Public Function CalcularParcela(tabelaRetorno As String, dataVisao As Date, dataCalculo As Date, parametro As String, filtro As String, valorPresente As Boolean) As ConcurrentBag(Of IParcelaCalculada) Implements IParcelasInadimplenciaProxy.CalcularParcela
        Try
            ' The calculation date is passed as both of the first two date arguments; the view
            ' date only enters later, through `PreencherParametros`.
            Dim config As Object = ConfiguracaoParcelasReceberRecebida.InicializaInstanciaComGravaoEmLista(dataCalculo, dataCalculo, parametro, True, False, False, False, False, False, tabelaRetorno, filtro, 10)
            Dim calculador As New CalculadorParcela
            config.PreencherParametros(dataCalculo, dataVisao, parametro, valorPresente, False, False, False, False, False, , tabelaRetorno, , 10)
            ' The operational receipt value is given as an expression summing three column names,
            ' and it has to be set before `IniciarCalculoParcelas` runs for the calculation to use
            ' it.
            Dim valorOperacional As String = "ValPrincipalReal_Prc + ValJurosReal_Prc + ValorCorrecao_Prc"
            config.RecebimentoOperacional = valorOperacional
            calculador.IniciarCalculoParcelas(config)
            ' The results are read before the property is reset to a new empty bag, so the
            ' configuration no longer holds them after this call.
            Dim retornoCalculo As Object = config.ListaParcelasCalculadas
            config.ListaParcelasCalculadas = New ConcurrentBag(Of IParcelaCalculada)

            calculador = New CalculadorParcela
            Return retornoCalculo
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
