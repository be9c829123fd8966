' Declares the COM dispatch interface that the partial class GerRenegociacao implements, so COM
' clients can reach its sale-renegotiation operations. These cover querying sales, models, taxes
' and indexer plans, building comments, finishing a renegotiation, and recording the installments
' it creates. Each member is bound to a fixed dispatch ID.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices

Namespace Gerenciadores

    Partial Public Class GerRenegociacao
        Implements _GerRenegociacao

        ''' <summary>
        ''' ComVisible(True) exposes this nested interface to COM regardless of the assembly-level
        ''' default. Hiding it would cut off every late-bound caller.
        ''' </summary>
        <ComVisible(True)>
        Public Interface _GerRenegociacao

            ''' <summary>
            ''' Late-bound COM callers invoke members by these DispId numbers. Renumbering or
            ''' reusing an ID would silently route existing client calls to a different member. Here
            ''' numeroVenda is optional and becomes 0 when omitted.
            ''' </summary>
            <DispId(1)>
            Function ConsultaVendasParaRenegociacao(ByVal empresa As Integer, ByVal obra As String,
                                                    ByVal statusDaVenda As Short, ByVal cliente As String,
                                                    ByVal tipoPesquisa As Byte, ByVal opcaoDoAssistente As Short,
                                                    Optional ByVal numeroVenda As Integer = 0) As UAUADODB.Recordset

            <DispId(2)>
            Function ConsultaGrupoPrice(ByVal venda As Integer, ByVal empresa As Integer, ByVal obra As String, Optional ByVal blnContratoExcecao As Boolean = False) As String

            <DispId(3)>
            Function ConsultarCapsDoModeloDeVendaPorModelo(ByVal numeroModeloVenda As Integer) As ModVenCap

            ''' <summary>
            ''' parcDesvSecuritizadas and retornoEnvioSpc are ByRef, so the implementation can write
            ''' values back to the caller. retornoEnvioSpc is optional and starts as an empty string
            ''' if the caller leaves it out.
            ''' </summary>
            <DispId(4)>
            Function FinalizarRenegociacaoDesktop(ByVal dtoAssistenteRenegociacao As DTOAssistenteRenegociacao, ByRef parcDesvSecuritizadas As String, ByVal tipoRenegociacao As Byte, Optional ByRef retornoEnvioSpc As String = "") As ResultadoExecucao

            ''' <summary>
            ''' empresa is Short here and at DispId 10 but Integer in most other members. Callers
            ''' must pass a company code that fits in 16 bits for these two calls.
            ''' </summary>
            <DispId(5)>
            Function MontarComentarioAntigoDaParcela(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As String

            <DispId(6)>
            Function PreencherDtoDaVendaRenegociada(ByVal empresa As Integer, ByVal obra As String, ByVal numeroVenda As Integer) As DTOAssistenteRenegociacao

            <DispId(7)>
            Function ConsultarImpostosVenda(ByVal empresa As Integer, ByVal obra As String, ByVal numeroVenda As Integer) As UAUADODB.Recordset

            <DispId(8)>
            Function ConsultarPlanosIndexadoresDaVenda(ByVal empresa As Integer, ByVal obra As String, ByVal numeroVenda As Integer) As UAUADODB.Recordset

            ''' <summary>
            ''' numeroModeloVenda is Short here but Integer at DispId 3. A model number above 32767
            ''' works for that call but not for this one.
            ''' </summary>
            <DispId(9)>
            Function ConsultarPlanosIndexadoresDoModeloDeVenda(ByVal numeroModeloVenda As Short) As UAUADODB.Recordset

            <DispId(10)>
            Function MontarComentarioNovosDaParcela(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As String

            <DispId(11)>
            Sub InserirComentariosVendaRenegociada(ByVal tipoComent As GerAnexo.TipoComentario, ByVal constanteChave As String, ByVal usuario As String, ByVal empresa As Integer, ByVal parcDesvSecuritizacao As String, ByVal codDesenvolvedor As String)

            <DispId(12)>
            Function ValidarPreenchimentoDosCaps(ByVal dtoCap As DTOPopupCap) As Boolean

            <DispId(13)>
            Sub ExcluirParcelasCriadasNaRenegociacaoDeParcelas(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroVenda As Integer, ByVal numeroHistVenda As Integer)

            <DispId(14)>
            Sub InserirParcelasCriadasNaRenegociacao(ByVal infoParcelas As ParcelasCriadasNaRenegociacaoInfo)

            <DispId(15)>
            Sub AtualizarDataCadastroParcelasCriadasNaRenegociacao(ByVal data As Date, ByVal infoParcelas As ParcelasCriadasNaRenegociacaoInfo)

            ''' <summary>
            ''' The three origin parameters are optional and default to an empty string and zeros.
            ''' Callers may therefore build the info object from the renegotiated installment's own
            ''' keys alone.
            ''' </summary>
            <DispId(16)>
            Function MontarInfoParcelasCriadasNarenegociacao(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroVenda As Integer, ByVal numeroHistVenda As Integer, ByVal tipoParcelas As String, ByVal numeroParcela As Integer, ByVal numeroGeralParcela As Integer, Optional ByVal tipoParcelaOrigem As String = "", Optional ByVal numeroParcelaOrigem As Integer = 0, Optional ByVal numeroGeralParcelaOrigem As Integer = 0) As ParcelasCriadasNaRenegociacaoInfo

            <DispId(17)>
            Function ExisteBoletoRenegociacaoParcela(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal numeroRenegociacao As Integer) As String

        End Interface

    End Class

End Namespace
