' Receivable/received instalment configuration that passes its run parameters to
' ConfiguracaoParcelasReceberRecebida and keeps its own GravarDados flag and database name. The
' return-table and cleanup hooks do nothing here. Loading the temporary table runs without a
' separate thread, and calculation goes to ExecutorCalcGestao.
Imports UAU.CalculoParcelas.Services.Interfaces

<ComClass()> _
Public Class ConfiguracaoParcelasReceberRecebidaGestao
    Inherits ConfiguracaoParcelasReceberRecebida

    Private Const EsquemaBD As String = "dbo"
    Private GravarDados As Boolean

    Public Sub New()
        MyBase.new()
    End Sub

    Public Sub New(DataCalculo As Date, DataVisao As Date, EmpresaObra As String, ValorPresente As Boolean, StatusDtConcil As Boolean,
                   BuscaParcelasExcluidas As Boolean, CalculaPorDataCancel As Boolean, GravarDados As Boolean, TabelaRetorno As String, NomeBancoDados As String, Optional FiltroComplementar As String = "",
                   Optional NumMapaProjetos As String = "")
        Try
            ' The eighth argument is fixed at True, while the GravarDados parameter goes only to
            ' the private field. Me.ProcessandoMapaLucroImob is read before anything else in this
            ' constructor assigns to it.
            MyBase.PreencherParametros(DataCalculo, DataVisao, EmpresaObra, ValorPresente, StatusDtConcil, BuscaParcelasExcluidas,
                                   CalculaPorDataCancel, True, Me.ProcessandoMapaLucroImob, Nothing, TabelaRetorno, FiltroComplementar, 10, NumMapaProjetos, False)
            Me.GravarDados = GravarDados
            Me.NomeBancoDeDados = NomeBancoDados
        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Overrides Sub MontaTabelaRetorno()
    End Sub

    Public Overrides Sub ExcluirTabelaRetorno()
    End Sub

    ''' <summary>
    ''' Always False, so this variant never requests a separate thread for loading.
    ''' </summary>
    Public Overrides ReadOnly Property UsarThreadParaCarregarParcelasNaTabelaTemporaria As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Sub ExcluirParcelasTemporariasJaCalculadas()
    End Sub

    Public Overrides Function GetExecutorCalculo(_ControladorThreads As CalculoParcela.CalculadorParcela, DtParcelasCalculadas As DataTable) As IExecutorCalculoParcela

        Return New ExecutorCalcGestao(_ControladorThreads, DtParcelasCalculadas)

    End Function
End Class
