' Manages contract execution follow-up records ("acompanhamentos"). Most public methods pass their
' arguments unchanged to a singleton data-access object reached through `Instancia`, or to an
' `AcompContrato` object or shared method that does the validation and saving. A few methods add
' steps of their own. `NovoNumeroAc` derives the next number from a query. The main save method
' pulls a service quantity out of the bulletin's dictionary before saving. The single-record
' delete runs the deletion check first and hands its result to `ExcluirManual`. The link
' validation shares one dictionary across two helper calls, so their order matters. Apart from
' `_configAmbienteInfo`, read in `ValidarQuantidadeAlteradaAcomp`, no state is kept between calls,
' and `Dispose` releases nothing.
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerAcompExecContrato
    Implements IDisposable

    ''' <summary>
    ''' Kind of tracking (service/material or structure). It is passed as `tpAcomp` into
    ''' `QtdeAcompanharValida` and `GravarAcServicoEstrutura`, which pick their behaviour from it.
    ''' </summary>
    Public Enum TipoAcompanhamento
        ServMaterial
        Estruturas
    End Enum

#Region "Propriedades com Enumeradores"
    ''' <summary>
    ''' Tells the quantity lookups (`ObterQtdeAcompanhadaDoItem` and
    ''' `ObterQtdeAcompanhadaDoServicoPorAcompGeral`) whether the tracked item is a service, a
    ''' structure or a material. It is forwarded to the data layer unchanged.
    ''' </summary>
    Public Enum TipoItemAcompanhamento
        ItemServico
        ItemEstrutura
        ItemMaterial
    End Enum
#End Region

#Region "Publico"

    ''' <summary>
    ''' Goes straight to the data layer with the arguments in the same order. Several parameters are
    ''' Integer, so swapping status, empresa, contrato or porcentagem still compiles. Keep the call
    ''' order matched to the parameter list.
    ''' </summary>
    Public Sub AtualizarStatusServicoAcompanhamento(status As Integer, empresa As Integer, cod_servico As String, contrato As Integer, cod_acompanhamento As Integer, porcentagem As Integer)
        AcompExecContratoDAL.Instancia.AtualizarStatusServicoAcompanhamento(status, empresa, cod_servico, contrato, cod_acompanhamento, porcentagem)
    End Sub

    ''' <summary>
    ''' The data-layer method returns SQL text rather than rows. `FuncoesDAL.ConsultarSql` executes
    ''' that text and turns the result into the returned `DataTable`.
    ''' </summary>
    Public Function ConsultarCompactoServicosAbertosPorEmpresaObraUsuario(empresa As Integer, obra As String, usuario As String) As DataTable
        Return FuncoesDAL.ConsultarSql(AcompExecContratoDAL.Instancia.ConsultarCompactoServicosAbertosPorEmpresaObraUsuario(empresa, obra, usuario))
    End Function

    ''' <summary>
    ''' Same two-step pattern as the open-services query: the data layer builds the SQL for the
    ''' given user, and `FuncoesDAL.ConsultarSql` runs it into a `DataTable`.
    ''' </summary>
    Public Function ConsultarEmpresaObrasAcompanhamentoExecucao(usuario As String) As DataTable
        Return FuncoesDAL.ConsultarSql(AcompExecContratoDAL.Instancia.ConsultarEmpresaObrasAcompanhamentoExecucao(usuario))
    End Function


    ''' <summary>
    ''' Returns the data layer's Boolean unchanged. No validation of the info object happens at this
    ''' level.
    ''' </summary>
    Public Function InserirAcompContrato(Info As AcompExecContratoInfo) As Boolean
        Return AcompExecContratoDAL.Instancia.InserirAcompContrato(Info)
    End Function

    ''' <summary>
    ''' Plain update of an existing record from an info object.
    ''' `AlterarAcompanhamentoDeExecucaoDeContrato` also ends here.
    ''' </summary>
    Public Function AtualizarAcompContrato(Info As AcompExecContratoInfo) As Boolean
        Return AcompExecContratoDAL.Instancia.AtualizarAcompContrato(Info)
    End Function

    ''' <summary>
    ''' Converts the domain object with `ObterAcExeContratoInfo` and reuses
    ''' `AtualizarAcompContrato`, so both update paths share the same data-layer call.
    ''' </summary>
    Public Sub AlterarAcompanhamentoDeExecucaoDeContrato(acomp As AcompContrato.Acompanhamento)
        Me.AtualizarAcompContrato(acomp.ObterAcExeContratoInfo)
    End Sub

    ''' <summary>
    ''' The record is identified by code, contract and company, with the company as Short here.
    ''' Other members of this class take the company as Integer.
    ''' </summary>
    Public Function ExcluirAcompContrato(Cod_aec As Integer, Contrato_aec As Integer, Empresa_aec As Short) As Boolean
        Return AcompExecContratoDAL.Instancia.ExcluirAcompContrato(Cod_aec, Contrato_aec, Empresa_aec)
    End Function

    ''' <summary>
    ''' The row to delete is identified by all eight values together. `mes` is a `Date` here, while
    ''' the `AcServico` lookups further down take the month as a String.
    ''' </summary>
    Public Function ExcluirAcServico(empresa As Integer, obra As String, itemPl As String, mes As Date, servico As String, produto As Integer, contrato As Integer, codigoAcompanhamento As Integer) As Boolean
        Return AcompExecContratoDAL.Instancia.ExcluirAcServico(empresa, obra, itemPl, mes, servico, produto, contrato, codigoAcompanhamento)
    End Function

    ''' <summary>
    ''' The defaults are forwarded as-is: zero or empty company, works, contract and user, an
    ''' approved contract status, an in-progress situation and a not-measured tracking status. The
    ''' result is an ADODB `Recordset`, not a `DataTable`.
    ''' </summary>
    Public Function ConsultarAcompComDescricoes(Optional shrEmp As Short = 0, Optional strObr As String = "", Optional intCont As Integer = 0, Optional strUsr As String = "",
                                            Optional ctStatus As EnumStatusContrato = EnumStatusContrato.StaAprovado,
                                            Optional ctSituacao As EnumSituacaoContrato = EnumSituacaoContrato.SitAndamento,
                                            Optional AcStatus As EnumStatusAcContrato = EnumStatusAcContrato.StaNaoMedido) As Recordset
        Return AcompExecContratoDAL.Instancia.ConsultarAcompComDescricoes(shrEmp, strObr, intCont, strUsr, ctStatus, ctSituacao, AcStatus)
    End Function


    ''' <summary>
    ''' Returns SQL text only; the caller must execute it. When the date arguments are omitted, they
    ''' carry the default value of `Date` (`DateTime.MinValue`). `statusFvs` defaults to -1 and
    ''' `mostrarMedido` to True.
    ''' </summary>
    Public Function GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(empresa As Short, codContratos As String,
                                                                            status As String, Optional dataInicio As Date = Nothing, Optional dataFim As Date = Nothing, Optional empresaEContratos As String = "", Optional statusFvs As Integer = -1, Optional mostrarMedido As Boolean = True, Optional servicoContrato As String = "") As String
        Return AcompExecContratoDAL.Instancia.GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(empresa, codContratos, status, dataInicio, dataFim, empresaEContratos, statusFvs, mostrarMedido, servicoContrato)
    End Function

    ''' <summary>
    ''' Builds query text for one tracking record's detail. The fourteen arguments are forwarded in
    ''' the same order, so adding a parameter means changing both signatures together.
    ''' </summary>
    Public Function GerarSqlParaConsultarDadosDoAcompanhamento(codAcomp As Integer, empresa As Short, codContrato As Integer,
                                                               item As Short, sequencia As String, qtdeCasaDec As Byte, Optional CodTipologia As String = "", Optional NumPer As Integer = 0,
                                                               Optional Personalizacoes As String = "", Optional ItensContrato As String = "",
                                                               Optional sequenciasEstrutura As String = "", Optional servMaterial As String = "",
                                                               Optional codAcompGeral As Integer = 0, Optional agruparServMat As Boolean = False) As String
        Return AcompExecContratoDAL.Instancia.GerarSqlParaConsultarDadosDoAcompanhamento(codAcomp, empresa, codContrato,
                                                                                      item, sequencia, qtdeCasaDec, CodTipologia,
                                                                                      NumPer, Personalizacoes, ItensContrato, sequenciasEstrutura, servMaterial, codAcompGeral, agruparServMat)
    End Function

    ''' <summary>
    ''' Reduced variant of the detail query builder that takes only the six key and precision
    ''' arguments. It also returns SQL text rather than data.
    ''' </summary>
    Public Function GerarSqlParaConsultarDadosDoAcompanhamentoComTotalAcompanhado(codAcomp As Integer, empresa As Short, codContrato As Integer,
                                                                               item As Short, sequencia As String, qtdeCasaDec As Byte) As String
        Return AcompExecContratoDAL.Instancia.GerarSqlParaConsultarDadosDoAcompanhamentoComTotalAcompanhado(codAcomp, empresa, codContrato,
                                                                                      item, sequencia, qtdeCasaDec)
    End Function

    ''' <summary>
    ''' Overload keyed by company, contract and contract item only. The overload below narrows the
    ''' same lookup by item code and sequence.
    ''' </summary>
    Public Function RetornarQtdeAcompanhada(Empresa_aec As Short, Contrato_aec As Integer, Item_aec As Short) As Double
        Return AcompExecContratoDAL.Instancia.RetornarQtdeAcompanhada(Empresa_aec, Contrato_aec, Item_aec)
    End Function

    ''' <summary>
    ''' Structure-level overload: the same key plus `CodItem_aec` and `Sequencia_aec`. VB picks the
    ''' overload by argument count.
    ''' </summary>
    Public Function RetornarQtdeAcompanhada(Empresa_aec As Short, Contrato_aec As Integer, Item_aec As Short, CodItem_aec As String, Sequencia_aec As String) As Double
        Return AcompExecContratoDAL.Instancia.RetornarQtdeAcompanhada(Empresa_aec, Contrato_aec, Item_aec, CodItem_aec, Sequencia_aec)
    End Function

    ''' <summary>
    ''' Returns a `Recordset` of tracked quantities for the whole contract, rounded according to
    ''' `qtdCasaDec` by the data layer.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaPorContrato(empresa As Short, contrato As Integer, qtdCasaDec As Byte) As Recordset
        Return AcompExecContratoDAL.Instancia.ObterQtdeAcompanhadaPorContrato(empresa, contrato, qtdCasaDec)
    End Function

    ''' <summary>
    ''' Single-number lookup for one service, tracking code, item code and sequence. `itemCont` is
    ''' required here, whereas the item-level method below makes it optional.
    ''' </summary>
    Public Function ObterQtdeAcompanhada(empresa As Short,
                                         numContrato As Integer, servico As String, codAcomp As Integer, codItem As String,
                                         sequencia As String, qtdeCasaDec As Byte, itemCont As Integer) As Double
        Return AcompExecContratoDAL.Instancia.ObterQtdeAcompanhada(empresa, numContrato, servico, codAcomp, codItem, sequencia, qtdeCasaDec, itemCont)
    End Function

    ''' <summary>
    ''' Forwards twelve arguments to the data layer. The optional ones default to 0, empty strings
    ''' and False. `blnApenasNaoMedidas` is passed through unchanged.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaDoItem(empresa As Short,
                                               numContrato As Integer,
                                               servico As String,
                                               codAcomp As Integer,
                                               sequencia As String,
                                               tipoItemAcomp As GerAcompExecContrato.TipoItemAcompanhamento,
                                               qtdeCasaDec As Byte,
                                               codAcompGeral As Integer,
                                               Optional itemCont As Integer = 0,
                                               Optional codItemPaiEst As String = "",
                                               Optional coditemEst As String = "",
                                               Optional blnApenasNaoMedidas As Boolean = False) As Double

        Return AcompExecContratoDAL.Instancia.ObterQtdeAcompanhadaDoItem(empresa, numContrato, servico, codAcomp, sequencia, tipoItemAcomp, qtdeCasaDec, codAcompGeral, itemCont, codItemPaiEst, coditemEst, blnApenasNaoMedidas)
    End Function

    ''' <summary>
    ''' Like the item lookup above, but with the general tracking record's date range, percentage
    ''' and measurement code added. All values are forwarded positionally.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaDoServicoPorAcompGeral(empresa As Short,
                                                     numContrato As Integer,
                                                     servico As String,
                                                     codAcomp As Integer,
                                                     sequencia As String,
                                                     tipoItemAcomp As GerAcompExecContrato.TipoItemAcompanhamento,
                                                     qtdeCasaDec As Byte,
                                                     codAcompGeral As Integer,
                                                     dataIniAec As String,
                                                     dataFimAec As String,
                                                     Porc_aec As Double,
                                                     codMedicao As Integer,
                                                     Optional itemCont As Integer = 0) As Double
        Return AcompExecContratoDAL.Instancia.ObterQtdeAcompanhadaDoServicoPorAcompGeral(empresa,
                                                     numContrato,
                                                     servico,
                                                     codAcomp,
                                                     sequencia,
                                                     tipoItemAcomp,
                                                     qtdeCasaDec,
                                                     codAcompGeral,
                                                     dataIniAec,
                                                     dataFimAec,
                                                     Porc_aec,
                                                     codMedicao,
                                                     itemCont)
    End Function

    ''' <summary>
    ''' Quantity lookup for a personalized unit (`numperson`), keyed by item, service, selected
    ''' product and planned contract.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaUnidPerson(empresa As Integer, item As String, servico As String, produtoSel As Integer, contratoPl As Integer, numperson As String) As Double
        Return AcompExecContratoDAL.Instancia.ObterQtdeAcompanhadaUnidPerson(empresa, item, servico, produtoSel, contratoPl, numperson)
    End Function

    ''' <summary>
    ''' Total-of-units variant of the personalized-unit lookup. It adds the works (`obra`) to the
    ''' key.
    ''' </summary>
    Public Function ObterQtdeAcompTotalDeUnidades(empresa As Integer, obra As String, item As String, servico As String, produtoSel As Integer, contratoPl As Integer, numperson As String) As Double
        Return AcompExecContratoDAL.Instancia.ObterQtdeAcompTotalDeUnidades(empresa, obra, item, servico, produtoSel, contratoPl, numperson)
    End Function

    ''' <summary>
    ''' Same key as the total-of-units lookup plus the `contratoServ` flag, which is forwarded
    ''' unchanged.
    ''' </summary>
    Public Function ObterQtdeAcompUnidPersonAcServico(empresa As Integer, obra As String, item As String, servico As String, produtoSel As Integer, contratoPl As Integer, numperson As String, contratoServ As Boolean) As Double
        Return AcompExecContratoDAL.Instancia.ObterQtdeAcompUnidPersonAcServico(empresa, obra, item, servico, produtoSel, contratoPl, numperson, contratoServ)
    End Function

    ''' <summary>
    ''' Rework quantity for one personalized unit. Here the unit number is an Integer (`numper`),
    ''' unlike the String `numperson` in the lookups above.
    ''' </summary>
    Public Function ObterQtdeRetrabalhoUnidPersonAcServico(empresa As Integer, obra As String, item As String, servico As String, produtoSel As Integer, contratoPl As Integer, numper As Integer) As Double
        Return AcompExecContratoDAL.Instancia.ObterQtdeRetrabalhoUnidPersonAcServico(empresa, obra, item, servico, produtoSel, contratoPl, numper)
    End Function

    ''' <summary>
    ''' Rework quantity for a service. `numPer` defaults to 0 when no unit is given.
    ''' </summary>
    Public Function ObterQtdeRetrabalhoAcServico(empresa As Integer, obra As String, item As String, servico As String, produtoSel As Integer, contratoPl As Integer, Optional numPer As Integer = 0) As Double
        Return AcompExecContratoDAL.Instancia.ObterQtdeRetrabalhoAcServico(empresa, obra, item, servico, produtoSel, contratoPl, numPer)
    End Function

    ''' <summary>
    ''' Despite the "Consultar" name, it returns a single Double from the data layer for the given
    ''' company, service contract and tracking code.
    ''' </summary>
    Public Function ConsultarRetrabalhoParaExclusao(empresa As Integer, contratoServ As Integer, acompanhamento As Integer) As Double
        Return AcompExecContratoDAL.Instancia.ConsultarRetrabalhoParaExclusao(empresa, contratoServ, acompanhamento)
    End Function

    ''' <summary>
    ''' Loads one tracking record by its full key. The code is typed Short here but Integer in
    ''' `ExcluirAcompContrato`.
    ''' </summary>
    Public Function ConsultarAcompPorChave(Empresa_aec As Short, Contrato_aec As Integer, Cod_aec As Short) As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.ConsultarAcompPorChave(Empresa_aec, Contrato_aec, Cod_aec)
    End Function

    ''' <summary>
    ''' Planned-versus-executed check by unit. It uses `AcExeContPlDAL` rather than the main
    ''' tracking data layer and reports through `ResultadoExecucao`.
    ''' </summary>
    Public Function ConsultarUnidAcompExeContPl(empresa As Integer, produto As Integer, numPer As Integer) As ResultadoExecucao
        Return AcExeContPlDAL.Instancia.ConsultarUnidAcompExeContPl(empresa, produto, numPer)
    End Function

    ''' <summary>
    ''' Same planned-versus-executed check, scoped to an item, product, service and contract.
    ''' </summary>
    Public Function ConsultarServAcompExeContPl(empresa As Integer, Item As String, Produto As Integer, Servico As String, Contrato As Integer) As ResultadoExecucao
        Return AcExeContPlDAL.Instancia.ConsultarServAcompExeContPl(empresa, Item, Produto, Servico, Contrato)
    End Function

    ''' <summary>
    ''' Lookup with the service code included. It calls the same data-layer method name as
    ''' `ConsultarAcExeContPlPorChave`.
    ''' </summary>
    Public Function ConsultarAcExeContPl(empresa As Integer, ContratoServico As Integer, Acompanhamento As Integer, Servico As String) As AcExeContPl
        Return AcExeContPlDAL.Instancia.ConsultarAcExeContPlPorEmpresaContratoAcompServico(empresa, ContratoServico, Acompanhamento, Servico)
    End Function

    ''' <summary>
    ''' Calls the same data-layer method as `ConsultarAcExeContPl` but without the service argument,
    ''' so the data layer's three-argument form is used.
    ''' </summary>
    Public Function ConsultarAcExeContPlPorChave(empresa As Integer, ContratoServico As Integer, Acompanhamento As Integer) As AcExeContPl
        Return AcExeContPlDAL.Instancia.ConsultarAcExeContPlPorEmpresaContratoAcompServico(empresa, ContratoServico, Acompanhamento)
    End Function

    ''' <summary>
    ''' Returns an `AcExeContPl` for the whole service contract, keyed only by company and contract.
    ''' </summary>
    Public Function ConsultarAcExeContPlPorContrato(empresa As Integer, ContratoServico As Integer) As AcExeContPl
        Return AcExeContPlDAL.Instancia.ConsultarAcExeContPlPorContrato(empresa, ContratoServico)
    End Function

    ''' <summary>
    ''' The sentinel defaults (-1 for numeric filters, empty strings for text filters) are forwarded
    ''' untouched to the data layer.
    ''' </summary>
    Public Function VerificarSePossuiAcompanhamento(Empresa As Short, Produto As Integer, Optional NumPersonalizacao As Integer = -1, Optional Item As String = "", Optional Servico As String = "", Optional Obra As String = "", Optional Contrato As Integer = -1) As ResultadoExecucao
        Return AcExeContPlDAL.Instancia.VerificarSePossuiAcompanhamento(Empresa, Produto, NumPersonalizacao, Item, Servico, Obra, Contrato)
    End Function

    ''' <summary>
    ''' Delegates to the contract-inclusion unit data layer. The typed quantity `QtdDigitada` is
    ''' forwarded together with the full unit key, and the outcome comes back as a
    ''' `ResultadoExecucao`.
    ''' </summary>
    Public Function ValidarAlteracaoDeUnidadeAcompanhada(Empresa As Integer, Obra As String, Item As String, Servico As String, Produto As Integer, Contrato As Integer, NumPer As Integer, QtdDigitada As Double) As ResultadoExecucao
        'Verifica se a personalização já foi ACOMPANHADA para não deixar alterar na Inclusão de contratos
        Return UnidadeInclusaoContratoDAL.Instancia.VerificaUnidadesPersonalizacaoAcompanhada(Empresa, Obra, Item, Servico, Produto, Contrato, NumPer, QtdDigitada)
    End Function

    ''' <summary>
    ''' Loads the records to print. The company is fixed, and the optional
    ''' `numEmpresaContratoCodAcomp` string is forwarded along with `numContratoCodAcomp`.
    ''' </summary>
    Public Function ConsultarAcompanhamentosParaImpressao(empresa As Short, numContratoCodAcomp As String, Optional numEmpresaContratoCodAcomp As String = "") As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.ConsultarAcompanhamentosParaImpressao(empresa, numContratoCodAcomp, numEmpresaContratoCodAcomp)
    End Function

    ''' <summary>
    ''' Next tracking number for a company/contract pair, derived from the `UltNum` column of a
    ''' generated query.
    ''' </summary>
    Public Function NovoNumeroAc(Empresa_aec As Short, Contrato_aec As Integer) As Integer
        Dim rst As Recordset

        ' The SQL comes from `GerarSqlParaObterNovoNumeroAcompanhamento` and is executed through
        ' `GerenciadorTI.ConsultarSql`, which returns an ADODB recordset.
        rst = GerenciadorTI.ConsultarSql(GerarSqlParaObterNovoNumeroAcompanhamento(Empresa_aec, Contrato_aec))

        ' No row means no record exists yet, so numbering starts at 1.
        If rst.EOF Then
            NovoNumeroAc = 1
        Else
            ' Otherwise adds one to the last number. For example, `UltNum` = 7 gives 8.
            NovoNumeroAc = CInt(rst.Fields("UltNum").Value) + 1
        End If
    End Function

    ''' <summary>
    ''' Pure forwarding to the shared validation method. `qtdeAcomp` is typed `Object` and reaches
    ''' it unconverted. `UnidPers` defaults to 0 and `retrabalho` to False.
    ''' </summary>
    Public Function QtdeAcompanharValida(empresa As Short, obra As String, mes As Date, produto As Integer, numContratoPl As Integer, item As String, servico As String, qtdeAcomp As Object, tpAcomp As TipoAcompanhamento, seqEstrutura As String, numAcomAlterado As Integer, casaDec As CasaDecimal, Optional UnidPers As Integer = 0, Optional retrabalho As Boolean = False) As AcompContrato.ValidadeAcompanhamento
        Return AcompContrato.QtdeAcompanharValida(empresa, obra, mes, produto, numContratoPl, item, servico, qtdeAcomp, tpAcomp, seqEstrutura, numAcomAlterado, casaDec, UnidPers, retrabalho)
    End Function

    ''' <summary>
    ''' Método "Core" para gravação de qualquer tipo de acompanhamento
    ''' </summary>
    ''' <param name="acomp"></param>
    ''' <param name="casaDecContrato"></param>
    ''' <param name="casaDecGeral"></param>
    ''' <param name="obra"></param>
    ''' <param name="mesPl"></param>
    ''' <param name="indice"></param>
    ''' <param name="gravandoAcompEmMedicao"></param>
    ''' <param name="empresaAtiva"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="numPerson"></param>
    ''' <param name="qtdAcompUnid"></param>
    ''' <param name="retrabalho"></param>
    ''' <param name="oBoletim">Boletim que está sendo preenchido (usado para medição intercontratos</param>
    ''' <param name="realizarVerificacao">Força a ignorar todas as validações/verificações</param>
    ''' <returns></returns>
    Public Function GravarAcompanhamentoDeExecucaoDeContrato(acomp As AcompContrato.Acompanhamento, casaDecContrato As CasaDecimal, casaDecGeral As CasaDecimal, obra As String, mesPl As Date, indice As Short, gravandoAcompEmMedicao As Boolean, empresaAtiva As Short, usuarioLogado As String, Optional numPerson As Integer = 0, Optional qtdAcompUnid As Double = 0, Optional retrabalho As Boolean = False, Optional ByRef oBoletim As BoletimMedicao = Nothing, Optional realizarVerificacao As Boolean = True) As AcompContrato.ValidadeAcompanhamento

        ' Stays 0 unless a bulletin supplies a value for this record's code.
        Dim qtdAcompServico As Double

        ' `AndAlso` stops evaluation when no bulletin was given, so `DicionarioAcompServico` is
        ' only read on a real object. The key is `acomp.codigo`. For example, with the dictionary
        ' holding 12 → 3.5, a record with code 12 gets 3.5 and a record with code 13 keeps 0.
        If Not oBoletim Is Nothing AndAlso oBoletim.DicionarioAcompServico.ContainsKey(acomp.codigo) Then
            ' `CDbl` converts the stored dictionary value to the Double expected by
            ' `GravarAcompanhamento`.
            qtdAcompServico = CDbl(oBoletim.DicionarioAcompServico(acomp.codigo))
        End If

        ' The record saves itself. The bulletin is only read here, even though the parameter is
        ' `ByRef`. `realizarVerificacao` passes straight through and, per the summary above, False
        ' skips the checks.
        Return acomp.GravarAcompanhamento(casaDecContrato, casaDecGeral, obra, mesPl, indice, gravandoAcompEmMedicao, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid, retrabalho, qtdAcompServico, realizarVerificacao)
    End Function

    ''' <summary>
    ''' Saves one record through its owning collection, so the collection's `GravarUmAcompanhamento`
    ''' logic applies. Any in-collection context it uses comes from `acompanhamentos`.
    ''' </summary>
    Public Function GravarUmAcompanhamentoDeExecucaoDeContrato(acompanhamentos As AcompContrato.Acompanhamentos, acomp As AcompContrato.Acompanhamento, casaDecContrato As CasaDecimal, casaDecGeral As CasaDecimal, obra As String, mesPl As Date, indice As Short, gravandoAcompEmMedicao As Boolean, empresaAtiva As Short, usuarioLogado As String, Optional NumPer As Integer = 0, Optional QtdeAcomp As Double = 0, Optional retrabalho As Boolean = False) As AcompContrato.ValidadeAcompanhamento
        Return acompanhamentos.GravarUmAcompanhamento(acomp, casaDecContrato, casaDecGeral, obra, mesPl, indice, gravandoAcompEmMedicao, empresaAtiva, usuarioLogado, NumPer, QtdeAcomp, retrabalho)
    End Function

    ''' <summary>
    ''' Grava um acompanhamento em uma transação.
    ''' APENAS PARA MEDIÇÃO INTERCONTRATOS
    ''' </summary>
    ''' <param name="acomp"></param>
    ''' <param name="casaDecContrato"></param>
    ''' <param name="casaDecGeral"></param>
    ''' <param name="obra"></param>
    ''' <param name="mesPl"></param>
    ''' <param name="indice"></param>
    ''' <param name="empresaAtiva"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="oBoletim"></param>
    ''' <returns></returns>
    Public Function GravarUmAcompanhamentoDeExecucaoDeContratoComTransação(acomp As AcompContrato.Acompanhamento, casaDecContrato As CasaDecimal, casaDecGeral As CasaDecimal, obra As String, mesPl As Date, indice As Short, empresaAtiva As Short, usuarioLogado As String, Optional oBoletim As BoletimMedicao = Nothing) As AcompContrato.ValidadeAcompanhamento
        ' Wraps the single record in a new collection so the list-saving path, which carries the
        ' transaction, can be reused for intercontract measurement.
        Dim acompanhamentos As New AcompContrato.Acompanhamentos
        acompanhamentos.Adicionar(acomp)

        ' `True` fills `gravandoAcompEmMedicao` and `Nothing` fills `acompServUnid`. The bulletin
        ' is the last argument given, so the later optional arguments are left out.
        Return acompanhamentos.GravarListaDeAcompanhamentoDeExecucaoDeContrato(casaDecContrato, casaDecGeral, obra, mesPl, True, empresaAtiva, usuarioLogado, Nothing, oBoletim)
    End Function

    Public Function GravarListaDeAcompanhamentoDeExecucaoDeContrato(acompanhamentos As AcompContrato.Acompanhamentos, casaDecContrato As CasaDecimal, casaDecGeral As CasaDecimal, obra As String, mesPl As Date, gravandoAcompEmMedicao As Boolean, empresaAtiva As Short, usuarioLogado As String, Optional acompServUnid As AcompContrato.AcompanhamentosServicosUnidades = Nothing, Optional oBoletim As BoletimMedicao = Nothing, Optional validacaoAPI As Boolean = False, Optional realizarVerificacao As Boolean = True) As AcompContrato.ValidadeAcompanhamento
        ' Forwards every argument, including `validacaoAPI` and `realizarVerificacao`, to the
        ' collection's list-saving method.
        Return acompanhamentos.GravarListaDeAcompanhamentoDeExecucaoDeContrato(casaDecContrato, casaDecGeral, obra, mesPl, gravandoAcompEmMedicao, empresaAtiva, usuarioLogado, acompServUnid, oBoletim, validacaoAPI, realizarVerificacao)
    End Function

    Public Function PodeExcluirAcompanhamentoDeExecucaoDeContrato(acomp As AcompContrato.Acompanhamento, obra As String, mesPl As Date, verificaSeTemAnexo As Boolean, empresaAtiva As Short, usuarioLogado As String) As AcompContrato.ValidadeAcompanhamento
        ' Only evaluates whether deletion is allowed; nothing is deleted here. The result is
        ' reused by `ExcluirUmAcompanhamentoDeExecucaoDeContrato`.
        Return acomp.PodeExcluirAcompanhamento(obra, mesPl, verificaSeTemAnexo, empresaAtiva, usuarioLogado)
    End Function

    Public Function ExcluirUmAcompanhamentoDeExecucaoDeContrato(acomp As AcompContrato.Acompanhamento, obra As String, mesPl As Date, numAcs As Integer, verificaSeTemAnexo As Boolean, empresaAtiva As Short, usuarioLogado As String) As AcompContrato.ValidadeAcompanhamento
        ' The permission check runs first and its `ValidadeAcompanhamento` is handed to
        ' `ExcluirManual` along with `numAcs`. `ExcluirManual` receives the result whether it
        ' allows deletion or not.
        Return acomp.ExcluirManual(Me.PodeExcluirAcompanhamentoDeExecucaoDeContrato(acomp, obra, mesPl, verificaSeTemAnexo, empresaAtiva, usuarioLogado), numAcs)
    End Function

    Public Function RetornarProxCodigoAcompGeralExeContratoPorEmpresaContrato(empresa As Integer, contrato As Integer) As Integer
        ' Next code for a general tracking record within a company/contract, computed by the data
        ' layer.
        Return AcompExecContratoDAL.Instancia.RetornarProxCodigoAcompGeralExeContratoPorEmpresaContrato(empresa, contrato)
    End Function

    Public Function VerificaSeItemEstaMedicao(empresa As Short, contrato As Integer, medicao As Integer, servicoMedicao As String) As Boolean
        ' Measurement-bulletin check handled by `BoletinsDal` rather than the tracking data layer.
        Return BoletinsDal.Instancia.VerificaSeItemEstaMedicao(empresa, contrato, medicao, servicoMedicao)
    End Function

#Region "ITEM PLANILHA X ITEM EXECUTADO"

    ''' <summary>
    ''' Inserts the planned-versus-executed link row as given.
    ''' </summary>
    Public Sub InserirAcompExecContratoPlanejado(acExContPlInfo As AcExeContPlInfo)
        AcExeContPlDAL.Instancia.InserirAcomp(acExContPlInfo)
    End Sub

    ''' <summary>
    ''' Deletes link rows by company, contract and tracking code.
    ''' </summary>
    Public Sub ExcluirAcompExecContratoPlanejadoPorChave(empresa As Short, numContrato As Integer, codAcompExecContrato As Integer)
        AcExeContPlDAL.Instancia.Excluir(empresa, numContrato, codAcompExecContrato)
    End Sub

    ''' <summary>
    ''' Replaces the link row for the same key that the delete uses.
    ''' </summary>
    Public Sub ExcluirDepoisInserirAcompExecContratoPlanejado(acExContPlInfo As AcExeContPlInfo)
        ' The delete runs first, using the key taken from the info object itself, so the insert
        ' that follows does not meet an existing row with that key.
        ExcluirAcompExecContratoPlanejadoPorChave(acExContPlInfo.empresa, acExContPlInfo.contrato, acExContPlInfo.codigo)

        InserirAcompExecContratoPlanejado(acExContPlInfo)
    End Sub


#End Region


#End Region

#Region "Serviço X Material"

#Region "Acompanhamento com Apontamento"

    ''' <summary>
    ''' Forwards the key without `contrato`; the lookup uses company, works, product, item, service,
    ''' month and tracking number.
    ''' </summary>
    Public Function ConsultarAcServicoPorChave(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, numAcomp As Integer) As AcServico
        Return AcServicoDAL.Instancia.ConsultarPorEmpresaObraProdServContMesAcomp(empresa, obra, produto, item, servico, mes, numAcomp)
    End Function

    ''' <summary>
    ''' Looks for an `AcServico` only when the item is a credit-line item. Any other item returns
    ''' `Nothing`.
    ''' </summary>
    Public Function ConsultarAcServicoPorServico(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String) As AcServico

        ' `Nothing` is the result both for items that are not credit lines and when no candidate
        ' matches.
        Dim retorno As AcServico = Nothing

        ' `item` must not be `Nothing`, since `StartsWith` is called on it. The one-argument
        ' `StartsWith` compares with case sensitivity under the current culture.
        If item.StartsWith(ConstanteStrings.LINHA_DE_CREDITO) Then

            ' Credit-line items already tracked for this company, contract and service. An empty
            ' list skips the loop and returns `Nothing`.
            Dim itens As List(Of AcompExecContrato) = AcompExecContratoDAL.Instancia.ObterItensDeLinhasDeCreditoAcompanhados(empresa, contrato, servico)

            For Each acompExecContrato As AcompExecContrato In itens

                ' Each candidate is queried by its own tracking code across all tables, with the
                ' same company, works, product, item, service and month.
                retorno = AcServicoDAL.Instancia.ConsultarPorEmpresaObraProdServContMesAcompTodasTabelas(empresa, obra, produto,
                                                                                        item, servico, mes, acompExecContrato.codigo)

                ' The first hit ends the search. For example, with codes 4, 9 and 15, if 4 finds
                ' nothing and 9 finds a record, 15 is never queried.
                If Not retorno Is Nothing Then
                    Exit For
                End If

            Next

        End If

        Return retorno
    End Function

    ''' <summary>
    ''' Lookup by the external integration code instead of the business key.
    ''' </summary>
    Public Function ConsultarAcServicoPorCodExternoIntegracao(codExternoIntegracao As String) As AcServico
        Return AcServicoDAL.Instancia.ConsultarAcServicoPorCodExternoIntegracao(codExternoIntegracao)
    End Function

#End Region

#Region "Acompanhamento com Estrutura"

    ''' <summary>
    ''' Structure variant of the `AcServico` lookup. The sequence replaces the tracking number, and
    ''' `contrato` is not forwarded.
    ''' </summary>
    Public Function ConsultarAcServicoEstrutPorServico(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, sequencia As String) As AcServicoEstrut
        Return AcServicoEstrutDAL.Instancia.ConsultarPorEmpresaObraProdServContMesAcomp(empresa, obra, produto, item, servico, mes, sequencia)
    End Function

    ''' <summary>
    ''' Structure lookup by external integration code.
    ''' </summary>
    Public Function ConsultarAcServicoEstrutPorCodExternoIntegracao(codExternoIntegracao As String) As AcServicoEstrut
        Return AcServicoEstrutDAL.Instancia.ConsultarAcServicoEstrutPorCodExternoIntegracao(codExternoIntegracao)
    End Function
#End Region

    ''' <summary>
    ''' The service object saves itself. `tpAcao` and `tpAcomp` choose the action and the tracking
    ''' kind, and `validaQtde` is passed on unchanged.
    ''' </summary>
    Public Function GravarAcServicoEstrutura(tpAcao As Enumeradores.AcaoRegistro, tpAcomp As TipoAcompanhamento, acompServ As AcompContrato.AcompanhamentoServico, numAcompAlterado As Integer, origemFechamentoMes As Boolean,
                                             validaQtde As Boolean, casaDec As CasaDecimal, empresaAtiva As Short, usuarioLogado As String, Optional numPerson As Integer = 0, Optional qtdAcompUnid As Double = 0) As AcompContrato.ValidadeAcompanhamento
        Return acompServ.GravarAcServicoEstrutura(tpAcao, tpAcomp, numAcompAlterado, origemFechamentoMes, validaQtde, casaDec, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid)
    End Function

    ''' <summary>
    ''' Shared-method save that also links the structure record to planning. `mesPL` defaults to an
    ''' empty string.
    ''' </summary>
    Public Function GravarAcServicoEstruturaComVinculoPlanejamento(empresa As Short, numContrato As Integer, numAcomp As Integer, validaQtde As Boolean, tpAcao As Enumeradores.AcaoRegistro, numAcServ As Integer, casaDec As CasaDecimal, empresaAtiva As Short, usuarioLogado As String, Optional numPerson As Integer = 0, Optional qtdAcompUnid As Double = 0, Optional retrabalho As Boolean = False, Optional mesPL As String = "") As AcompContrato.ValidadeAcompanhamento
        Return AcompContrato.GravarAcServicoEstruturaComVinculoPlanejamento(empresa, numContrato, numAcomp, validaQtde, tpAcao, numAcServ, casaDec, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid, retrabalho, mesPL)
    End Function

    ''' <summary>
    ''' Returns the tracking record linked to planning for the given company, contract and tracking
    ''' number.
    ''' </summary>
    Public Function ConsultarAcompExeContratoVinculadoAoPlanejamento(empresa As Short, numContrato As Integer, numAcomp As Integer) As AcompExecContrato
        Return AcompContrato.ConsultarAcompExeContratoVinculadoAoPlanejamento(empresa, numContrato, numAcomp)
    End Function

    ''' <summary>
    ''' The service object deletes itself. `excluirApontUnid` defaults to False.
    ''' </summary>
    Public Function ExcluirAcServicoEstrutura(acompServ As AcompContrato.AcompanhamentoServico, excluindoAcompApontamento As Boolean, empresaAtiva As Short,
                                              usuarioLogado As String, Optional excluirApontUnid As Boolean = False) As AcompContrato.ValidadeAcompanhamento
        Return acompServ.ExcluirAcServicoEstrutura(excluindoAcompApontamento, empresaAtiva, usuarioLogado, excluirApontUnid)
    End Function

    ''' <summary>
    ''' Returns a single string with the tracking codes under one general tracking record, built by
    ''' the data layer.
    ''' </summary>
    Public Function obterCodigosAcompExeContratoConcatenadosPorAcompGeral(empresa As Integer, contrato As Integer, codAcompGeral As Integer) As String
        Return AcompExecContratoDAL.Instancia.obterCodigosAcompExeContratoConcatenadosPorAcompGeral(empresa, contrato, codAcompGeral)
    End Function

    ''' <summary>
    ''' Same concatenated-code lookup, narrowed to one service.
    ''' </summary>
    Public Function obterCodigosAcompExeContratoConcatenadosPorServicoAcompGeral(empresa As Integer, contrato As Integer, servico As String, codAcompGeral As Integer) As String
        Return AcompExecContratoDAL.Instancia.obterCodigosAcompExeContratoConcatenadosPorServicoAcompGeral(empresa, contrato, servico, codAcompGeral)
    End Function

    ''' <summary>
    ''' Total tracked quantity for a service/material code within a contract.
    ''' </summary>
    Public Function RetornarQtdeAcompanhadaPorServMaterial(empresa As Short, contrato As Integer, servMaterial As String) As Double
        Return AcompExecContratoDAL.Instancia.RetornarQtdeAcompanhadaPorServMaterial(empresa, contrato, servMaterial)
    End Function

    ''' <summary>
    ''' Structure-level total for a service/material, narrowed by item code and sequence.
    ''' </summary>
    Public Function RetornarQtdeAcompanhadaEstruturaPorServMaterial(Empresa_aec As Short, Contrato_aec As Integer, servMaterial As String, CodItem_aec As String, Sequencia_aec As String) As Double
        Return AcompExecContratoDAL.Instancia.RetornarQtdeAcompanhadaEstruturaPorServMaterial(Empresa_aec, Contrato_aec, servMaterial, CodItem_aec, Sequencia_aec)
    End Function

    ''' <summary>
    ''' Total tracked quantity under one general tracking record for a service/material.
    ''' </summary>
    Public Function RetornarQtdeAcompanhadaPorAcompGeral(empresa As Short, contrato As Integer, ServMaterial As String, codAcompGeral As Integer) As Double
        Return AcompExecContratoDAL.Instancia.RetornarQtdeAcompanhadaPorAcompGeral(empresa, contrato, ServMaterial, codAcompGeral)
    End Function

    ''' <summary>
    ''' Finds the specific record under a general one by matching contract item, dates, percentage,
    ''' sequence and item code together.
    ''' </summary>
    Public Function ConsultarAcompEspecificoServicoPorAcompanhamentoGeral(empresa As Short, contrato As Integer, servico As String, itemCont As Integer, dataIniAec As String, dataFimAec As String, Porc_aec As Double, codAcompGeral As Integer, sequencia As String, codItem As String) As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.ConsultarAcompEspecificoServicoPorAcompanhamentoGeral(empresa, contrato, servico, itemCont, dataIniAec, dataFimAec, Porc_aec, codAcompGeral, sequencia, codItem)
    End Function

    ''' <summary>
    ''' Same matching as the lookup above, but the company is Integer and `itemCont` is optional
    ''' with a default of 0.
    ''' </summary>
    Public Function ConsultarAcompExeContratoServicoPorAcompanhamentoGeral(empresa As Integer, contrato As Integer, servico As String, codAcompGeral As Integer, dataIniAec As String, dataFimAec As String, Porc_aec As Double, sequencia As String, codItem As String, Optional itemCont As Integer = 0) As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.ConsultarAcompExeContratoServicoPorAcompanhamentoGeral(empresa, contrato, servico, codAcompGeral, dataIniAec, dataFimAec, Porc_aec, sequencia, codItem, itemCont)
    End Function

    ''' <summary>
    ''' Lookup by the service item code within a contract.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoPorCodigoServico(codEmpresa As Integer, numContrato As Integer, codItemServ As String) As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.ConsultarAcompanhamentoContratoPorCodigoServico(codEmpresa, numContrato, codItemServ)
    End Function

    ''' <summary>
    ''' Lookup by item code plus service code within a contract.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoPorItemEServico(codEmpresa As Integer, numContrato As Integer, codigoItem As String, codigoServico As String) As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.ConsultarAcompanhamentoContratoPorItemEServico(codEmpresa, numContrato, codigoItem, codigoServico)
    End Function

    ''' <summary>
    ''' Lookup by the record's own key. The code is an Integer here, unlike
    ''' `ConsultarAcompPorChave`.
    ''' </summary>
    Public Function ConsultarAcompanhamentoContratoPorChave(codEmpresa As Integer, numContrato As Integer, codAec As Integer) As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.ConsultarAcompanhamentoContratoPorChave(codEmpresa, numContrato, codAec)
    End Function

#End Region

#Region "Orçamento Direto"

    ''' <summary>
    ''' Reads the direct-budget contract item by company, contract and item number.
    ''' </summary>
    Public Function ConsultarItensContOrcamentoPorItem(empresa As Short, contrato As Integer, item As Integer) As ItensContOrcamento
        Return ItensContOrcamentoDAL.Instancia.ConsultarItensContOrcamentoPorEmpresContrato(empresa, contrato, item)
    End Function

    ''' <summary>
    ''' Shared-method save that also links the record to the direct budget. `mes` defaults to an
    ''' empty string.
    ''' </summary>
    Public Function GravarAcompContratoComVinculoOrcamentoDireto(acompExecContrato As AcompExecContratoInfo, itensContOrcamento As ItensContOrcamentoInfo, obra As String, usuario As String, Optional mes As String = "") As ResultadoExecucao
        Return AcompContrato.GravarAcompContratoComVinculoOrcamentoDireto(acompExecContrato, itensContOrcamento, obra, usuario, mes)
    End Function

    ''' <summary>
    ''' Deletes a budget-linked record through the shared method on `AcompContrato`.
    ''' </summary>
    Public Sub ExcluirAcompanhamentoOrcamento(codigoEmpresa As Short, numeroContrato As Integer, codigoAcomp As Integer)
        AcompContrato.ExcluirAcompanhamentoOrcamento(codigoEmpresa, numeroContrato, codigoAcomp)
    End Sub

    ''' <summary>
    ''' Reads the budget schedule row by company, item, budget number, works, period and service.
    ''' </summary>
    Public Function ConsultarPlanilhaCronogramaOrcaPorChave(Empresa As Short, Item As String, NumeroOrcamento As Integer, Obra As String, Periodo As String, Servico As String) As PlanilhaCronograma
        Return PlanilhaCronogramaDAL.Instancia.ConsultarPlanilhaCronogramaOrcaPorEmpresObraItemPeriodoOrcamento(Empresa, Item, NumeroOrcamento, Obra, Periodo, Servico)
    End Function

    ''' <summary>
    ''' Next tracking number for a budget service, worked out by `AcExeOPlDAL`.
    ''' </summary>
    Public Function RetornarProximoNumeroAcompanhamentoServicoOrc(Empresa As Short, Obra As String, Orcamento As Integer, Servico As String, Item As String, Periodo As String) As Integer
        Return AcExeOPlDAL.Instancia.RetornarProximoNumeroAcompanhamentoServicoOrc(Empresa, Obra, Orcamento, Servico, Item, Periodo)
    End Function

    ''' <summary>
    ''' The only method here that passes an explicit connection, taken from
    ''' `_configAmbienteInfo.ConexaoEmpresa`, so that field must be set before this is called.
    ''' </summary>
    Public Function ValidarQuantidadeAlteradaAcomp(empresa As Short, contrato As Integer, acompanhamento As Integer, servico As String, item As Integer, qtde As Double) As Boolean
        Return AcompExecContratoInfo.ValidarQuantidadeAlteradaAcomp(_configAmbienteInfo.ConexaoEmpresa, empresa, contrato, acompanhamento, servico, item, qtde)
    End Function
#End Region

#Region "Validação de Vínculo entre os modelos"

    ''' <summary>
    ''' Runs the link validation and keeps its result on the record itself, in
    ''' `Validacao.ValidacaoViaMedicao`.
    ''' </summary>
    Public Function iniciarValidacaoVinculoEntreItens(acompanhamento As AcompContrato.Acompanhamento, ByRef boletimMedicao As BoletimMedicao) As Boolean

        ' A single dictionary instance is shared by both helper calls below. Anything the first
        ' call stores is visible to the second, so their order must stay.
        Dim dicionario As New Dictionary(Of Integer, Double)

        ' Application-location entries gathered for this record, later handed to the measurement
        ' validation.
        Dim itensLocalApl As List(Of BoletimLocalAplicacaoInfo) = DadosApontamentosDeLocalAplicacao(acompanhamento, dicionario)

        Dim aplicacaoMaterial As List(Of BoletimAplicacaoMatInfo)

        ' Material application data, derived from the same record and the shared dictionary. The
        ' third argument is False.
        aplicacaoMaterial = DadosAplicacaoDeMaterialAPartirDoLocalAplicadoPorId(acompanhamento, dicionario, False)

        ' The returned validation object replaces whatever `ValidacaoViaMedicao` held before, so
        ' callers read it from the record after this method returns.
        acompanhamento.Validacao.ValidacaoViaMedicao = ValidarQuantidadeAAplicarVsAcompanhadaViaMedicao(acompanhamento.empresa, acompanhamento.contrato, acompanhamento.codigo,
                                                                                                         acompanhamento.servico, acompanhamento.item, itensLocalApl, aplicacaoMaterial, boletimMedicao)

        ' Only the `PossuiFaturamento` flag is returned. The full result stays on
        ' `acompanhamento.Validacao.ValidacaoViaMedicao`.
        Return acompanhamento.Validacao.ValidacaoViaMedicao.PossuiFaturamento

    End Function

    ''' <summary>
    ''' Variant that takes the material dictionary from the caller and returns the
    ''' `ResultadoExecucao` directly, without storing anything on the record.
    ''' </summary>
    Public Function ValidarVinculoEntreItens(acompanhamento As AcompContrato.Acompanhamento, aplicacaoMaterial As Dictionary(Of Integer, Double), ByRef boletimMedicao As BoletimMedicao) As ResultadoExecucao

        ' The quantity to apply is computed from the record and the dictionary before validation.
        Dim quantidadeAAplicar As Double = ObterQuantidadeAAplicar(acompanhamento, aplicacaoMaterial)

        Return ValidarQuantidadeAAplicarVsAcompanhadaViaMedicao(acompanhamento.empresa, acompanhamento.contrato, acompanhamento.codigo,
                                                                acompanhamento.servico, acompanhamento.item, aplicacaoMaterial, quantidadeAAplicar, boletimMedicao)
    End Function

    ''' <summary>
    ''' Compares the schedule row for a specific structure code with the row for the same item and
    ''' contract under an empty code.
    ''' </summary>
    Public Function ValidarDivergenciaItensContratoVsAcompanhamento(empresa As Short, contrato As Integer, itemContrato As Integer, codigoEstrutura As String) As ResultadoExecucao
        ' `CStr` turns the numeric contract item into the String key, for example 3 becomes "3".
        ' The first row must exist, because the comparison is called on it and a `Nothing` result
        ' would raise `NullReferenceException`.
        Dim infoPL As PlanilhaCronograma = PlanilhaCronogramaDAL.Instancia.ConsultarPlanilhaCronogramaContratoPorChaveUnica(empresa, CStr(itemContrato), contrato, codigoEstrutura)
        Dim infoPLAObtido As PlanilhaCronograma = PlanilhaCronogramaDAL.Instancia.ConsultarPlanilhaCronogramaContratoPorChaveUnica(empresa, CStr(itemContrato), contrato, "")

        Return infoPL.ValidarDivergenciaEntreItensContratoVsAcompanhamento(infoPLAObtido)
    End Function

#End Region

#Region "Executado x Orçamento"

    ''' <summary>
    ''' Validation and insertion are done together by the shared method on the info class.
    ''' </summary>
    Public Function InserirAcomExeOrcamento(infoAcompOrc As AcompExeOrcamentoInfo) As ResultadoExecucao
        Return AcompExeOrcamentoInfo.ValidarEInserir(infoAcompOrc)
    End Function

    ''' <summary>
    ''' Same validate-then-change pattern, for updates.
    ''' </summary>
    Public Function AlterarAcomExeOrcamento(infoAcompOrc As AcompExeOrcamentoInfo) As ResultadoExecucao
        Return AcompExeOrcamentoInfo.ValidarEAlterar(infoAcompOrc)
    End Function

    ''' <summary>
    ''' Same validate-then-delete pattern, keyed by company, contract and tracking code.
    ''' </summary>
    Public Function ExcluirAcomExeOrcamentoPorChave(codigoEmpresa As Integer, numeroContrato As Integer, codigoAcomp As Integer) As ResultadoExecucao
        Return AcompExeOrcamentoInfo.ValidarEExcluir(codigoEmpresa, numeroContrato, codigoAcomp)
    End Function

    ''' <summary>
    ''' Loads the budget-executed record through `AcMedExeOrcPlDAL`.
    ''' </summary>
    Public Function ConsultarAcompExeOrcamentoPorChave(codigoEmpresa As Integer, numeroContrato As Integer, codigoAcomp As Integer) As AcompExeOrcamento
        Return AcMedExeOrcPlDAL.Instancia.ConsultarAcompExeOrcamentoPorEmpresContratoAcomp(codigoEmpresa, numeroContrato, codigoAcomp)
    End Function

    ''' <summary>
    ''' Tracked quantity for a budget service and item.
    ''' </summary>
    Public Function ConsultarQtdeAcompanhadaOrcaPorServico(empresa As Integer, obra As String, orcamento As Integer, servico As String, item As String) As Double
        Return AcMedExeOrcPlDAL.Instancia.ConsultarQtdeAcompanhadaOrcaPorServico(empresa, obra, orcamento, servico, item)
    End Function

    ''' <summary>
    ''' Structure-level budget quantity, narrowed further by sequence.
    ''' </summary>
    Public Function ConsultarQtdeAcompanhadaOrcaPorEstrutura(Empresa As Short, Obra As String, Orcamento As Integer, Servico As String, Item As String, Sequencia As String) As Double
        Return AcMedExeOrcPlDAL.Instancia.ConsultarQtdeAcompanhadaOrcaPorEstrutura(Empresa, Obra, Orcamento, Servico, Item, Sequencia)
    End Function

#End Region

    ''' <summary>
    ''' Quantity and price precision both default to 6 decimal places and are forwarded to the data
    ''' layer.
    ''' </summary>
    Public Function RetornarAcompanhamentosParaVinculoEmMedicao(empresa As Short, contrato As Integer, Optional casasDecimaisQtde As Integer = 6, Optional casasDecimaisPreco As Integer = 6) As AcompExecContrato
        Return AcompExecContratoDAL.Instancia.RetornarAcompanhamentosParaVinculoEmMedicao(empresa, contrato, casasDecimaisQtde, casasDecimaisPreco)
    End Function

    ''' <summary>
    ''' Returns the query text instead of objects, with the same precision defaults as the method
    ''' above.
    ''' </summary>
    Public Function MontarConsultaAcompanhamentosParaVinculoEmMedicao(empresa As Short, contrato As Integer, Optional casasDecimaisQtde As Integer = 6, Optional casasDecimaisPreco As Integer = 6) As String
        Return AcompExecContratoDAL.Instancia.MontarConsultaAcompanhamentosParaVinculoEmMedicao(empresa, contrato, casasDecimaisQtde, casasDecimaisPreco)
    End Function

    ''' <summary>
    ''' Loads a measurement by company, contract and measurement code.
    ''' </summary>
    Public Function ConsultarMedicaoPorChave(empresa As Short, numContrato As Integer, codMed As Integer) As Medicoes
        Return MedicoesDAL.Instancia.ConsultarMedicaoPorChave(empresa, numContrato, codMed)
    End Function

    ''' <summary>
    ''' Releases no resources. It only stops the garbage collector from running a finalizer, so
    ''' calling it more than once has no further effect.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
