#Region " Imports (Referências) "
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.NFe.CCe.Estrutura
Imports Talledex.UAU.Fiscal.Eventos
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices.ComTypes

#End Region

Namespace NFe.CCe
#Region " Classe: CCeTalledex"

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Implementação da classe responsável por criar uma Carta de Correção Eletrônica (CCe).
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------
    <ComClass()>
    Public Class CCeTalledex
        Implements IDisposable

#Region " Atributos "

        Private ServicosCCe As CCeServicos
        Private RealizouServico As Boolean
        Private MensagensPendenciasCCeValue As String
        Private TipoNfValue As TipoNotaFiscais

#End Region

#Region " Construtores "

        '''<summary>
        ''' Construtor sem parâmetros.
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        ''' Construtor com parâmetros.
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New(ByVal Empresa As Integer,
                       ByVal NumNf As Integer,
                       ByVal NomeCertificadoASerUsado As String,
                       ByVal NumeroPINCertificadoDigitalA3 As String,
                       ByVal EmHomologacao As Boolean,
                       ByVal TipoNf As TipoNotaFiscais)
            Me.New()

            TipoNfValue = TipoNf
            MensagensPendenciasCCeValue = String.Empty
            ' The Boolean result is discarded here, so callers of this constructor must check
            ' MensagensPendeciasCriarCCe instead.
            CriarInstanciaVB6(Empresa, NumNf, NomeCertificadoASerUsado, NumeroPINCertificadoDigitalA3, EmHomologacao, TipoNf)
        End Sub

#End Region

#Region " _CCeTalledex "

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Evento que pode ser usado para informar o progresso da execução de uma
        ''' operação dessa classe, ou que pode ser usado para executar uma determinada
        ''' lógica.
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        Public ReadOnly Property CCEventosAcoes As NFTalledexEventos
            Get
                ' Needs ServicosCCe to be set. Reading this before CriarInstanciaVB6 has run
                ' raises a NullReferenceException.
                Return ServicosCCe.ServicoNFe.NFeEventos
            End Get
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Cria uma instância dessa classe, iniciando todas as propriedades internas
        ''' com valores aptos a assinar digitalmente o arquivo e enviá-lo para a sefaz.
        '''
        ''' Essa função deve ser chamada logo após a criação de uma instância dessa 
        ''' classe.
        ''' </summary>
        ''' <returns>
        ''' True: Para o caso quando os validações foram realizas com sucesso.
        ''' False: Algumas validações apresentaram erro.
        ''' </returns>
        ''' <remarks>
        ''' Você pode usar a propriedade MensagensPendeciasCriarCCe, para obter as
        ''' mensagens de erro da execução dessa função.
        ''' </remarks>
        ''' ----------------------------------------------------------------------------
        Public Function CriarInstanciaVB6(ByVal Empresa As Integer,
                                          ByVal NumNf As Integer,
                                          ByVal NomeCertificadoASerUsado As String,
                                          ByVal NumeroPINCertificadoDigitalA3 As String,
                                          ByVal EmHomologacao As Boolean,
                                          ByVal TipoNf As TipoNotaFiscais) As Boolean
            ' Cleared so that an instance reused for another note does not carry over an earlier
            ' success into GravarDadosCCe.
            RealizouServico = False
            TipoNfValue = TipoNf

            ' Replaces any earlier services object. From here on, CCEventosAcoes and
            ' MensagensPendeciasCriarCCe read from this one.
            ServicosCCe = New CCeServicos(Empresa, NumNf, NomeCertificadoASerUsado, NumeroPINCertificadoDigitalA3, EmHomologacao, TipoNf)
            ' Success is judged only by the services object leaving no pending messages.
            Return ServicosCCe.MensagensPendenciasCCe = String.Empty
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Guarda mensagens relativas as pendências encontradas ao tentar executar 
        ''' certa ação. Pode ser por exemplo, uma validação da nota fiscal.
        ''' </summary>
        ''' <returns>
        ''' String com informações pertinentes as validações executadas.
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public ReadOnly Property MensagensPendeciasCriarCCe As String
            Get
                ' Before CriarInstanciaVB6 has run, only the local field can hold messages.
                If IsNothing(ServicosCCe) Then
                    Return MensagensPendenciasCCeValue
                End If

                Return ServicosCCe.MensagensPendenciasCCe
            End Get
        End Property

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Método que dispara a execução de todo o processo necessário para gerar uma
        ''' CCe Eletronica. Isso inclui validações e geração do arquivo.
        ''' </summary>
        ''' <param name="NovoTextoCorrecao">Texto com o texto da correção que se deseja
        ''' fazer.</param>
        ''' <returns>
        ''' True: Para o caso da geração ter sido executada com sucesso.
        ''' False: Para o caso de alguma validação ter falhado, ou erro ao gerar o arquivo.
        ''' </returns>
        ''' <remarks>
        ''' Nova funcionalidade que faz um controle da alteração da carta de correção 
        ''' para que essa mesma seja enviada sem alteração, ou seja, se o texto já constar
        ''' nos registros, então, o mesmo não poderá ser enviado
        ''' </remarks>
        Public Function EnviarCartaCorrecao(ByVal NovoTextoCorrecao As String, ByVal GravarArquivo As Boolean) As Boolean
            Try

                Dim GerNota As New GerNotaFiscal
                Dim CartaCorrecao As CartaCorrecaoEletInfo
                Dim NumeroSequenciaCartaCorrecao As Integer
                Dim TextoCorrecao As String

                ' GravarDadosCCe deletes before it inserts, so this reads the single stored
                ' correction for the company and note, if one exists.
                CartaCorrecao = GerNota.ConsultarCartaCorrecaoElet(ServicosCCe.EmpresaNf, ServicosCCe.NumNf)

                NumeroSequenciaCartaCorrecao = 0
                TextoCorrecao = String.Empty
                '
                If CartaCorrecao Is Nothing Then

                    ' With no stored correction the first sequence is 1.
                    NumeroSequenciaCartaCorrecao = NumeroSequenciaCartaCorrecao + 1

                Else

                    ' The next sequence follows the stored one. For example, a stored 2 means 3 is
                    ' sent.
                    NumeroSequenciaCartaCorrecao = NFUtilitarios.ParaInteiro(CartaCorrecao.NumSeqCorrecao_cce) + 1
                    TextoCorrecao = CartaCorrecao.CartaCorrecao_cce

                End If

                ' With no stored correction the stored text is empty. VB treats Nothing as an
                ' empty string here, so an empty or Nothing text is also rejected.
                If TextoCorrecao = NovoTextoCorrecao Then

                    ' The rejection is reported only through the event. The return value gives no
                    ' reason.
                    Me.CCEventosAcoes.onPendenciasExecucao("O texto da correção não foi alterado. Não é possível enviar a correção.")
                    Return False

                End If

                '
                If Not ServicosCCe.PodeRealizarServicoNFe() Then Return False

                If Not ServicosCCe.ServicoConsultarNFe() Then Return False

                ' Every CR and LF (so CR/LF pairs too) is stripped only from the text that is sent.
                ' The text stored by GravarDadosCCe keeps its line breaks, and that stored text is
                ' what the next call compares against.
                ServicosCCe.ServicoCartaCorrecaoEnviar(NovoTextoCorrecao.Replace(Chr(13), "").Replace(Chr(10), ""), NumeroSequenciaCartaCorrecao, GravarArquivo)

                ' This must be captured before GravarDadosCCe runs, because that method decides
                ' from this value whether to store the correction.
                RealizouServico = ServicosCCe.RealizouServicoComSucesso()

                ' This runs even after a failed send, so the service's return message is still
                ' saved on the note. True means the correction itself was stored.
                If Me.GravarDadosCCe(NovoTextoCorrecao) Then Return True

                Return False

            Catch ex As Exception
                '
                ErrosPadrao(ex)
                ' Every failure becomes False. The details go out through the event or the
                ' pending-message field.
                Return False

            End Try

        End Function

        ''' <summary>
        ''' In one transaction, saves the service message on the note and, only after a successful
        ''' send, replaces the stored correction.
        ''' </summary>
        Private Function GravarDadosCCe(NovoTextoCorrecao As String) As Boolean
            Dim tm As TransactionMgr = Nothing
            Try

                Dim GerNota As New GerNotaFiscal
                Dim CartaCorrecaoInfo As CartaCorrecaoEletInfo

                tm = TransactionMgr.ThreadTransactionMgr()
                tm.BeginTransaction()

                ' Written before the success check so that a rejection message is also kept on the
                ' note.
                GerNota.AtualizarObservacaoServicoNfe(ServicosCCe.EmpresaNf, ServicosCCe.NumNf, ServicosCCe.ServicoNFe.MensagensInfo.RetornaMensagem, TipoNfValue)

                If Not RealizouServico Then

                    ' Committed even though the send failed, so the observation survives while no
                    ' correction is stored.
                    tm.CommitTransaction()
                    Return False

                End If

                CartaCorrecaoInfo = New CartaCorrecaoEletInfo
                CartaCorrecaoInfo.ArquivoXML_cce = ServicosCCe.ArquivoCartaCorrecao  'Acerto na rotina de gravação de correção.
                CartaCorrecaoInfo.CartaCorrecao_cce = NovoTextoCorrecao             'União do texto corrigido
                ' The date and the sequence come from the tax authority's reply, not from the
                ' number computed by the caller. A value CDate or CShort cannot convert throws and
                ' rolls everything back.
                CartaCorrecaoInfo.DataCorrecao_cce = CDate(ServicosCCe.EstruturaCCe.retEvento.infEvento.dhRegEvento)
                CartaCorrecaoInfo.Empresa_cce = CShort(ServicosCCe.EmpresaNf)
                CartaCorrecaoInfo.NumNf_cce = ServicosCCe.NumNf
                CartaCorrecaoInfo.NumSeqCorrecao_cce = CShort(ServicosCCe.EstruturaCCe.retEvento.infEvento.nSeqEvento) 'Sequencial de correções enviadas para SEFAZ

                ' Delete-then-insert keeps at most one row per company and note. If the insert
                ' fails, the rollback restores the previous row.
                GerNota.ExcluirCartaCorrecaoElet(ServicosCCe.EmpresaNf, ServicosCCe.NumNf)
                GerNota.InserirCartaCorrecaoElet(CartaCorrecaoInfo)

                tm.CommitTransaction()

                Return True

            Catch ex As Exception
                tm.RollbackTransaction()
                ' After the rollback, EnviarCartaCorrecao catches this exception and reports it
                ' through ErrosPadrao.
                Throw ' para subir a exception para programa que chamou CCe
            End Try

        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Informa se a nota fiscal informada é valida para que essa classe
        ''' possa executar o servico de CCe.
        ''' </summary>
        ''' <returns>
        ''' True: Para o caso do validações estejam OK, e o serviço pode ser executado.
        ''' False: Para o caso de alguma validação ter falho, e a operação não pode ser
        ''' realizada.
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Function PodeRealizarServicoCCe(ByVal Empresa As Integer, ByVal NumNf As Integer, ByVal TipoNf As TipoNotaFiscais) As Boolean
            Try
                Dim GerNota As New GerNotaFiscal
                Dim Rst As UAUADODB.Recordset

                ' Works only from the parameters and does not depend on ServicosCCe or on the
                ' instance state.
                Rst = GerNota.ConsultarNotaFiscalDadosNFe(Empresa, NumNf, TipoNf)

                ' A note with no NF-e data cannot receive a correction.
                If Rst.EOF Then

                    Return False

                ElseIf NFUtilitarios.ParaInteiro(Rst.Fields("Situacao_nfe").Value) <> 3 Then

                    'Situação da nota tem que ser 3 (Nota Fiscar NF-e foi autorizada), apenas.
                    Return False

                End If

                Return True

            Catch ex As System.Exception
                '
                Throw

            End Try

        End Function

#End Region

#Region " IDisposable "

        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' No resources are held. This only marks the instance as disposed, and no other member
            ' checks the flag.
            If Not Me.disposedValue Then
                If disposing Then
                End If

            End If

            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Do not change or add Overridable to these methods.
        ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#End Region

#Region " Métodos Privados "

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' Lugar que trata todos os erros padrões do método executado. Caso ocorra o erro,
        ''' ele será tradado neste método.
        ''' </summary>
        ''' <param name="ex">Exceção ocorrida.</param>
        ''' <returns>
        ''' True: Caso tenha sido executado e não causado uma nova exceção.
        ''' Flase: Casa tenha causado uma nova exceção.
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Private Function ErrosPadrao(ByVal ex As System.Exception) As Boolean
            Dim Cabecalho As String = ""

            Try

                Cabecalho = "Não foi possível concluir o serviço de entrega e comunicação com o webservice da SEFAZ do seu estado. As possíveis causas são:" & vbNewLine _
                & " 1 - O WebService da SEFAZ está fora do ar." & vbNewLine _
                & " 2 - A Internet não está funcionando." & vbNewLine _
                & " 3 - O usuário não tem permissão para acessar a internet, ou não tem permissão para acessar o WebService da SEFAZ." & vbNewLine _
                & " 4 - Alguma informação inconsistente ao gerar o XML de envio." & vbNewLine _
                & " 5 - Outra informação não mencionada acima." & vbNewLine & vbNewLine _
                & " Informações complementares:" & vbNewLine

                ' With no exception, only the generic list of causes is reported.
                If ex IsNot Nothing Then
                    Cabecalho = Cabecalho _
                            & " - Mensagem informada pelo serviço que foi executado:" & vbNewLine _
                            & " - " & ex.Message & vbNewLine _
                            & " - Local: " & vbNewLine _
                            & " - " & ex.StackTrace
                End If

            Catch exNew As Exception

                '
                Return False

            End Try

            ' Reading CCEventosAcoes needs ServicosCCe. MensagensPendeciasCriarCCe returns the
            ' fallback field only while ServicosCCe is Nothing.
            If ServicosCCe IsNot Nothing AndAlso Me.CCEventosAcoes IsNot Nothing Then
                Me.CCEventosAcoes.onPendenciasExecucao(Cabecalho)
            Else
                MensagensPendenciasCCeValue = Cabecalho
            End If

            Return True

        End Function

#End Region

    End Class

#End Region

End Namespace
