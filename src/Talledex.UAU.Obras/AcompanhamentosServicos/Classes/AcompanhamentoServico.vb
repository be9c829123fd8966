' Records and removes progress quantities for budgeted services, contract items and planning
' services, checking each request before handing storage to the manager classes. A constructor
' picks the mode by filling the private fields. AcompanharServicos and
' ExcluirAcompanhamentoServico then branch on EnumTipoAcompanhamento into a validate-then-write
' pair that reads those fields. On the contract path, CarregarAcompanhamentoDeContrato builds the
' shared acompanhamentoDeContrato record, which validation, writing and the automatic comment all
' read. For contract deletion, the deletion constructor sets dadosValidos, and
' ValidarQuantidadeExcluida fills listaAcompDeContrato and listaAcoes for
' ExcluirAcompanhamentoServicoDeContrato to replay. GerarAcompanhamentoServicoPL and
' ExcluirAcompanhamentoServicoPL work from their parameters alone.
Imports UAUADODB
Imports Talledex.UAU.Comp.AcompContrato
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports System.Linq
Imports System.Web.Http
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Repositorio.Interfaces

Namespace AcompanhamentosServicos.Classes
Public Class AcompanhamentoServico

#Region "Propriedades"
    'Dados do serviço orçado a acompanhar
    Private _empresa As Integer
    ''' <summary>
    ''' Together with the company, service, item, budget number, period, sequence and _numAcomp,
    ''' this forms the key of a budgeted-service record. When an external integration code is set,
    ''' PreencherDadosAcompServicoOrcPorCodExternoIntegracao replaces these values with those of the
    ''' stored record before a deletion.
    ''' </summary>
    Private _obra As String
    Private _servico As String
    Private _item As String
    Private _numeroOrcamento As Integer
    Private _itemOrcamento As String
    Private _mesPl As Date
    ''' <summary>
    ''' The period is held as text. The budget checks convert it with CDate and compare it at day
    ''' level against the start and end dates of the service.
    ''' </summary>
    Private _periodo As String
    ''' <summary>
    ''' This is the amount to record or, on deletion, the amount to remove. On the contract path it
    ''' also becomes the new QtdeAcomp_aec of the loaded record.
    ''' </summary>
    Private _quantidade As Double
    Private _porcentagem As Double
    Private _usuario As String
    ''' <summary>
    ''' The budget constructors store an empty string instead of Nothing. The budget deletion checks
    ''' test it with = "" to choose between the whole-service queries and the per-structure queries.
    ''' </summary>
    Private _sequencia As String
    ''' <summary>
    ''' When this is zero, AcompanharServicos writes an automatic comment after a valid contract
    ''' record.
    ''' </summary>
    Private _origemChamada As Integer
    Private _numAcomp As Integer
    ''' <summary>
    ''' When set, deletions find the budget record by this code, and
    ''' ValidarAcompanharServicosOrcados refuses a second record that carries the same code.
    ''' </summary>
    Private _codExternoIntegracao As String
    'dados do acompanhamento de contrato
    Private _codigoAcompanhamento As Integer
    ''' <summary>
    ''' Material-application quantities keyed by integer, handed to ValidarVinculoEntreItens. The
    ''' value is Nothing when the contract constructor receives no dictionary.
    ''' </summary>
    Private _aplicacaoMaterial As Dictionary(Of Integer, Double)
    Private _contratoServico As Integer
    Private _itemContrato As Integer
    Private _dataInicio As Date
    Private _dataFim As Date
    Private _observacoes As String
    Private _etapa As String
    Private _codEstrutura As String
    ''' <summary>
    ''' When True, CarregarAcompanhamentoDeContrato keeps the qtdDoItemNoContrato and
    ''' qtdJaAcompanhada values given to the constructor instead of querying them.
    ''' </summary>
    Private _jaCalculadoQtds As Boolean

    'Dados para exclusao 
    Private acompanhamentoDeContrato As Acompanhamento
    ''' <summary>
    ''' acompContrato and acompServUnid are rebuilt on each contract write.
    ''' acompanhamentoDeContrato, above, is the one record that loading, validation, writing and
    ''' deletion all read and replace.
    ''' </summary>
    Private acompContrato As Acompanhamentos
    Private acompServUnid As AcompanhamentosServicosUnidades
    ''' <summary>
    ''' ValidarQuantidadeExcluida fills these two together: each record code in the list maps to
    ''' Alterar or Excluir in the Hashtable. ExcluirAcompanhamentoServicoDeContrato looks up each
    ''' action by Cod_aec, so both must hold the same codes.
    ''' </summary>
    Private listaAcompDeContrato As List(Of Acompanhamento)
    Private listaAcoes As Hashtable

    'Objetos
    Private oGerOrcamento As GerOrcamento
    Private oGerContratos As GerContratos
    ''' <summary>
    ''' Set by the parameterless constructor and by the contract load, validation and deletion
    ''' methods; the other constructors leave it Nothing. The query methods near the end use it
    ''' directly, so one of those must have set it first.
    ''' </summary>
    Private oGerAcompExecCont As GerAcompExecContrato

    ''' <summary>
    ''' Set by the budget validation. A service with budget structures must be tracked per sequence,
    ''' and its balance comes from the structure row instead of the spreadsheet line.
    ''' </summary>
    Private existeEstrutura As Boolean
    Private textoInformativo As String
    ''' <summary>
    ''' The contract-side item total and already-tracked quantity. They are either passed to the
    ''' contract constructor or queried by CarregarAcompanhamentoDeContrato, and the balance check
    ''' compares new plus tracked against the item total.
    ''' </summary>
    Private qtdJaAcompanhada, qtdDoItemNoContrato As Double
    ''' <summary>
    ''' Decimal settings of the contract, read during the load or the deletion setup.
    ''' casaDecimalCont.Qtde sets the rounding precision of the balance check, and both settings are
    ''' passed to every contract write.
    ''' </summary>
    Private casaDecimalCont As CasaDecimal
    Private casaDecimalGeral As CasaDecimal

    ''' <summary>
    ''' Starts valid with no message. Each contract date check in ValidarAcompanharServicosContrato
    ''' replaces it.
    ''' </summary>
    Private validadeContrato As New ValidadeContrato(True, String.Empty)
    ''' <summary>
    ''' Holds the result of the deletion constructor's input checks, and
    ''' ExcluirAcompanhamentoServico reads it in the contract branch. Only
    ''' PreencherAcompanhamentoParaExcluir assigns it, so instances built by the other constructors
    ''' leave it Nothing.
    ''' </summary>
    Private dadosValidos As ResultadoExecucao

    'Dados para validações
    Private tipoAcao As Enumeradores.EnumAcaoRegistro

    ''' <summary>
    ''' The code of the contract record, copied from CodAec of the write result at the end of the
    ''' contract branch of AcompanharServicos. It stays zero until that branch runs.
    ''' </summary>
    Public ReadOnly Property CodigoAcompanhamento As Integer
        Get
            Return _codigoAcompanhamento
        End Get
    End Property

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Budget-service constructor. An empty or Nothing sequence becomes "" so that the later = ""
    ''' tests pick the whole-service queries. No manager objects are created here, because each
    ''' budget method builds its own.
    ''' </summary>
    Public Sub New(empresa As Integer, obra As String, orcamento As Integer, servico As String, item As String, periodo As String, quantidade As Double, usuario As String, sequencia As String, numAcomp As Integer)
        _empresa = empresa
        _obra = obra
        _numeroOrcamento = orcamento
        _servico = servico
        _item = item
        _periodo = periodo
        _quantidade = quantidade
        _usuario = usuario
        If Not String.IsNullOrEmpty(sequencia) Then
            _sequencia = sequencia
        Else
            _sequencia = ""
        End If
        _numAcomp = numAcomp
    End Sub

    ''' <summary>
    ''' Same budget setup plus an external integration code. The code is stored only when it is not
    ''' empty, so the String.IsNullOrEmpty tests in validation and deletion treat a blank code as
    ''' absent.
    ''' </summary>
    Public Sub New(empresa As Integer, obra As String, orcamento As Integer, servico As String, item As String, periodo As String, quantidade As Double, usuario As String, sequencia As String, numAcomp As Integer, codExternoIntegracao As String)
        _empresa = empresa
        _obra = obra
        _numeroOrcamento = orcamento
        _servico = servico
        _item = item
        _periodo = periodo
        _quantidade = quantidade
        _usuario = usuario
        If Not String.IsNullOrEmpty(sequencia) Then
            _sequencia = sequencia
        Else
            _sequencia = ""
        End If
        _numAcomp = numAcomp
        If Not String.IsNullOrEmpty(codExternoIntegracao) Then
            _codExternoIntegracao = codExternoIntegracao
        End If
    End Sub

    ''' <summary>
    ''' Contract-tracking constructor, used before AcompanharServicos with EnumContrato. The text
    ''' dates are converted to Date on assignment, so text that is not a date fails here, before
    ''' ValidarDadosAcompanhamentoContrato runs. Unlike the budget constructors, the sequence is
    ''' stored exactly as given.
    ''' </summary>
    Public Sub New(empresa As Integer,
                   obra As String,
                   contratoServico As Integer,
                   itemContrato As Integer,
                   servico As String,
                   dataInicio As String,
                   dataFim As String,
                   mesPl As String,
                   quantidade As Double,
                   porcentagemAcomp As Double,
                   observacoes As String,
                   etapa As String,
                   codEstrutura As String,
                   sequencia As String,
                   usuario As String,
                   origemChamada As Integer,
                   codigoOrcamento As Integer,
                   itemOrcamento As String,
                   Optional codigoAcomp As Integer = 0,
                   Optional aplicacaoMaterialDic As Dictionary(Of Integer, Double) = Nothing,
                   Optional jaCalculadoQtds As Boolean = False,
                   Optional qtdeDoItemNoContrato As Double = 0,
                   Optional qtdeJaAcompanhada As Double = 0
                   )
        _empresa = empresa
        _obra = obra
        _contratoServico = contratoServico
        _itemContrato = itemContrato
        _servico = servico
        _dataInicio = dataInicio
        _dataFim = dataFim
        _mesPl = mesPl
        _quantidade = quantidade
        _porcentagem = porcentagemAcomp
        _observacoes = observacoes
        _etapa = etapa
        _codEstrutura = codEstrutura
        _sequencia = sequencia
        _usuario = usuario
        _origemChamada = origemChamada
        _numeroOrcamento = codigoOrcamento
        _itemOrcamento = itemOrcamento
        _numAcomp = codigoAcomp
        _aplicacaoMaterial = aplicacaoMaterialDic
        _jaCalculadoQtds = jaCalculadoQtds
        qtdDoItemNoContrato = qtdeDoItemNoContrato
        qtdJaAcompanhada = qtdeJaAcompanhada
    End Sub

    ''' <summary>
    ''' Deletion constructor for contract records. It hands every argument to
    ''' PreencherAcompanhamentoParaExcluir, which validates them into dadosValidos and fills
    ''' acompanhamentoDeContrato for ExcluirAcompanhamentoServico.
    ''' </summary>
    Public Sub New(empresa As Integer,
                   contratoServico As Integer,
                   itemContrato As Integer,
                   servico As String,
                   quantidade As Double,
                   sequencia As String,
                   codigoEstrutura As String,
                   usuarioLogado As String,
                   Optional codAec As Integer = 0,
                   Optional obra As String = "",
                   Optional casaDecCont As CasaDecimal = Nothing,
                   Optional casaDecGeral As CasaDecimal = Nothing,
                   Optional mesPl As Date = Nothing
                   )
        PreencherAcompanhamentoParaExcluir(empresa, contratoServico, itemContrato, servico, quantidade, sequencia, codigoEstrutura, usuarioLogado, codAec, obra, casaDecCont, casaDecGeral, mesPl)
    End Sub

    ''' <summary>
    ''' Creates only the contract manager that the query methods at the end use through the field.
    ''' </summary>
    Public Sub New()
        oGerAcompExecCont = New GerAcompExecContrato()
    End Sub
#End Region

#Region "Métodos Públicos"
    ''' <summary>
    ''' Dispatches on the tracking type. Budget means validate, then write. Contract means load the
    ''' record, optionally validate it, write it, then check material links and add the automatic
    ''' comment; its result is built from the ValidadeAcompanhamento that the write returns.
    ''' Planning returns an empty result.
    ''' </summary>
    Public Function AcompanharServicos(tipoAcompanhamento As Enumeradores.EnumTipoAcompanhamento,
                                       Optional validacaoAplicacaoMaterial As ResultadoExecucao = Nothing,
                                       Optional realizarValidacao As Boolean = True) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim validacaoContrato As ValidadeAcompanhamento
        Dim vincula As Boolean
        Dim oGerAcompExecContrato As New GerAcompExecContrato
        Try
            Select Case tipoAcompanhamento
                ' If validation fails, the method returns before the write; otherwise the result
                ' of the write is returned as it stands.
                Case Enumeradores.EnumTipoAcompanhamento.EnumOrcamento
                    'validar
                    resultado = ValidarAcompanharServicosOrcados()
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    'confirmar
                    resultado = ConfirmarAcompanhamentoServicosOrcados()
                    'gerar comentario
                    If resultado.Sucesso Then

                    End If
                    Return resultado

                Case Enumeradores.EnumTipoAcompanhamento.EnumContrato
                    ' Builds acompanhamentoDeContrato from the fields. On failure (bad dates, a
                    ' bad quantity or no row left to track) the message is returned and nothing is
                    ' written.
                    resultado = CarregarAcompanhamentoDeContrato(_empresa, _obra, _contratoServico, _itemContrato, _servico,
                                                                            _dataInicio, _dataFim, _mesPl, _quantidade, _porcentagem, _observacoes, _etapa,
                                                                            _codEstrutura, _sequencia, _usuario, _numeroOrcamento, _itemOrcamento, _origemChamada, _numAcomp, _jaCalculadoQtds)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    ' With realizarValidacao False, the user, contract-date, structure, balance
                    ' and tipologia checks are skipped. Only the data checks made inside the load
                    ' remain.
                    If realizarValidacao Then
                        resultado = ValidarAcompanharServicosContrato()
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If
                    End If

                    Dim boletimDeMedicao As New BoletimMedicao
                    ' vincula decides whether the material-application check below runs. The same
                    ' boletim object is passed again to ValidarVinculoEntreItens.
                    vincula = oGerAcompExecContrato.iniciarValidacaoVinculoEntreItens(acompanhamentoDeContrato, boletimDeMedicao)

                    'Gravar o Acompanhamento
                    validacaoContrato = New ValidadeAcompanhamento
                    ' Writes the record through ConfirmarAcompanhamentoServicosContrato with the
                    ' writer's own verification off. AcompValido and MensValidacao of the answer
                    ' become the returned result.
                    validacaoContrato = ConfirmarAcompanhamentoServicosContrato(False)
                    If validacaoContrato.AcompValido Then
                        'Validação de aplicação do material
                        If vincula AndAlso Not IsNothing(validacaoAplicacaoMaterial) Then
                            'se nao validou a quantidade da listagem de validar, na escrita nao vai conseguir validar novamente. Então nao deixa salvar os acompanhamentos
                            If Not validacaoAplicacaoMaterial.Sucesso Then
                                Return validacaoAplicacaoMaterial
                            Else
                                ' The material check runs only when the write was valid, a link
                                ' exists and the caller passed a validation result. A failed
                                ' caller result is returned unchanged; otherwise the dictionary of
                                ' applied quantities is checked against the links.
                                retorno = oGerAcompExecContrato.ValidarVinculoEntreItens(acompanhamentoDeContrato, _aplicacaoMaterial, boletimDeMedicao)
                                If Not retorno.Sucesso Then
                                    Return retorno
                                End If
                            End If
                        End If
                    End If

                    'Gravar o comentario
                    If _origemChamada = 0 And validacaoContrato.AcompValido = True Then
                        ' The automatic comment is written only for calls with origin zero and a
                        ' valid write, and its own result is not inspected.
                        GravarComentarioAcompanhamento(Enumeradores.EnumTipoAcompanhamento.EnumContrato)
                    End If

                    resultado.Mensagem = validacaoContrato.MensValidacao
                    resultado.Sucesso = validacaoContrato.AcompValido
                    ' Makes the new record code available through CodigoAcompanhamento.
                    _codigoAcompanhamento = validacaoContrato.CodAec

                    Return resultado

                Case Enumeradores.EnumTipoAcompanhamento.EnumPlanejamento

                    Return resultado

            End Select

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui o acompanhamento de serviço orçado
    ''' </summary>
    ''' <returns></returns>
    Public Function ExcluirAcompanhamentoServico(tipoAcompanhamento As Enumeradores.EnumTipoAcompanhamento, Optional consultarMesPl As Boolean = True) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validadeExclusaoAcompContrato As New ValidadeAcompanhamento
        Try
            Select Case tipoAcompanhamento
                Case Enumeradores.EnumTipoAcompanhamento.EnumOrcamento
                    ' With an external code, the key fields are first reloaded from the stored
                    ' record, so a caller can delete by code alone. If no record has that code,
                    ' the failure is returned.
                    If Not String.IsNullOrEmpty(_codExternoIntegracao) Then
                        resultado = PreencherDadosAcompServicoOrcPorCodExternoIntegracao(_codExternoIntegracao)
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If
                    End If
                    'Validar exclusao
                    resultado = ValidarExclusaoAcompanhamentoServicoOrcado()
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    'Excluir
                    resultado = ExcluirAcompanhamentoServicoOrcado()
                    If resultado.Sucesso Then

                    End If

                    Return resultado

                Case Enumeradores.EnumTipoAcompanhamento.EnumContrato
                    ' dadosValidos exists only on instances built with the deletion constructor.
                    ' When its checks failed, their message is returned without touching the data.
                    If dadosValidos.Sucesso Then
                        ' Besides validating, this fills listaAcompDeContrato and listaAcoes
                        ' through ValidarQuantidadeExcluida, and the deletion below replays them.
                        validadeExclusaoAcompContrato = ValidarExclusaoAcompanhamentoServicoDeContrato()
                        If validadeExclusaoAcompContrato.AcompValido Then
                            'Excluir
                            resultado = ExcluirAcompanhamentoServicoDeContrato(consultarMesPl)
                            If resultado.Sucesso Then

                            End If

                            Return resultado
                        Else
                            'retorna informações de validação
                            resultado.Mensagem = validadeExclusaoAcompContrato.MensValidacao
                            Return resultado
                        End If
                    Else
                        resultado.Mensagem = dadosValidos.Mensagem
                        Return resultado
                    End If

                Case Enumeradores.EnumTipoAcompanhamento.EnumPlanejamento

                    Return resultado

            End Select

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Preenche os dados do acompanhamento de serviço orçado por código externo de integração já cadastrado
    ''' </summary>
    ''' <param name="codExternoInterno"></param>
    ''' <returns></returns>
    Public Function PreencherDadosAcompServicoOrcPorCodExternoIntegracao(codExternoInterno As String) As ResultadoExecucao
        ' Copies the key, user, sequence and record number of the stored budget record into the
        ' fields. The quantity comes from the record only when the field is zero, so a zero caller
        ' quantity means the whole stored amount. For example, a stored 12.5 with a caller
        ' quantity of 0 gives 12.5 to delete, while a caller quantity of 4 keeps 4.
        Dim resultado As New ResultadoExecucao
        oGerOrcamento = New GerOrcamento
        Dim acompanhamentoServicoOrcado As New PlanilhaAcServico
        Try
            resultado.Sucesso = True

            acompanhamentoServicoOrcado = oGerOrcamento.ConsultarAcompanhamentoOrcPorCodIntegracao(codExternoInterno)
            If acompanhamentoServicoOrcado.RowCount > 0 Then
                _empresa = acompanhamentoServicoOrcado.Empresa_pas
                _obra = acompanhamentoServicoOrcado.Obra_pas
                _numeroOrcamento = acompanhamentoServicoOrcado.NumOrca_pas
                _servico = acompanhamentoServicoOrcado.Serv_pas
                _item = acompanhamentoServicoOrcado.Item_pas
                _periodo = acompanhamentoServicoOrcado.Periodo_pas
                If _quantidade = 0 Then
                    _quantidade = acompanhamentoServicoOrcado.Qtde_pas
                End If
                _usuario = acompanhamentoServicoOrcado.UsrCad_pas
                If Not String.IsNullOrEmpty(acompanhamentoServicoOrcado.Sequencia_pas) Then
                    _sequencia = acompanhamentoServicoOrcado.Sequencia_pas
                Else
                    _sequencia = ""
                End If
                _numAcomp = acompanhamentoServicoOrcado.Num_pas
            Else
                resultado.Mensagem = "Não foi encontrado o acompanhamento pelo código externo de integração informado."
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw

        End Try
    End Function


    ''' <summary>
    ''' Exclui o acompanhamento de serviço orçado por código externo de integração ou por chave
    ''' </summary>
    ''' <returns></returns>
    Public Function ExcluirAcompanhamentoServicoPorChave() As ResultadoExecucao
        ' A local manager that hides the field of the same name. After an existence check, one
        ' budget record is deleted by its full key, including _numAcomp. The quantity plays no
        ' part, and the empty last argument leaves the external code out of the delete.
        Dim oGerOrcamento As New GerOrcamento
        Dim resultadoExclusao As New ResultadoExecucao
        Try
            If Not String.IsNullOrEmpty(_codExternoIntegracao) Then
                resultadoExclusao = PreencherDadosAcompServicoOrcPorCodExternoIntegracao(_codExternoIntegracao)
                If Not resultadoExclusao.Sucesso Then
                    Return resultadoExclusao
                End If
            End If

            'validação
            resultadoExclusao = ValidarExclusaoAcompanhamentoServicoOrcadoPorChave()
            If Not resultadoExclusao.Sucesso Then
                Return resultadoExclusao
            End If

            'Excluir
            resultadoExclusao = oGerOrcamento.ExcluirPlanilhaAcServicoPorPeriodo(_empresa, _obra, _numeroOrcamento, _servico, _item, _periodo, _sequencia, _numAcomp, "")
            If resultadoExclusao.Sucesso Then

            End If

            Return resultadoExclusao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos Privados"

#Region "Geração Acompanhamento"

#Region "Orçamento"
    ''' <summary>
    ''' Runs the budget checks in a fixed order, each returning at once with a bare message:
    ''' positive quantity, known user, sequence given when there are structures, service exists,
    ''' structure exists, period inside the service dates, enough balance, unused external code.
    ''' Sucesso is set only at the end. The Finally clears oGerOrcamento, so later methods create
    ''' their own manager.
    ''' </summary>
    Private Function ValidarAcompanharServicosOrcados() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerUsuarios As New GerUsuarios
        oGerOrcamento = New GerOrcamento
        Try
            'Validar os campos 
            If _quantidade <= 0 Then
                resultado.Mensagem = "A quantidade acompanhada deve ser maior do que zero(0)."
                Return resultado
            End If

            'validar existencia do usuário
            If gerUsuarios.ConsultarUsuarioPorChave(_usuario).RowCount = 0 Then
                resultado.Mensagem = "Usuário não cadastrado."
                Return resultado
            End If

            ' The Sucesso of ExisteEstruturaOrca is taken as "the service has budget structures".
            existeEstrutura = oGerOrcamento.ExisteEstruturaOrca(_empresa, _obra, _servico, _item, _numeroOrcamento).Sucesso

            If existeEstrutura And String.IsNullOrEmpty(_sequencia) Then
                resultado.Mensagem = "O servico " & _servico & " é controlado por estruturas e deve ser acompanhado nas estruturas."
                Return resultado
            End If


            Dim planilha As Planilha = oGerOrcamento.ConsultarPlanilhaPorFiltro(_empresa, _obra, _numeroOrcamento, _servico, _item)
            ' These locals hide the contract-side fields of the same names, so the budget check
            ' leaves those fields untouched.
            Dim qtdJaAcompanhada As Double
            Dim qtdDoItemNoOrca As Double

            'Valida se o serviço orçado existe
            If planilha.RowCount = 0 Then
                resultado.Mensagem = "Não existe serviço de orçamento para os dados informados."
                Return resultado
            Else
                'Quantidade original do serviço
                qtdDoItemNoOrca = planilha.Qdade_pla
            End If

            If existeEstrutura Then
                ' For structures, both the tracked total and the available quantity come from the
                ' structure row for _sequencia, replacing the spreadsheet quantity read above.
                qtdJaAcompanhada = oGerOrcamento.ConsultarQtdeAcompOrcaPorEstrutura(_empresa, _obra, _numeroOrcamento, _servico, _item, _sequencia)

                Dim estrutura As New EstruturaOrca
                estrutura = oGerOrcamento.ConsultarEstruturaOrcaPorChave(_empresa, _item, _numeroOrcamento, _obra, _sequencia, _servico)
                If estrutura.RowCount = 0 Then
                    resultado.Mensagem = "Não existe estrutura de serviço de orçamento para os dados informados."
                    Return resultado
                Else
                    qtdDoItemNoOrca = estrutura.Qtde_eo
                End If

            Else
                'obter total acompanhado sem estrutura
                qtdJaAcompanhada = oGerOrcamento.ConsultarQtdeAcompOrcaPorServico(_empresa, _obra, _numeroOrcamento, _servico, _item)
            End If

            'Valida a data do serviço
            If planilha.Dini_pla = #00:00:00# Then
                ' A #00:00:00# literal carries only a time, so its date part is 1 January of year
                ' 1; here it stands for a date that was never set. A service without a start date
                ' cannot be tracked.
                resultado.Mensagem = "Período não definido para o serviço."
                Return resultado
            ElseIf planilha.Dini_pla <> #00:00:00# And planilha.Dfim_pla = #00:00:00# Then
                ' With a start date but no end date, only a period on that same day passes, and
                ' the empty Then branch is the passing case. Both sides are cut to the day by
                ' formatting them as day/month/year and parsing them back under the current
                ' culture.
                If CDate(CDate(_periodo).ToString("dd/MM/yyyy")) = CDate(planilha.Dini_pla.ToString("dd/MM/yyyy")) Then
                Else
                    resultado.Mensagem = "O acompanhamento deve ser no período inicial do serviço quando o mesmo não possuir data final."
                    Return resultado
                End If
            ElseIf planilha.Dini_pla <> #00:00:00# And planilha.Dfim_pla <> #00:00:00# Then
                ' With both dates set, the period must lie in the closed range. For example, start
                ' 01/03 and end 31/03 accept 01/03 through 31/03 and reject 28/02 or 01/04.
                If CDate(CDate(_periodo).ToString("dd/MM/yyyy")) < CDate(planilha.Dini_pla.ToString("dd/MM/yyyy")) Or CDate(CDate(_periodo).ToString("dd/MM/yyyy")) > CDate(planilha.Dfim_pla.ToString("dd/MM/yyyy")) Then
                    resultado.Mensagem = "Não é permitido acompanhamento fora do período do serviço."
                    Return resultado
                End If
            End If

            'Validar Acumulo de acompanhamentos sobre o serviço já acompanhado
            If _quantidade + qtdJaAcompanhada > qtdDoItemNoOrca Then
                ' Reaching the total exactly is allowed. With an item of 100 and 80 already
                ' tracked, a new 20 is accepted while 20.5 is refused.
                resultado.Mensagem = "Saldo de quantidade de serviço/estrutura insuficiente para o acompanhamento."
                Return resultado
            End If

            'valida código externo de integração já cadastrado
            If Not String.IsNullOrEmpty(_codExternoIntegracao) Then
                ' An external code already used by any budget record blocks the new one, so the
                ' code stays a unique handle for later deletion by code.
                If oGerOrcamento.ConsultarAcompanhamentoOrcPorCodIntegracao(_codExternoIntegracao).RowCount > 0 Then
                    resultado.Mensagem = String.Format("Já existe acompanhamento para o código externo de integração informado '{0}'.", _codExternoIntegracao)
                    Return resultado
                End If
            End If

            'tratar mensagem da exceção
            If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                textoInformativo = "Não foi possível concluir o acompanhamento. Foram detectadas as seguintes ocorrências " & Environment.NewLine & Environment.NewLine & resultado.Mensagem
                resultado.LimparMensagem()
                resultado.Mensagem = textoInformativo
                Return resultado
            End If

            'Validação OK
            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)
            Return resultado

        Catch ex As Exception
            Throw
        Finally
            resultado = Nothing
            gerUsuarios = Nothing
            oGerOrcamento = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes the budget record from the field values in one manager call and keeps only its
    ''' Sucesso; any message from the manager is not carried into the returned result.
    ''' </summary>
    Private Function ConfirmarAcompanhamentoServicosOrcados() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim acompServicoOrca As New PlanilhaAcServicoInfo
        oGerOrcamento = New GerOrcamento
        Try
            resultado.Sucesso = oGerOrcamento.AtualizarPlanilhaAcServico(_empresa, _obra, _numeroOrcamento, _servico, _item, _periodo, _sequencia, _quantidade, _usuario, _codExternoIntegracao).Sucesso
            Return resultado

        Catch ex As Exception
            Throw
        Finally
            resultado = Nothing
            oGerOrcamento = Nothing
        End Try
    End Function

#End Region

#Region "Contrato"
    ''' <summary>
    ''' Runs the contract checks on acompanhamentoDeContrato, which CarregarAcompanhamentoDeContrato
    ''' must have built; if the load cleared it to Nothing, an empty result is returned. The
    ''' quantity, user, expiry-block and date checks return at once. The structure, balance and
    ''' tipologia checks only set a message, which the end wraps in a header.
    ''' </summary>
    Private Function ValidarAcompanharServicosContrato() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerUsuarios As New GerUsuarios
        Dim oGerAcompExecContrato As New GerAcompExecContrato
        Dim gerTipologiaProd As New GerTipologiaProducao
        oGerContratos = New GerContratos
        Try
            'Validar os campos 
            If acompanhamentoDeContrato Is Nothing Then
                Return resultado
            End If

            If acompanhamentoDeContrato.QtdeAcomp_aec <= 0 Then
                resultado.Mensagem = "A quantidade acompanhada deve ser maior do que zero(0)."
                Return resultado
            End If

            'validar existencia do usuário
            If gerUsuarios.ConsultarUsuarioPorChave(acompanhamentoDeContrato.Usuario_aec).RowCount = 0 Then
                resultado.Mensagem = "Usuário não cadastrado."
                Return resultado
            End If

            'Bloquear Lançamentos em Contratos Com Prazos Vencidos
            resultado = oGerContratos.BloquearLancamentosEmContratosComPrazosVencidos(acompanhamentoDeContrato.Empresa_aec, acompanhamentoDeContrato.Contrato_aec)
            If resultado.Sucesso Then
                Return resultado
            Else
                resultado.LimparMensagem()
            End If

            ' Any message from the structure check stays in resultado. It is reported at the end
            ' unless a date check returns first.
            resultado = ValidaEstruturaAcompanhamento(
                acompanhamentoDeContrato.Empresa_aec,
                acompanhamentoDeContrato.Contrato_aec,
                acompanhamentoDeContrato.Item_aec,
                acompanhamentoDeContrato.Serv_aec,
                acompanhamentoDeContrato.CodItem_aec,
                acompanhamentoDeContrato.Sequencia_aec)

            'valida DtInicio_aec
            validadeContrato = oGerContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(GerContratos.TipoAlteracao.Acompanhamento,
                                                                          AcaoRegistro.Incluir,
                                                                          True,
                                                                          True,
                                                                          True,
                                                                          acompanhamentoDeContrato.DtInicio_aec,
                                                                          acompanhamentoDeContrato.Empresa_aec,
                                                                          acompanhamentoDeContrato.Contrato_aec)
            ' The start date and the end date are checked separately with the same inclusion rules
            ' for tracking; either one failing stops validation with the contract's message.
            If Not validadeContrato.ContratoValido Then
                resultado.Mensagem = validadeContrato.MensValidacao
                Return resultado
            End If

            'valida dtfim_aec
            validadeContrato = oGerContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(GerContratos.TipoAlteracao.Acompanhamento,
                                                                          AcaoRegistro.Incluir,
                                                                          True,
                                                                          True,
                                                                          True,
                                                                          acompanhamentoDeContrato.DtFim_aec,
                                                                          acompanhamentoDeContrato.Empresa_aec,
                                                                          acompanhamentoDeContrato.Contrato_aec)
            If Not validadeContrato.ContratoValido Then
                resultado.Mensagem = validadeContrato.MensValidacao
                Return resultado
            End If

            'Validar Acumulo de acompanhamentos sobre o serviço já acompanhado
            If Round(acompanhamentoDeContrato.QtdeAcomp_aec + qtdJaAcompanhada, casaDecimalCont.Qtde, MidpointRounding.AwayFromZero) > Round(qtdDoItemNoContrato, casaDecimalCont.Qtde, MidpointRounding.AwayFromZero) Then
                ' Both sides are rounded to the contract's quantity decimals, away from zero at
                ' midpoints, before they are compared. For example, with 2 decimals, an item of 10
                ' with 6.5 tracked and a new 4 gives 10.5 > 10. The message then shows tracked
                ' 6.5, balance 3.5 and informed 4.
                resultado.Mensagem = $"A quantidade a acompanhar excede o saldo a acompanhar do item do contrato. {Environment.NewLine}
                                           Qtde. acompanhada: {Round(qtdJaAcompanhada, casaDecimalCont.Qtde, MidpointRounding.AwayFromZero) & Environment.NewLine}
                                           Saldo a acompanhar: {Round(qtdDoItemNoContrato - qtdJaAcompanhada, casaDecimalCont.Qtde, MidpointRounding.AwayFromZero) & Environment.NewLine} 
                                           Qtde. informada: {Round(acompanhamentoDeContrato.QtdeAcomp_aec, casaDecimalCont.Qtde, MidpointRounding.AwayFromZero) & Environment.NewLine}"
            End If

            ' A service tied to a production typology cannot be tracked here. Like the balance
            ' message, this one does not return at once.
            If Not gerTipologiaProd.VerificaServicosDeContratoVinculadosATipologia(acompanhamentoDeContrato.Empresa_aec, acompanhamentoDeContrato.Contrato_aec, acompanhamentoDeContrato.Item_aec).Sucesso Then
                resultado.Mensagem = "O serviço " & _servico & " é controlado por Tipologia de produção."
            End If

            'tratar mensagem da exceção
            If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                ' Only the structure, balance and tipologia messages arrive here. They get a
                ' header and two line breaks in front before the result is returned.
                textoInformativo = "Não foi possível concluir o acompanhamento. Foram detectadas as seguintes ocorrências " & vbNewLine & vbNewLine & resultado.Mensagem
                resultado.LimparMensagem()
                resultado.Mensagem = textoInformativo
                Return resultado
            End If

            'Validação OK
            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty result when the contract has no structure for the service, and Sucesso is
    ''' never set, so callers use only the message. It uses the oGerContratos field, which the
    ''' caller must already have created. When structures exist, the sequence and item code must
    ''' both be given, must match one structure row, and that row must not be of service type,
    ''' because tracking happens per item.
    ''' </summary>
    Function ValidaEstruturaAcompanhamento(ByVal empresa As Short, ByVal contrato As Integer, ByVal itemContrato As Integer, ByVal servico As String, ByVal codigoItemEstrutura As String, ByVal sequencia As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim estruturasContrato As List(Of EstruturaContratoInfo)
        Try
            estruturasContrato = oGerContratos.ConsultarEstruturaContrato(empresa, contrato, servico).GetToList(Of EstruturaContratoInfo)
            If estruturasContrato.Count = 0 Then Return resultado
            ' A sequence or code of "0" counts as missing, the same as an empty one. "0" is also
            ' the default sequence that CarregarAcompanhamentoDeContrato writes when none is
            ' given.
            If sequencia = "0" OrElse String.IsNullOrEmpty(sequencia) OrElse codigoItemEstrutura = "0" OrElse String.IsNullOrEmpty(codigoItemEstrutura) Then
                resultado.Mensagem = "O servico " & servico & " é controlado por estruturas e deve ser acompanhado nas estruturas. Verifique a informação da sequência e código da estrutura."
                Return resultado
            Else
                If estruturasContrato.FindIndex(Function(x) x.Sequencia_est = sequencia AndAlso x.CodItem_est = codigoItemEstrutura) = -1 Then
                    resultado.Mensagem = "Não existe estrutura no contrato para a sequência e código de estrutura informados, verifique."
                    Return resultado
                Else
                    If estruturasContrato.Where(Function(x) x.Sequencia_est = sequencia AndAlso x.CodItem_est = codigoItemEstrutura).First().Tipo_est = TipoEstrutura.Serv Then
                        resultado.Mensagem = "O acompanhamento de estrutura é somente a nível de item, Verifique."
                        Return resultado
                    End If
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Asks the permission manager whether the user holds the permission in the program. Sucesso
    ''' mirrors TemPermissao, and the manager's message is copied only when permission is denied.
    ''' </summary>
    Public Function ValidarPermissao(programa As String, permissao As EnumPermissaoUAU, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oGerPermissoes As New GerPermissoes
        Dim validadePermissao As New Comp.Seguranca.ValidadePermissao
        Try
            validadePermissao = oGerPermissoes.UsuarioPossuiPermissao(usuario, programa, permissao)
            resultado.Sucesso = validadePermissao.TemPermissao
            If Not validadePermissao.TemPermissao Then
                resultado.Mensagem = validadePermissao.MensValidacao
                Return resultado
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Wraps the single loaded record in an Acompanhamentos collection and writes it with the
    ''' decimal settings, work, planned month, company and user held in the fields. It relies on the
    ''' oGerAcompExecCont and decimal settings set by CarregarAcompanhamentoDeContrato.
    ''' acompServUnid, which the load cleared, is created again here before being passed.
    ''' </summary>
    Private Function ConfirmarAcompanhamentoServicosContrato(realizarVerificacao As Boolean) As ValidadeAcompanhamento
        acompContrato = New Acompanhamentos
        acompServUnid = New AcompanhamentosServicosUnidades
        Try
            acompContrato.AdicionarAcompanhamento(acompanhamentoDeContrato)

            Return oGerAcompExecCont.GravarListaDeAcompanhamentoDeExecucaoDeContrato(acompContrato, casaDecimalCont,
                                                                                     casaDecimalGeral, _obra, _mesPl, False,
                                                                                     _empresa, _usuario, acompServUnid, , , realizarVerificacao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the raw inputs, reads the contract's decimal settings, queries the row to track,
    ''' works out the quantities and fills a new acompanhamentoDeContrato. Every call replaces the
    ''' contract managers and acompanhamentoDeContrato, and ValidarQuantidadeExcluida relies on this
    ''' when it calls this method again for each stored record it touches.
    ''' </summary>
    Private Function CarregarAcompanhamentoDeContrato(empresa As Integer,
                                                      obra As String,
                                                      contratoServico As Integer,
                                                      itemContrato As Integer,
                                                      servico As String,
                                                      dataInicio As String,
                                                      dataFim As String,
                                                      MesPl As String,
                                                      quantidade As Double,
                                                      porcentagemAcomp As Double,
                                                      observacoes As String,
                                                      etapa As String,
                                                      codEstrutura As String,
                                                      sequencia As String,
                                                      usuario As String,
                                                      numeroOrcamento As Integer,
                                                      itemOrcamento As String,
                                                      Optional origemChamada As Integer = 0,
                                                      Optional codigoAcomp As Integer = 0,
                                                      Optional jaCalculadoQtds As Boolean = False
                                                      ) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim qtdRestante As Double
        Dim dsDados As Recordset = New RecordsetClass
        Dim contratoPlan As New ContratoPl
        Dim sqlContrato As String
        oGerContratos = New GerContratos
        oGerAcompExecCont = New GerAcompExecContrato
        acompanhamentoDeContrato = New Acompanhamento
        acompServUnid = New AcompanhamentosServicosUnidades
        Try
            'Validar dados
            resultado = ValidarDadosAcompanhamentoContrato(dataInicio, dataFim, quantidade, porcentagemAcomp)
            ' On failure, the validation has already set acompanhamentoDeContrato to Nothing, and
            ' the method returns that result without querying anything.
            If resultado.Sucesso Then

                acompServUnid = Nothing
                _origemChamada = origemChamada
                _obra = obra
                _usuario = usuario
                ' An empty planned month keeps the current _mesPl. The same value is also copied
                ' into the record's mesVinculoOrcAcompanhamento below.
                If Not String.IsNullOrEmpty(MesPl) Then
                    _mesPl = CDate(MesPl)
                End If

                'Obter as configurações de casas decimais
                casaDecimalCont = oGerContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.ContItem, empresa, contratoServico)
                casaDecimalGeral = oGerContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Geral, empresa, contratoServico)

                ' The query is keyed on record code, company, contract, item and sequence at the
                ' contract's quantity precision. An empty recordset means there is nothing left to
                ' track; the message names the structure when a code was given and the item
                ' otherwise.
                sqlContrato = oGerAcompExecCont.GerarSqlParaConsultarDadosDoAcompanhamento(codigoAcomp, empresa, contratoServico, itemContrato, sequencia, casaDecimalCont.Qtde, "", 0, "", itemContrato, "", "", 0, False)
                dsDados = contratoPlan.LoadSqlRecordset(sqlContrato, Nothing, CommandTypeEnum.adCmdText)
                If dsDados.EOF Then
                    resultado.Sucesso = False
                    If codEstrutura <> "" Then
                        resultado.Mensagem = "Verifique se existe quantidade a acompanhar para a estrutura " & codEstrutura
                    Else
                        resultado.Mensagem = "Verifique se existe quantidade a acompanhar para o item Do contrato " & itemContrato
                    End If
                    Return resultado
                End If

                ' Precomputed quantities from the constructor are used as they are. Otherwise the
                ' item total is looked up for the service of the queried row, and the tracked
                ' total for its structure code and sequence.
                If Not jaCalculadoQtds Then
                    qtdDoItemNoContrato = oGerContratos.ObterQtdeItemContratoPorServMaterial(empresa, contratoServico, dsDados.Fields("Serv").Value)
                    qtdJaAcompanhada = oGerAcompExecCont.ObterQtdeAcompanhada(empresa, contratoServico, servico, codigoAcomp, dsDados.Fields("CodItem").Value, dsDados.Fields("Seq").Value, casaDecimalCont.Qtde, itemContrato)
                End If

                ' For example, an item total of 10 with 6 already tracked gives QtdeFaltaAcomp_aec
                ' 4 and Qtde_aec 6, while QtdeAcomp_aec holds the new amount.
                qtdRestante = qtdDoItemNoContrato - qtdJaAcompanhada

                With acompanhamentoDeContrato
                    ' These defaults mean "no structure": an empty code and sequence "0". They are
                    ' replaced below only by non-empty arguments.
                    .CodItem_aec = ""
                    .Sequencia_aec = "0"
                    .Empresa_aec = empresa
                    .Contrato_aec = contratoServico
                    .Serv_aec = servico
                    .DescrServico_aec = oGerContratos.ConsultarItensContratoPorChave(empresa, contratoServico, itemContrato).DefaultView.Fields("Descr_itens").Value
                    .DtInicio_aec = dataInicio
                    .DtFim_aec = dataFim
                    .QtdeAcomp_aec = quantidade
                    .QtdeFaltaAcomp_aec = qtdRestante
                    .Qtde_aec = qtdJaAcompanhada
                    .Porc_aec = porcentagemAcomp
                    .Obs_aec = observacoes
                    .Etapa_aec = etapa
                    .Item_aec = itemContrato
                    If Not String.IsNullOrEmpty(sequencia) Then
                        .Sequencia_aec = sequencia
                    End If
                    If Not String.IsNullOrEmpty(codEstrutura) Then
                        .CodItem_aec = codEstrutura
                    End If
                    .TipoTotalizacao_aec = 1
                    ' The user is stored in upper case. TipoTotalizacao 1 and the zero status and
                    ' general code are fixed for every record built here.
                    .Usuario_aec = usuario.ToUpper
                    .StatusVincPl_aec = 0
                    .CodGeral_aec = 0
                    .numeroOrcamento = numeroOrcamento
                    .itemOrcamento = itemOrcamento
                    .mesVinculoOrcAcompanhamento = _mesPl
                    ' A positive record code makes this a reload of an existing record, as during
                    ' deletion. Zero leaves Cod_aec unset.
                    If codigoAcomp > 0 Then
                        .Cod_aec = codigoAcomp
                    End If
                    ' A non-null Item_vnc means the item is linked to the plan. The linked item,
                    ' product, contract and non-zero structure sequence are copied, and
                    ' StatusVincPl_aec goes from 0 to 1. ExcluirAcompanhamentoServicoDeContrato
                    ' later uses ContratoVincPlan_aec to remove the plan-side record.
                    If Not IsDBNull(dsDados.Fields("Item_vnc").Value) Then
                        .ItemVinculadoPlan_aec = dsDados.Fields("Item_vnc").Value
                        .ProdVincPlan_aec = SeparaCodigo(dsDados.Fields("Prod_vnc").Value)
                        .ContratoVincPlan_aec = SeparaCodigo(dsDados.Fields("Contrato_vnc").Value)
                        If (dsDados.Fields("SeqEstr_vnc").Value & "") <> "0" Then .SeqVincPlan_aec = dsDados.Fields("SeqEstr_vnc").Value & ""
                        .StatusVincPl_aec = 1 ' vinculado
                    End If
                End With
            End If

            Return resultado


        Catch ex As Exception
            Throw
        Finally
            ' Clears any filter on the recordset, whatever the outcome.
            dsDados.Filter = ""
        End Try

    End Function

    ''' <summary>
    ''' Each failing check sets a message without returning, so later checks still run, and Sucesso
    ''' is true only when no message was set. A failed parse leaves its Date at the default value,
    ''' so with a valid start, an invalid end date also trips the start-after-end comparison. On
    ''' failure acompanhamentoDeContrato becomes Nothing. Exceptions are thrown again as a plain
    ''' Exception carrying only the message.
    ''' </summary>
    Private Function ValidarDadosAcompanhamentoContrato(dataInicio As String, dataFim As String, quantidade As Double, porcentagemAcomp As Double) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim data As Date
        Dim dataFinal As Date

        Try
            If String.IsNullOrEmpty(dataInicio) OrElse String.IsNullOrEmpty(dataFim) Then
                resultado.Mensagem = "Data de início e Data Final Do acompanhamento são obrigatórias."
            End If

            If Not Date.TryParse(dataInicio, data) Then
                resultado.Mensagem = "Data de início inválida."
            End If

            If Not Date.TryParse(dataFim, dataFinal) Then
                resultado.Mensagem = "Data final inválida."
            End If

            If Date.Compare(data, dataFinal) > 0 Then
                resultado.Mensagem = "A data de início não pode ser maior Do que a data final."
            End If

            If IsDBNull(porcentagemAcomp) Then porcentagemAcomp = 0
            If quantidade <= 0 Then
                resultado.Mensagem = "A quantidade acompanhada é obrigatória ser maior Do que zero."
            End If

            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)
            If Not resultado.Sucesso Then
                acompanhamentoDeContrato = Nothing
            End If

            Return resultado
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Adds an automatic comment for contract records only, under the key "Contrato-Acompanhamento
    ''' &lt;contract&gt;-&lt;code&gt;". ExcluirAcompanhamentoServicoDeContrato deletes attachments
    ''' under the same key format, so the two must stay in step. Other tracking types return an
    ''' empty result, and the outcome of the comment call is not checked.
    ''' </summary>
    Public Function GravarComentarioAcompanhamento(tipoAcompanhamento As Enumeradores.EnumTipoAcompanhamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerAnexo As New GerAnexo
        oGerOrcamento = New GerOrcamento
        Try
            Dim comentario As String

            Select Case tipoAcompanhamento
                Case Enumeradores.EnumTipoAcompanhamento.EnumContrato
                    comentario = "Acompanhamento foi importado a partir de um serviço web service. "
                    gerAnexo.InserirComentario(GerAnexo.TipoComentario.Contrato, "Contrato-Acompanhamento " & acompanhamentoDeContrato.Contrato_aec & "-" & acompanhamentoDeContrato.Cod_aec, comentario, DateTime.Now, _usuario, acompanhamentoDeContrato.Empresa_aec, , GerAnexo.TipoSelecaoComentario.Automatico)
                    resultado.Sucesso = True
                Case Enumeradores.EnumTipoAcompanhamento.EnumOrcamento

                Case Enumeradores.EnumTipoAcompanhamento.EnumPlanejamento

                Case Else

            End Select
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Exclusão Acompanhamento"

    ''' <summary>
    ''' Replays the plan built by ValidarQuantidadeExcluida. For each record in
    ''' listaAcompDeContrato, its action in listaAcoes decides between rewriting it with a reduced
    ''' quantity and deleting it along with everything attached to it. resultado reflects only the
    ''' last record processed, and a false Sucesso at the end gets a general message about a change
    ''' made by another user.
    ''' </summary>
    Private Function ExcluirAcompanhamentoServicoDeContrato(consultarMesPl As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerAnexo As New GerAnexo
        oGerAcompExecCont = New GerAcompExecContrato
        oGerContratos = New GerContratos
        Dim validaExclusao As New ValidadeAcompanhamento
        Dim estrutura As New EstruturaContrato
        Dim acompanhamentoAtualizado As New Acompanhamento
        Dim dadosExclusaoAcompExec As New AcExeContPl
        Dim boletimMedicao As New BoletimMedicao

        Try
            For i As Integer = 0 To listaAcompDeContrato.Count - 1
                acompanhamentoAtualizado = listaAcompDeContrato.Item(i)

                With acompanhamentoAtualizado
                    tipoAcao = listaAcoes.Item(.Cod_aec)
                    ' The planned month comes from the plan row of this record when one exists; a
                    ' DBNull month keeps the current _mesPl.
                    If consultarMesPl Then
                        'Excluir Acompanhamento de Contrato
                        dadosExclusaoAcompExec = oGerAcompExecCont.ConsultarAcExeContPl(.Empresa_aec, .Contrato_aec, .Cod_aec, .Serv_aec)
                        If dadosExclusaoAcompExec.RowCount > 0 Then
                            If Not dadosExclusaoAcompExec.DefaultView.Fields("PlMes_AcPl").Value.Equals(DBNull.Value) Then
                                _mesPl = dadosExclusaoAcompExec.DefaultView.Fields("PlMes_AcPl").Value
                            End If
                        End If
                    End If

                    ' For Alterar, the record's QtdeAcomp_aec already holds the quantity to keep.
                    ' It is rewritten with the loop index as its position, and the writer's
                    ' verdict becomes the result.
                    If tipoAcao = Enumeradores.EnumAcaoRegistro.Alterar Then
                        'Atualizar
                        validaExclusao = oGerAcompExecCont.GravarAcompanhamentoDeExecucaoDeContrato(acompanhamentoAtualizado, casaDecimalCont, casaDecimalGeral, _obra, _mesPl, i, False, _empresa, _usuario, , , , , True)


                        resultado.Sucesso = validaExclusao.AcompValido
                        resultado.Mensagem = validaExclusao.MensValidacao
                    ElseIf tipoAcao = Enumeradores.EnumAcaoRegistro.Excluir Then
                        'Excluir
                        gerAnexo.ExcluirAnexos("Contrato-Acompanhamento " & acompanhamentoAtualizado.Contrato_aec & "-" & acompanhamentoAtualizado.Cod_aec, acompanhamentoAtualizado.Empresa_aec, True)

                        ' After the attachments just above, deletion removes the planned-execution
                        ' row, then the plan service row when the record is linked to a plan
                        ' contract, then the budget tracking rows, the measurement-bulletin links,
                        ' and last the record itself.
                        oGerAcompExecCont.ExcluirAcompExecContratoPlanejadoPorChave(acompanhamentoAtualizado.Empresa_aec, acompanhamentoAtualizado.Contrato_aec, acompanhamentoAtualizado.Cod_aec)
                        If acompanhamentoAtualizado.ContratoVincPlan_aec > 0 Then
                            oGerAcompExecCont.ExcluirAcServico(acompanhamentoAtualizado.Empresa_aec, _obra, acompanhamentoAtualizado.ItemVinculadoPlan_aec, _mesPl, acompanhamentoAtualizado.Serv_aec, acompanhamentoAtualizado.ProdVincPlan_aec, acompanhamentoAtualizado.ContratoVincPlan_aec, acompanhamentoAtualizado.Cod_aec)
                        End If
                        oGerAcompExecCont.ExcluirAcompanhamentoOrcamento(acompanhamentoAtualizado.Empresa_aec, acompanhamentoAtualizado.Contrato_aec, acompanhamentoAtualizado.Cod_aec)
                        oGerAcompExecCont.ExcluirAcomExeOrcamentoPorChave(acompanhamentoAtualizado.Empresa_aec, acompanhamentoAtualizado.Contrato_aec, acompanhamentoAtualizado.Cod_aec)

                        boletimMedicao.DeletarItensContratoVinculoAcomp(acompanhamentoAtualizado.Empresa_aec, acompanhamentoAtualizado.Contrato_aec, acompanhamentoAtualizado.Cod_aec)
                        oGerAcompExecCont.ExcluirAcompContrato(acompanhamentoAtualizado.Cod_aec, acompanhamentoAtualizado.Contrato_aec, acompanhamentoAtualizado.Empresa_aec)

                        resultado.Sucesso = True
                    End If
                End With

            Next

            If resultado.Sucesso = False Then
                resultado.Mensagem = "A exclusão Do acompanhamento falhou. Verifique os dados Do acompanhamento, pois ele pode ter sido alterado por outro usuário antes da exclusão."
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With a record code it loads that record; otherwise it loads every record of the service,
    ''' filtered by item and, when given, by sequence and structure code. Each row must pass
    ''' PodeExcluirAcompanhamentoDeExecucaoDeContrato, and structure rows also face contract-status
    ''' and record-status checks. Passing rows are collected, and ValidarQuantidadeExcluida then
    ''' decides which of them to reduce or delete.
    ''' </summary>
    Private Function ValidarExclusaoAcompanhamentoServicoDeContrato() As ValidadeAcompanhamento
        Dim resultado As New ValidadeAcompanhamento
        Dim acompanhamentosDeContrato As New List(Of AcompExecContratoInfo)
        oGerAcompExecCont = New GerAcompExecContrato
        oGerContratos = New GerContratos

        Try
            Dim dsAcompanhamento As AcompExecContrato

            If acompanhamentoDeContrato.Cod_aec > 0 Then
                dsAcompanhamento = oGerAcompExecCont.ConsultarAcompanhamentoContratoPorChave(acompanhamentoDeContrato.Empresa_aec, acompanhamentoDeContrato.Contrato_aec, acompanhamentoDeContrato.Cod_aec)
            Else
                dsAcompanhamento = oGerAcompExecCont.ConsultarAcompanhamentoContratoPorCodigoServico(acompanhamentoDeContrato.Empresa_aec, acompanhamentoDeContrato.Contrato_aec, acompanhamentoDeContrato.Serv_aec)
                dsAcompanhamento.Where.Item_aec.Value = acompanhamentoDeContrato.Item_aec
                If Not String.IsNullOrEmpty(acompanhamentoDeContrato.Sequencia_aec) Then
                    dsAcompanhamento.Where.Sequencia_aec.Value = acompanhamentoDeContrato.Sequencia_aec
                End If
                If Not String.IsNullOrEmpty(acompanhamentoDeContrato.CodItem_aec) Then
                    dsAcompanhamento.Where.CodItem_aec.Value = acompanhamentoDeContrato.CodItem_aec
                End If
                dsAcompanhamento.Query.Load("AND")

            End If

            Dim temEstr As Boolean
            Using orca As New GerOrcamento
                ' temEstr is true when the contract item has rows in the budget item link. It
                ' lifts the measured-status block for structure rows below.
                temEstr = orca.ConsultarItensContOrcamentoPorItem(acompanhamentoDeContrato.Empresa_aec, acompanhamentoDeContrato.Contrato_aec,
                                                                  acompanhamentoDeContrato.Item_aec).RowCount <> 0
            End Using
            If dsAcompanhamento.RowCount > 0 Then
                ' Deleting by code with a zero quantity means deleting the whole stored quantity
                ' of that record.
                If acompanhamentoDeContrato.QtdeAcomp_aec = 0 AndAlso acompanhamentoDeContrato.Cod_aec > 0 Then acompanhamentoDeContrato.QtdeAcomp_aec = dsAcompanhamento.Qtde_aec

                ' The date handed to the deletion check is today unless the record has a planned
                ' month in the plan table.
                Dim dtVerificarData As Date = Date.Now

                Dim contratoPlan As AcExeContPl = oGerAcompExecCont.ConsultarAcExeContPlPorChave(dsAcompanhamento.Empresa_aec, dsAcompanhamento.Contrato_aec, dsAcompanhamento.Cod_aec)
                If contratoPlan.RowCount <> 0 Then dtVerificarData = contratoPlan.PlMes_AcPl

                acompanhamentosDeContrato.Clear()
                While Not dsAcompanhamento.DefaultView.EOF
                    Dim acompanhamento As New Acompanhamento
                    With acompanhamento
                        .Empresa_aec = dsAcompanhamento.Empresa_aec
                        .Contrato_aec = dsAcompanhamento.Contrato_aec
                        .Serv_aec = dsAcompanhamento.Serv_aec
                        .Cod_aec = dsAcompanhamento.Cod_aec
                        .CodMed_aec = If(IsDBNull(dsAcompanhamento.CodMed_aec), 0, dsAcompanhamento.CodMed_aec)
                        .Porc_aec = dsAcompanhamento.Porc_aec
                        .Status_aec = dsAcompanhamento.Status_aec


                        Dim dadosContrato As Contratos = oGerContratos.ConsultarContratoPorChave(acompanhamentoDeContrato.Empresa_aec, acompanhamentoDeContrato.Contrato_aec)
                        resultado = oGerAcompExecCont.PodeExcluirAcompanhamentoDeExecucaoDeContrato(acompanhamento, dadosContrato.Obra_cont, dtVerificarData, False, acompanhamento.Empresa_aec, )
                        If Not resultado.AcompValido Then
                            Return resultado
                        Else
                            ' Sequence "0" marks an item without structure, which is accepted
                            ' without the status checks. The messages treat contract status 1 as
                            ' approved and record status 2 as measured.
                            If dsAcompanhamento.DefaultView.Fields("Sequencia_aec").Value <> "0" Then
                                If dadosContrato.DefaultView.Fields("Status_cont").Value <> 1 Then
                                    resultado.MensValidacao = "O contrato não está com o status de aprovado."
                                    resultado.AcompValido = False 'vai apresentar a mensagem acima, logo nao podera excluir o acompanhamento
                                    Return resultado
                                Else
                                    If dsAcompanhamento.DefaultView.Fields("Status_aec").Value = 2 And
                                        Not temEstr Then
                                        resultado.MensValidacao = "A exclusão é permitida apenas para acompanhamentos abertos ou fechados." &
                                            Environment.NewLine & "Status atual: Medido"
                                        resultado.AcompValido = False 'vai apresentar a mensagem acima, logo nao podera excluir o acompanhamento
                                        Return resultado
                                    Else
                                        acompanhamentosDeContrato.Add(dsAcompanhamento.GetInfoData())
                                    End If
                                End If
                            Else
                                'Existe apenas item no contrato
                                acompanhamentosDeContrato.Add(dsAcompanhamento.GetInfoData())
                            End If

                        End If
                    End With
                    dsAcompanhamento.MoveNext()
                End While
            Else
                resultado.MensValidacao = "Registro não encontrado para exclusão. Verifique os dados informados."
                Return resultado
            End If

            If acompanhamentosDeContrato.Count = 0 Then
                resultado.MensValidacao = "Não existem acompanhamentos em abertos que atendem essa quantidade."
                Return resultado
            End If

            resultado = ValidarQuantidadeExcluida(acompanhamentosDeContrato)
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides how to remove the requested quantity from the collected records, walking from the
    ''' last entry to the first. A larger record is reloaded with the difference and marked Alterar,
    ''' ending the walk. An equal record is marked Excluir and also ends it. A smaller record is
    ''' marked Excluir, and the rest carries on to the next. Each step calls
    ''' CarregarAcompanhamentoDeContrato, which replaces acompanhamentoDeContrato.
    ''' </summary>
    Public Function ValidarQuantidadeExcluida(ByVal listaAcomp As List(Of AcompExecContratoInfo)) As ValidadeAcompanhamento
        Dim resultado As New ValidadeAcompanhamento
        listaAcoes = New Hashtable
        listaAcompDeContrato = New List(Of Acompanhamento)
        oGerContratos = New GerContratos
        Try
            ' The total is the sum of Qtde_aec over all collected records. A zero total, or a
            ' request above it, fails before any record is loaded.
            Dim qtdAcompanhadaTotal As Double = listaAcomp.Select(Function(aec) aec.Qtde_aec).Sum()
            Dim retorno As ResultadoExecucao

            If qtdAcompanhadaTotal = 0 Then
                resultado.MensValidacao = "Registro não encontrado para exclusão. Verifique os dados informados."
                Return resultado
            End If

            If acompanhamentoDeContrato.QtdeAcomp_aec > qtdAcompanhadaTotal Then
                resultado.MensValidacao = "A quantidade excluída excede a quantidade acompanhada."
                Return resultado
            End If

            Dim qtdRetorno As Double

            For i As Integer = listaAcomp.Count - 1 To 0 Step -1
                With listaAcomp(i)
                    ' For example, take records 5, 3 and 4 in list order with 6 to remove. The
                    ' walk starts at 4: 6 > 4, so that record is marked Excluir and 2 carries
                    ' over. Next comes 3: 2 < 3, so it is reloaded with 3 − 2 = 1, marked Alterar,
                    ' and the walk stops.
                    If acompanhamentoDeContrato.QtdeAcomp_aec < .Qtde_aec Then
                        ' The new quantity is computed from the old acompanhamentoDeContrato
                        ' before the load replaces it, so the reloaded record holds the amount to
                        ' keep.
                        retorno = CarregarAcompanhamentoDeContrato(.Empresa_aec, _obra, .Contrato_aec, .Item_aec, .Serv_aec, .DtInicio_aec, .DtFim_aec, _mesPl, _
                         .Qtde_aec - acompanhamentoDeContrato.QtdeAcomp_aec, .Porc_aec, .Obs_aec, .Etapa_aec, .CodItem_aec, .Sequencia_aec, _usuario, 0, "", , .Cod_aec, False)
                        If Not retorno.Sucesso Then
                            resultado.MensValidacao = retorno.Mensagem
                            Return resultado
                        Else
                            acompanhamentoDeContrato.Cod_aec = .Cod_aec
                            acompanhamentoDeContrato.CodGeral_aec = .CodGeral_aec
                            ' QtdeFaltaAcomp_aec becomes the item total for the service minus this
                            ' record's stored quantity.
                            acompanhamentoDeContrato.QtdeFaltaAcomp_aec = Double.Parse(oGerContratos.ObterQtdeItemContratoPorServMaterial(.Empresa_aec, .Contrato_aec, .Serv_aec) - .Qtde_aec)
                            listaAcompDeContrato.Add(acompanhamentoDeContrato)
                            listaAcoes.Add(acompanhamentoDeContrato.Cod_aec, Enumeradores.EnumAcaoRegistro.Alterar)
                            resultado.AcompValido = True
                            Return resultado
                        End If
                    ElseIf acompanhamentoDeContrato.QtdeAcomp_aec = .Qtde_aec Then
                        ' The equal case passes the record's own user, while the other two cases
                        ' pass _usuario.
                        retorno = CarregarAcompanhamentoDeContrato(.Empresa_aec, _obra, .Contrato_aec, .Item_aec, .Serv_aec, .DtInicio_aec, .DtFim_aec, _mesPl, _
                        acompanhamentoDeContrato.QtdeAcomp_aec, .Porc_aec, .Obs_aec, .Etapa_aec, .CodItem_aec, .Sequencia_aec, .Usuario_aec, 0, "", , .Cod_aec, False)
                        If Not retorno.Sucesso Then
                            resultado.MensValidacao = retorno.Mensagem
                            Return resultado
                        Else
                            acompanhamentoDeContrato.Cod_aec = .Cod_aec
                            acompanhamentoDeContrato.CodGeral_aec = .CodGeral_aec
                            listaAcompDeContrato.Add(acompanhamentoDeContrato)
                            listaAcoes.Add(acompanhamentoDeContrato.Cod_aec, Enumeradores.EnumAcaoRegistro.Excluir)
                            resultado.AcompValido = True
                            Return resultado
                        End If
                    ElseIf acompanhamentoDeContrato.QtdeAcomp_aec > .Qtde_aec Then
                        retorno = CarregarAcompanhamentoDeContrato(.Empresa_aec, _obra, .Contrato_aec, .Item_aec, .Serv_aec, .DtInicio_aec, .DtFim_aec, _mesPl, _
                        acompanhamentoDeContrato.QtdeAcomp_aec, .Porc_aec, .Obs_aec, .Etapa_aec, .CodItem_aec, .Sequencia_aec, _usuario, 0, "", , .Cod_aec, False)
                        If Not retorno.Sucesso Then
                            resultado.MensValidacao = retorno.Mensagem
                            Return resultado
                        Else
                            acompanhamentoDeContrato.Cod_aec = .Cod_aec
                            acompanhamentoDeContrato.CodGeral_aec = .CodGeral_aec
                            ' The carry is the requested amount minus this record. The record is
                            ' set to its full stored quantity for deletion, and the carry is then
                            ' written back into QtdeAcomp_aec so the next iteration compares
                            ' against it.
                            qtdRetorno = Double.Parse(acompanhamentoDeContrato.QtdeAcomp_aec - .Qtde_aec)
                            acompanhamentoDeContrato.QtdeAcomp_aec = .Qtde_aec
                            listaAcompDeContrato.Add(acompanhamentoDeContrato)
                            listaAcoes.Add(acompanhamentoDeContrato.Cod_aec, Enumeradores.EnumAcaoRegistro.Excluir)
                            acompanhamentoDeContrato.QtdeAcomp_aec = qtdRetorno
                        End If
                    End If
                End With
            Next
            ' AcompValido is true when no message was set along the way.
            resultado.AcompValido = String.IsNullOrEmpty(resultado.MensValidacao)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the tracked total for the period, by service or by structure sequence. It refuses
    ''' deletion when nothing is tracked or when the request exceeds that total; an equal request
    ''' passes. Messages are marked as errors and given a header.
    ''' </summary>
    Private Function ValidarExclusaoAcompanhamentoServicoOrcado() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        oGerOrcamento = New GerOrcamento

        Try
            Dim qtdJaAcompanhada As Double = 0

            If _sequencia = "" Then
                qtdJaAcompanhada = oGerOrcamento.ConsultarQtdeAcompOrcaPorPeriodo(_empresa, _obra, _numeroOrcamento, _servico, _item, _periodo)
            Else
                qtdJaAcompanhada = oGerOrcamento.ConsultarQtdeAcompOrcaPorEstruturaEPeriodo(_empresa, _obra, _numeroOrcamento, _servico, _item, _sequencia, _periodo)
            End If

            If qtdJaAcompanhada = 0 Then
                resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Erro
                resultado.Mensagem = "Não existe acompanhamento de serviço orçado no período."
            ElseIf _quantidade > qtdJaAcompanhada Then
                resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Erro
                resultado.Mensagem = "A quantidade informada para exclusão é maior que a quantidade acompanhada no período do serviço orçado."
            End If

            'tratar mensagem da exceção
            If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                Dim mensagemInformativa As String = "Não foi possível realizar a exclusão do acompanhamento do serviço orçado. Foram detectadas as seguintes ocorrências " & vbNewLine & vbNewLine & resultado.Mensagem
                resultado.LimparMensagem()
                resultado.Mensagem = mensagemInformativa
            End If

            'Validação OK
            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Compares the request with the tracked total, looked up by external code, by period, or by
    ''' structure and period. A smaller request walks the matching rows in order, deleting whole
    ''' rows and reducing the row where the request runs out. An equal request deletes everything
    ''' for the period in one call, and a larger one changes nothing here.
    ''' </summary>
    Private Function ExcluirAcompanhamentoServicoOrcado() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim acservico As New PlanilhaAcServico
        Dim acompanhamento As New PlanilhaAcServicoInfo
        oGerOrcamento = New GerOrcamento

        Try
            Dim qtdJaAcompanhada As Double

            If Not String.IsNullOrEmpty(_codExternoIntegracao) Then
                qtdJaAcompanhada = oGerOrcamento.ConsultarQtdeAcompOrcaPorCodExternoIntegracao(_codExternoIntegracao)
            ElseIf _sequencia = "" Then
                qtdJaAcompanhada = oGerOrcamento.ConsultarQtdeAcompOrcaPorPeriodo(_empresa, _obra, _numeroOrcamento, _servico, _item, _periodo)
            Else
                qtdJaAcompanhada = oGerOrcamento.ConsultarQtdeAcompOrcaPorEstruturaEPeriodo(_empresa, _obra, _numeroOrcamento, _servico, _item, _sequencia, _periodo)
            End If

            'Verificar se deve preencher resultado ou excluir o registro
            If _quantidade < qtdJaAcompanhada Then
                If Not String.IsNullOrEmpty(_codExternoIntegracao) Then
                    acservico = oGerOrcamento.ConsultarAcompanhamentoOrcPorCodIntegracao(_codExternoIntegracao)
                Else
                    acservico = oGerOrcamento.ConsultarPlanilhaAcServicoPorPeriodo(_empresa, _obra, _numeroOrcamento, _servico, _item, _periodo, _sequencia)
                End If
                Dim quantidade As Double = _quantidade

                While Not acservico.DefaultView.EOF
                    ' For example, rows of 4 and 3 (total 7) with a request of 5: the first row is
                    ' deleted, leaving 1 to remove. The second row becomes 3 − 1 = 2 and is
                    ' updated, and any later rows are skipped because the remainder is 0.
                    If quantidade >= acservico.Qtde_pas Then
                        quantidade -= acservico.Qtde_pas
                        resultado = oGerOrcamento.ExcluirPlanilhaAcServico(acservico.GetInfoData)
                    ElseIf quantidade > 0 Then
                        quantidade = acservico.Qtde_pas - quantidade
                        acompanhamento = acservico.GetInfoData
                        acompanhamento.Qtde_pas = quantidade
                        resultado = oGerOrcamento.AtualizarPlanilhaAcServico(acompanhamento)
                        quantidade = 0
                    End If
                    acservico.DefaultView.MoveNext()
                End While
            ElseIf _quantidade = qtdJaAcompanhada Then
                'Excluir Tudo
                resultado = oGerOrcamento.ExcluirPlanilhaAcServicoPorPeriodo(_empresa, _obra, _numeroOrcamento, _servico, _item, _periodo, _sequencia, 0, _codExternoIntegracao)
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "GERAR ACOMPANHAMENTO POR SERVICO PLANEJAMENTO"
    ''' <summary>
    ''' Builds the contract-tracking query for one service across contracts through
    ''' oGerAcompExecCont, which must already be set, for example by the parameterless constructor.
    ''' It returns the first table of the result.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoServicoPorServico(empresa As Short, servico As String) As DataTable
        Dim filtro As String = String.Empty

        Try
            Dim query As String = oGerAcompExecCont.GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(empresa, "", "", #00:00:00#, #00:00:00#, "", -1, True, servico)

            RetornaDataSet(query, Nothing, CommandType.Text)
            Return RetornaDataSet(query, Nothing, CommandType.Text).Tables(0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The same query, narrowed to one contract.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoServicoPorContratoEServico(empresa As Short, contrato As Integer, servico As String) As DataTable
        Dim filtro As String = String.Empty

        Try
            Dim query As String = oGerAcompExecCont.GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(empresa, contrato, "", #00:00:00#, #00:00:00#, "", -1, True, servico)

            RetornaDataSet(query, Nothing, CommandType.Text)
            Return RetornaDataSet(query, Nothing, CommandType.Text).Tables(0)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Checks that a budget record exists for the full key, including _numAcomp and the period; the
    ''' sequence is not part of this key.
    ''' </summary>
    Private Function ValidarExclusaoAcompanhamentoServicoOrcadoPorChave() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        oGerOrcamento = New GerOrcamento

        Try
            'Validar a existencia do acompanhamento
            If oGerOrcamento.ConsultarPlanilhaAcServicoPorChave(_empresa, _item, _numeroOrcamento, _numAcomp, _obra, _periodo, _servico).RowCount = 0 Then
                resultado.Mensagem = "Não existe o acompanhamento para o serviço orçado informado."
            End If

            'Validação OK
            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    'SERVICOS ACOMPANHAMENTO PLANEJAMENTO
    Private Sub PreencherAcompanhamentoParaExcluir(empresa As Integer,
                                                   contratoServico As Integer,
                                                   itemContrato As Integer,
                                                   servico As String,
                                                   quantidade As Double,
                                                   sequencia As String,
                                                   codigoEstrutura As String,
                                                   usuarioLogado As String,
                                                   Optional codAec As Integer = 0,
                                                   Optional obra As String = "",
                                                   Optional casaDecCont As CasaDecimal = Nothing,
                                                   Optional casaDecGeral As CasaDecimal = Nothing,
                                                   Optional mesPl As Date = Nothing
                                                   )
        ' Validates the deletion inputs into dadosValidos. Only when they pass does it store
        ' company and user, resolve the work and decimal settings, and fill
        ' acompanhamentoDeContrato with the key, the quantity and the optional sequence, structure
        ' code and record code. When validation fails, the record stays empty and the later
        ' deletion returns the message.
        dadosValidos = New ResultadoExecucao
        oGerContratos = New GerContratos
        Dim oContratos As New Contratos
        acompanhamentoDeContrato = New Acompanhamento
        Try
            dadosValidos = ValidarDadosExclusao(empresa, contratoServico, itemContrato, servico, quantidade, usuarioLogado, codAec)
            If dadosValidos.Sucesso Then

                _empresa = empresa
                _usuario = usuarioLogado
                ' Without a work, the contract supplies it together with both decimal settings.
                ' With a work, the caller's decimal settings are used as passed, even when they
                ' were left as Nothing.
                If String.IsNullOrEmpty(obra) Then
                    oContratos = oGerContratos.ConsultarContratoPorChave(_empresa, contratoServico)
                    If oContratos.RowCount > 0 Then
                        _obra = oContratos.DefaultView.Fields("Obra_cont").Value
                    End If

                    'Obter as configurações de casas decimais
                    casaDecimalCont = oGerContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.ContItem, empresa,
                                                                                                               contratoServico)
                    casaDecimalGeral = oGerContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Geral, empresa,
                                                                                                                contratoServico)
                Else
                    _obra = obra
                    casaDecimalCont = casaDecCont
                    casaDecimalGeral = casaDecGeral
                End If


                ' An optional Date left at Nothing holds the default date value, so only a month
                ' supplied by the caller replaces _mesPl.
                If mesPl <> Nothing Then _mesPl = mesPl

                With acompanhamentoDeContrato
                    .Empresa_aec = empresa
                    .Contrato_aec = contratoServico
                    .Item_aec = itemContrato
                    .Serv_aec = servico
                    .QtdeAcomp_aec = quantidade


                    If Not String.IsNullOrEmpty(sequencia) Then
                        .Sequencia_aec = sequencia
                    End If
                    If Not String.IsNullOrEmpty(codigoEstrutura) Then
                        .CodItem_aec = codigoEstrutura
                    End If
                    If codAec > 0 Then
                        .Cod_aec = codAec
                    End If
                End With
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each basic check sets a message without returning. Sucesso is true only when no message
    ''' remains after the record lookup and the bulletin check.
    ''' </summary>
    Private Function ValidarDadosExclusao(empresa As Integer, contratoServico As Integer, itemContrato As Integer, servico As String, quantidade As Double, usuarioLogado As String, codAec As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            If empresa <= 0 Then
                resultado.Mensagem = "Código da empresa inválido."
            End If
            If contratoServico <= 0 Then
                resultado.Mensagem = "Código Do acompanhamento inválido."
            End If
            If itemContrato <= 0 Then
                resultado.Mensagem = "Código Do item Do contrato inválido."
            End If
            If String.IsNullOrEmpty(servico) Then
                resultado.Mensagem = "Código Do servico inválido."
            End If
            ' A zero or negative quantity is accepted only together with a record code, which then
            ' stands for the whole stored quantity of that record.
            If Not quantidade > 0 AndAlso codAec = 0 Then
                resultado.Mensagem = "Quantidade Do acompanhamento inválida."
            End If
            If String.IsNullOrEmpty(usuarioLogado) Then
                resultado.Mensagem = "Usuário inválido."
            End If
            ' The record lookup runs only for a record code, after the basic fields pass. The
            ' measurement-bulletin check runs only after the lookup passes.
            If String.IsNullOrEmpty(resultado.Mensagem) AndAlso codAec > 0 Then
                resultado.Mensagem = ValidarDadosParaExcluirItemServicoAPI(empresa, contratoServico, codAec, itemContrato, servico).Mensagem
            End If

            If String.IsNullOrEmpty(resultado.Mensagem) Then
                Dim boletimMedicao As New BoletimMedicao
                resultado.Mensagem = boletimMedicao.ValidarExclusaoItensContratoVinculoAcompMaterial(empresa, contratoServico, codAec).Mensagem
            End If

            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records progress on a planning service or structure using only its parameters. The checks
    ''' are: positive quantity, active user, unused external code, no structure when there is no
    ''' sequence, a quantity allowed for the month, and a month not yet closed. Each check after the
    ''' first runs only while Sucesso is still true, except the external-code check, which always
    ''' runs. The writer's ValorRetorno is returned in CampoValidado.
    ''' </summary>
    Public Function GerarAcompanhamentoServicoPL(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, usuario As String, qtde As Double, sequencia As String, codExternoIntegracao As String, origemFechamentoMes As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oGerAcompanhamento As New GerAcompExecContrato
        Dim oGerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim acompanhamentoContrato As New Talledex.UAU.Comp.AcompContrato.AcompanhamentoServico
        Dim casasDecimais As New CasaDecimal

        Try
            resultado.Sucesso = True

            ' Decimal settings come from the general configuration, not from a contract.
            casasDecimais = oGerConfiguracoesUAU.ObterConfiguracaoDeCasasDecimais

            'VALIDAR QUANTIDADE
            If qtde <= 0 Then
                resultado.Mensagem = "A quantidade a acompanhar deve ser maior que 0, verifique."
                resultado.Sucesso = False
            End If

            'VALIDAR USUARIO
            If resultado.Sucesso Then
                If New GerUsuarios().StatusUsuario(usuario.ToUpper) = GerUsuarios.EnumStatusUsuario.Inativo Then
                    resultado.Mensagem = String.Format("O usuário {0} não está cadastrado ou se encontra inativo no sistema, verifique.", usuario.ToUpper)
                    resultado.Sucesso = False
                End If
            End If

            'valida código externo de integração já cadastrado
            If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                If oGerAcompanhamento.ConsultarAcServicoPorCodExternoIntegracao(codExternoIntegracao).RowCount > 0 Then
                    resultado.Mensagem = String.Format("Já existe acompanhamento para o código externo de integração informado '{0}'.", codExternoIntegracao)
                    resultado.Sucesso = False
                End If
            End If

            ' Only an empty sequence is checked against plan structures, because a service that
            ' has structures must be tracked on them.
            Select Case sequencia
                Case ""
                    'VALIDAR SE TEM ESTRUTURA, ENTÃO NAO DEIXAR ACOMPANHAR
                    If resultado.Sucesso Then
                        If New GerPlanTotal().ConsultarEstruturaPlanTotalPorServico(empresa, obra, produto, contrato, item, servico).RowCount > 0 Then
                            resultado.Mensagem = String.Format("O serviço {0} possui estrutura, portanto o acompanhamento deve ser feito nesta.", servico)
                            resultado.Sucesso = False
                        End If
                    End If

            End Select

            'VALIDAR QUANTIDADE
            If resultado.Sucesso Then
                Dim validade As New ValidadeAcompanhamento
                validade = oGerAcompanhamento.QtdeAcompanharValida(empresa, obra, mes, produto, contrato, item, servico, qtde, , , , casasDecimais)
                ' The answer of the quantity check is used only when it carries a message; its
                ' AcompValido then becomes Sucesso.
                If Not validade.MensValidacao.Equals("") Then
                    resultado.Mensagem = validade.MensValidacao
                    resultado.Sucesso = validade.AcompValido
                End If
            End If

            'VALIDAR FECHAMENTO DO MÊS
            If resultado.Sucesso Then
                If New GerVolta().VerificarRealizouFechamento(empresa, obra, mes) Then
                    resultado.Mensagem = String.Format("O acompanhamento não pode ser realizado, pois o fechamento foi feito no mês {0}", mes)
                    resultado.Sucesso = False
                End If
            End If

            'GRAVAR ACOMPANHAMENTO
            If resultado.Sucesso Then
                'Preencher dados chave do acompanhamento do plano
                With acompanhamentoContrato
                    .Empresa = empresa
                    .Obra = obra
                    .Item = item
                    .Mes = DateTime.Parse(mes)
                    .Produto = produto
                    .Contrato = contrato
                    .Servico = servico
                    ' The quantity is rounded to six decimals through a formatted string, so
                    ' 2.1234567 becomes 2.123457. Both the formatting and the parsing use the
                    ' current culture.
                    .QtdeAcomp = Convert.ToDouble(Decimal.Parse(Format(qtde, "###,###,###,###,##0.000000")))
                    .Sequencia = sequencia
                    If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                        .CodExternoIntegracao = codExternoIntegracao
                    End If
                End With

                Dim validacao As New ValidadeAcompanhamento
                validacao = oGerAcompanhamento.GravarAcServicoEstrutura(AcaoRegistro.Incluir, If(sequencia.Equals(""),
                                                                                                 GerAcompExecContrato.TipoAcompanhamento.Servico, GerAcompExecContrato.TipoAcompanhamento.Estrutura),
                                                                        acompanhamentoContrato, , origemFechamentoMes, , casasDecimais, empresa, usuario.ToUpper)

                resultado.CampoValidado = validacao.ValorRetorno
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes a quantity from planning tracking, starting with the newest record. It resolves the
    ''' key from the external code when one is given and lists the matching service or structure
    ''' records. It then checks that the month is not closed and that the quantity fits within the
    ''' records without a period number. Finally it deletes or reduces records from the highest
    ''' Num_acs down.
    ''' </summary>
    Public Function ExcluirAcompanhamentoServicoPL(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, usuario As String, qtde As Double,
Optional sequencia As String = "", Optional codExternoIntegracao As String = "") As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oGerAcompanhamento As New GerAcompExecContrato
        Dim oGerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim acompanhamentoContrato As New Talledex.UAU.Comp.AcompContrato.AcompanhamentoServico
        Dim acompanhamentoContrato2 As New AcServicoInfo
        Dim acompanhamentosVinculados As New List(Of acompServicoInfo)
        Dim casasDecimais As New CasaDecimal
        Dim acompanhamentosVinculados2 = New AcServico
        Dim acompServicoEstrut = New AcServicoEstrut

        Try
            resultado.Sucesso = True

            ' An external code with no sequence is first looked up among the structure records.
            ' When one is found, its sequence sends the request down the structure branch below.
            If Not String.IsNullOrEmpty(codExternoIntegracao) And String.IsNullOrEmpty(sequencia) Then
                acompServicoEstrut = oGerAcompanhamento.ConsultarAcServicoEstrutPorCodExternoIntegracao(codExternoIntegracao)

                If acompServicoEstrut.RowCount > 0 Then
                    sequencia = acompServicoEstrut.Sequencia_acest
                End If
            End If


            Select Case sequencia
                Case ""
                    If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                        acompanhamentosVinculados2 = oGerAcompanhamento.ConsultarAcServicoPorCodExternoIntegracao(codExternoIntegracao)

                        ' A found record replaces every key parameter, and a zero quantity means
                        ' the record's whole quantity.
                        If acompanhamentosVinculados2.RowCount > 0 Then
                            empresa = acompanhamentosVinculados2.Empresa_acs
                            obra = acompanhamentosVinculados2.Obra_acs
                            produto = acompanhamentosVinculados2.Prod_acs
                            servico = acompanhamentosVinculados2.Serv_acs
                            mes = acompanhamentosVinculados2.Mes_acs
                            contrato = acompanhamentosVinculados2.Contrato_acs
                            item = acompanhamentosVinculados2.Item_acs
                            sequencia = ""
                            If qtde = 0 Then
                                qtde = acompanhamentosVinculados2.Qtde_acs
                            End If
                        End If
                    Else
                        acompanhamentosVinculados2 = oGerAcompanhamento.ConsultarAcServicoPorServico(empresa, obra, produto, contrato, item, servico, mes)
                    End If

                    ' Rows are copied into acompServicoInfo so that both branches produce one list
                    ' type. A DBNull period number becomes 0, which keeps the row available for
                    ' deletion below.
                    acompanhamentosVinculados = (From acomp In acompanhamentosVinculados2.GetDataSet.Tables(0)
                                                 Select New acompServicoInfo With {
                                .Empresa_acs = acomp.Item("Empresa_acs"),
                                .Obra_acs = acomp.Item("Obra_acs"),
                                .Item_acs = acomp.Item("Item_acs"),
                                .Mes_acs = acomp.Item("Mes_acs"),
                                .Serv_acs = acomp.Item("Serv_acs"),
                                .Prod_acs = acomp.Item("Prod_acs"),
                                .Contrato_acs = acomp.Item("Contrato_acs"),
                                .Data_acs = acomp.Item("Data_acs"),
                                .Qtde_acs = acomp.Item("Qtde_acs"),
                                .Quem_acs = acomp.Item("Quem_acs"),
                                .NumPer_acs = If(acomp.Item("NumPer_acs") Is DBNull.Value, 0, acomp.Item("NumPer_acs")),
                                .Num_acs = acomp.Item("Num_acs")
                                                 }).ToList
                Case Else
                    'Consultar as quantidades acompanhadas com sequência para exclusão

                    If String.IsNullOrEmpty(codExternoIntegracao) Then
                        acompServicoEstrut = oGerAcompanhamento.ConsultarAcServicoEstrutPorServico(empresa, obra, produto, contrato, item, servico, mes, sequencia)
                    Else
                        acompServicoEstrut = oGerAcompanhamento.ConsultarAcServicoEstrutPorCodExternoIntegracao(codExternoIntegracao)

                        If acompServicoEstrut.RowCount > 0 Then
                            empresa = acompServicoEstrut.Empresa_acest
                            obra = acompServicoEstrut.Obra_acest
                            produto = acompServicoEstrut.Prod_acest
                            servico = acompServicoEstrut.Serv_acest
                            mes = acompServicoEstrut.Mes_acest
                            contrato = acompServicoEstrut.Contrato_acest
                            item = acompServicoEstrut.Item_acest
                            sequencia = acompServicoEstrut.Sequencia_acest
                            If qtde = 0 Then
                                qtde = acompServicoEstrut.Qtde_acest
                            End If
                        End If
                    End If

                    ' Structure rows map their _acest columns onto the same fields. The sequence
                    ' goes into the extra property, NumAcs_acest becomes Num_acs, and the period
                    ' number is fixed at 0.
                    acompanhamentosVinculados = (From acomp In acompServicoEstrut.GetDataSet.Tables(0)
                                                 Select New acompServicoInfo With {
                                .Empresa_acs = acomp.Item("Empresa_acest"),
                                .Obra_acs = acomp.Item("Obra_acest"),
                                .Item_acs = acomp.Item("Item_acest"),
                                .Mes_acs = acomp.Item("Mes_acest"),
                                .Serv_acs = acomp.Item("Serv_acest"),
                                .Prod_acs = acomp.Item("Prod_acest"),
                                .Contrato_acs = acomp.Item("Contrato_acest"),
                                .sequencia = acomp.Item("Sequencia_acest"),
                                .Qtde_acs = acomp.Item("Qtde_acest"),
                                .NumPer_acs = 0,
                                .Num_acs = acomp.Item("NumAcs_acest")
                                                 }).ToList
            End Select

            If acompanhamentosVinculados.Count = 0 Then
                resultado.Sucesso = False
                If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                    resultado.Mensagem = String.Format("Não existe acompanhamento para o código externo de integração informado '{0}'.", codExternoIntegracao)
                Else
                    resultado.Mensagem = $"Não existem acompanhamentos para o registro selecionado.{Environment.NewLine & Environment.NewLine} 
                                           Empresa: {empresa & Environment.NewLine}
                                           Obra: {obra & Environment.NewLine}
                                           Produto: {produto & Environment.NewLine}
                                           Contrato: {contrato & Environment.NewLine}
                                           Item: {item & Environment.NewLine}
                                           Serviço: {servico & Environment.NewLine}
                                           Mês: {mes & Environment.NewLine}" &
                                           If(sequencia.Equals(""), "", $"Sequência: {sequencia}")
                End If
            End If

            'VALIDAR FECHAMENTO DO MÊS
            If resultado.Sucesso Then
                If New GerVolta().VerificarRealizouFechamento(empresa, obra, mes) Then
                    resultado.Mensagem = String.Format("O acompanhamento não pode ser realizado, pois o fechamento foi feito no mês {0}", mes)
                    resultado.Sucesso = False
                End If
            End If

            If resultado.Sucesso Then
                'Obter as quantidades disponíveis para exclusão
                acompanhamentosVinculados = acompanhamentosVinculados.FindAll(Function(x) x.NumPer_acs = 0)
                ' Only records with period number 0 can be removed, and the request must not
                ' exceed their sum; records of 2, 5 and 3 allow up to 10.
                If qtde > acompanhamentosVinculados.Sum(Function(x) x.Qtde_acs) Then
                    resultado.Sucesso = False
                    resultado.Mensagem = $"A quantidade informada para exclusão excede a quantidade total acompanhada para o serviço. {Environment.NewLine & Environment.NewLine}
                                               Quantidade informada: {qtde.ToString() & Environment.NewLine}
                                               Quantidade acompanhada total: {acompanhamentosVinculados.Sum(Function(x) x.Qtde_acs) & Environment.NewLine}"

                End If
            End If

            'ACOMPANHAMENTOS DO ULTIMO AO PRIMEIRO
            If resultado.Sucesso Then
                casasDecimais = oGerConfiguracoesUAU.ObterConfiguracaoDeCasasDecimais

                ' For example, take records Num 1 = 2, Num 2 = 5 and Num 3 = 3 with 4 to remove.
                ' Num 3 is deleted, leaving 1; Num 2 is rewritten to 5 − 1 = 4 and the loop ends,
                ' so Num 1 is untouched.
                acompanhamentosVinculados = acompanhamentosVinculados.OrderBy(Function(x) x.Num_acs).Reverse().ToList()
                'EXCLUIR ACOMPANHAMENTO FILHO
                'SE O SALDO FOR MENOR, EDITAR, SE FOR IGUAL OU MAIOR, EXCLUIR
                acompanhamentoContrato.Empresa = empresa
                acompanhamentoContrato.Obra = obra
                acompanhamentoContrato.Item = item
                acompanhamentoContrato.Mes = DateTime.Parse(mes)
                acompanhamentoContrato.Produto = produto
                acompanhamentoContrato.Contrato = contrato
                acompanhamentoContrato.Servico = servico
                acompanhamentoContrato.Sequencia = sequencia

                For Each contratoVinc As AcServicoInfo In acompanhamentosVinculados
                    If qtde <= 0 Then
                        Exit For
                    End If

                    If qtde < contratoVinc.Qtde_acs Then
                        acompanhamentoContrato.QtdeAcomp = Convert.ToDouble(Decimal.Parse(Format(contratoVinc.Qtde_acs - qtde, "###,###,###,###,##0.000000")))
                        ' In the partial case, the record is rewritten by its number with the
                        ' reduced quantity, rounded to six decimals like the insert.
                        oGerAcompanhamento.GravarAcServicoEstrutura(AcaoRegistro.Alterar, If(sequencia.Equals(""),
                                    GerAcompExecContrato.TipoAcompanhamento.Servico, GerAcompExecContrato.TipoAcompanhamento.Estrutura),
                                    acompanhamentoContrato, contratoVinc.Num_acs, False, False, casasDecimais, empresa, usuario)

                        Exit For
                    Else
                        ' Deletion goes through NumAcompServ on the shared key object, which is
                        ' set again for each record before it is removed.
                        acompanhamentoContrato.NumAcompServ = contratoVinc.Num_acs
                        oGerAcompanhamento.ExcluirAcServicoEstrutura(acompanhamentoContrato, , empresa, usuario, False)
                        qtde = qtde - contratoVinc.Qtde_acs
                    End If
                Next
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the record by record code, contract and company, then narrows it with Filter, first to
    ''' the item and then to the item plus the service. Each empty result returns with a message and
    ''' without Sucesso, and only a full match sets Sucesso. ValidarDadosExclusao reads only the
    ''' message.
    ''' </summary>
    Private Function ValidarDadosParaExcluirItemServicoAPI(empresa As Integer, contrato As Integer, codAec As Integer, itemContrato As Integer, servico As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oAcompPl As New AcompExecContrato
        Try

            oAcompPl.LoadByPrimaryKey(codAec, contrato, empresa)
            If oAcompPl.RowCount = 0 Then
                resultado.Mensagem = "Não foi possível encontrar o acompanhamento para a empresa, contrato e código de acompanhamento informados."
                resultado.Mensagem = $"Empresa: {empresa}"
                resultado.Mensagem = $"Contrato: {contrato}"
                resultado.Mensagem = $"Código do acompanhamento: {codAec}"
                Return resultado
            End If

            oAcompPl.Filter = $"Item_aec = {itemContrato}"
            If oAcompPl.RowCount = 0 Then
                resultado.Mensagem = $"Não há o item '{itemContrato}' no acompanhamento informado."
                resultado.Mensagem = $"Empresa: {empresa}"
                resultado.Mensagem = $"Contrato: {contrato}"
                resultado.Mensagem = $"Código do acompanhamento: {codAec}"
                Return resultado
            End If

            oAcompPl.Filter = $"Item_aec = {itemContrato} AND Serv_aec = '{servico}'"
            If oAcompPl.RowCount = 0 Then
                resultado.Mensagem = $"Não há o serviço '{servico}' no acompanhamento informado."
                resultado.Mensagem = $"Empresa: {empresa}"
                resultado.Mensagem = $"Contrato: {contrato}"
                resultado.Mensagem = $"Código do acompanhamento: {codAec}"
                resultado.Mensagem = $"Item: {itemContrato}"
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The list element for planning deletion: the planning-service row type plus a sequence, so
    ''' structure rows fit into the same list and loop.
    ''' </summary>
    Private Class acompServicoInfo
        Inherits AcServicoInfo
        Public Overridable Property sequencia As String
    End Class

#End Region

End Class
End Namespace
