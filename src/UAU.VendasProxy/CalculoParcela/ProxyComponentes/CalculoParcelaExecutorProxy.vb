' Bridges the ICalculoParcelaExecutor contract to the parcel calculator. It fills a new
' ConfiguracaoParcelasReceberRecebida from the caller's arguments plus fixed values, sets the
' operational receipt expression, and hands the configuration to a new CalculadorParcela. Each
' call builds its own configuration and calculator, so no state carries over between calls.
Imports Talledex.UAU.RegistroRecebiveis.Interfaces

Namespace CalculoParcela.ProxyComponentes
    Public Class CalculoParcelaExecutorProxy
        Implements ICalculoParcelaExecutor

        Public Sub CalularParcela(nomeTabela As String, dataVisao As Date, dataCalculo As Date, parametro As String, filtro As String, valorPresente As Boolean) Implements ICalculoParcelaExecutor.CalularParcela
            Try
                Dim recbimentoOperacional As String
                Dim configuracao As New ConfiguracaoParcelasReceberRecebida
                Dim calculador As New CalculadorParcela

                ' Only dataCalculo, dataVisao, parametro, valorPresente, nomeTabela and filtro
                ' come from the caller; every other argument is fixed: five False flags, Nothing,
                ' 10, an empty string and a final False.
                configuracao.PreencherParametros(dataCalculo,
                                                 dataVisao,
                                                 parametro,
                                                 valorPresente,
                                                 False,
                                                 False,
                                                 False,
                                                 False,
                                                 False,
                                                 Nothing,
                                                 nomeTabela,
                                                 filtro,
                                                 10,
                                                 "",
                                                 False)
                ' The receipt is given as a text sum of the real principal, real interest and
                ' correction column names, and it is set after PreencherParametros and before
                ' IniciarCalculoParcelas receives the configuration.
                recbimentoOperacional = "ValPrincipalReal_Prc + ValJurosReal_Prc + ValorCorrecao_Prc"
                configuracao.RecebimentoOperacional = recbimentoOperacional
                calculador.IniciarCalculoParcelas(configuracao)
            Catch ex As Exception
                Throw
            End Try

        End Sub

    End Class
End Namespace
