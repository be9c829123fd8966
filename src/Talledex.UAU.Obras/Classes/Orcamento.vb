Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Classes
''' <summary>
''' This is a COM-exposed business object for one budget (empresa, obra, number) and one item or
''' service. It keeps state between calls, namely planilhaInfo, the composition children and the
''' queued inputs, so each insert needs its own instance.
''' </summary>
<ComClass()> _
Public Class Orcamento
    Implements IDisposable

    ''' <summary>
    ''' A single info object, refilled for each child before cInsOrca.AddNew and reused by
    ''' ManterInsumoOrcamento.
    ''' </summary>
    Private cInsOrcaInfo As New CInsOrcaInfo
    Private cInsOrca As CInsOrca
    Private gerPermissao As New GerPermissoes
    Private gerOrca As New GerOrcamento
    Private gerComp As Talledex.UAU.Comp.GerComposicoes
    Private gerConfUAU As New GerConfiguracoesUAU
    Private oComposicoes As Composicoes
    Private listaPlanilha As New List(Of PlanilhaInfo)
    Private planilhaInfo As New PlanilhaInfo
    Private listaCinsOrca As New List(Of CInsOrcaInfo)
    Private insumoOrca As InsumoOrca
    ''' <summary>
    ''' Every child of the composition, children of auxiliaries included, as built by
    ''' PopularListaFilhosComposicao.
    ''' </summary>
    Private listaFilhosComposicao As New List(Of GerComposicoes.FilhoComposicao)
    ''' <summary>
    ''' Budget inputs matching the new composition; when this is non-empty, inputs are not saved
    ''' again.
    ''' </summary>
    Private listaFilhosJoinCinsOrca As List(Of CInsOrcaInfo)
    ''' <summary>
    ''' Set only by the six-argument constructor.
    ''' </summary>
    Private casasDecimais As Integer
    Private repCompInsGeral As CompInsGeral
    Private prodEquip As Double
    ''' <summary>
    ''' "Sim" switches prices to CompInsGeral.Preco_cins and lets Unid_cins serve as the unit.
    ''' </summary>
    Private confGeralUnidPreco As String
    Private planilhaCInsOrca As PlanilhaCInsOrca
    Private planilhaCronograma As PlanilhaCronograma
    Private converter As New DataSetConverter
    ''' <summary>
    ''' Set by ValidarAlterarServico when the quantity changes, and read by AlterarServicoOrcamento.
    ''' </summary>
    Private possuiEstrutura As Boolean
    Private resultadoPermissao As New Comp.Seguranca.ValidadePermissao
    Private validar As ValidacoesOrcamento
    Private _usuarioLogado As String
    Private _empresa As Integer
    Private _obra As String
    Private _numeroOrcamento As Integer
    Private _item As String
    Private _servico As String
    Private _descricaoServico As String
    Private _sequencia As String
    Private _tipoComposicao As Byte
    Private _mensagem As String
    Private _codExternoIntegracao As String

    Private oPlanilhaCronogramainfo As New PlanilhaCronogramaInfo

    Private disposedValue As Boolean

    ''' <summary>
    ''' This is the action passed to ManterPlanilhaCronograma and ManterInsumoOrcamento.
    ''' </summary>
    Public Enum eAcao
        enInserir
        enAlterar
        enExcluir
        enConsultar
    End Enum

    Private Enum eTipoComp

        enumCivil
        enumPesada
    End Enum

    ''' <summary>
    ''' These values match the 0 and 1 compared against the Encargo fields in this class.
    ''' </summary>
    Public Enum enEncargo
        enNao = 0
        enSim = 1
    End Enum

    ''' <summary>
    ''' enMaoDeObra = 1 is the Tipo value that the labor rules here filter on.
    ''' </summary>
    Public Enum enTipoCio
        enMaoDeObra = 1
        enEquipamento = 2
        enMaterial = 3
        enServiços = 4
        enTransporte = 5
    End Enum

    ''' <summary>
    ''' This holds the column name, the label shown in messages and the maximum text length used by
    ''' ValidarInformacoesDosCamposEstruturaOrca.
    ''' </summary>
    Private Structure DefEstruturaOrca
        Public name As String
        Public label As String
        Public maxSize As Integer
    End Structure

    ''' <summary>
    ''' COM creation requires a parameterless constructor. casasDecimais stays 0 here, so values are
    ''' formatted with N0.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal numeroOrcamento As Integer, ByVal item As String, ByVal servico As String, ByVal usuarioLogado As String)
        Try
            _empresa = empresa
            _obra = obra
            _numeroOrcamento = numeroOrcamento
            _item = item
            _servico = servico
            _usuarioLogado = usuarioLogado
            ' casasDecimais drives every "N" format used when rows are built; for example, 2 gives
            ' N2. Only this constructor reads it.
            casasDecimais = CInt(gerConfUAU.ConsultarConfigGerais("ConfGeral", "WQtdeCasasDec", 2))
            _mensagem = ""
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This constructor also takes Sequencia, which ValidarQtdeServicoEstrutura uses. casasDecimais
    ''' is not loaded here.
    ''' </summary>
    Public Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal numeroOrcamento As Integer, ByVal item As String, ByVal servico As String, ByVal sequencia As String, ByVal usuarioLogado As String)
        Try
            _empresa = empresa
            _obra = obra
            _numeroOrcamento = numeroOrcamento
            _item = item
            _servico = servico
            _sequencia = sequencia
            _usuarioLogado = usuarioLogado
            _tipoComposicao = TipoComposicao
            _mensagem = ""
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The Short parameters widen into the Integer fields.
    ''' </summary>
    Public Sub New(ByVal empresa As Short, ByVal obra As String, ByVal numeroOrcamento As Short)
        Try
            _empresa = empresa
            _obra = obra
            _numeroOrcamento = numeroOrcamento
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function InserirServicoOrcamento(ByVal quantidade As Double, ByVal dataInicio As Date, ByVal dataFim As Date) As String
        Dim retorno As String
        Dim resultado As New ResultadoExecucao
        Try

            oComposicoes = New Composicoes()
            gerComp = New GerComposicoes
            oComposicoes = gerComp.ConsultarComposicoesPorComposicao(Servico)

            listaPlanilha = gerOrca.BuscarListaPlanilha(Empresa, Obra, NumeroOrcamento)

            ' Validation reads oComposicoes and listaPlanilha, so both loads above must stay ahead
            ' of it.
            retorno = ValidarInserirServico()
            If Not String.IsNullOrEmpty(retorno) Then
                Return retorno
            End If

            ' PrepararParaInserirServico resets Qdade_pla to zero, so the quantity and dates must
            ' be filled after it and not before.
            PrepararParaInserirServico()

            ' "-1" marks an item rather than a service; items get no quantity and no dates.
            If Servico <> "-1" Then
                resultado = PreencherValoresInserirServico(quantidade, dataInicio, dataFim)
                If Not resultado.Sucesso Then
                    Return resultado.Mensagem
                End If
            End If

            ' This builds the CInsOrca rows and unit rows in memory from listaFilhosComposicao.
            ' Nothing is saved until the calls below.
            PrepararParaInserirFilhosComposicao()

            gerOrca.InserirPlanilha(planilhaInfo)

            ' A non-empty join means the composition's inputs are already in the budget's
            ' CInsOrca, matched either by input code or by the service itself being an input
            ' there. The service row is kept, but no inputs, units or DMT rows are written a
            ' second time.
            If listaFilhosJoinCinsOrca.Count > 0 Then
                Return ""
            End If

            ' A child with no unit in CodUn_InsO, CodUn_UnIns or Unid_cins stops the insert before
            ' any input is saved.
            retorno = ValidarCodUnidInsumo()
            If Not String.IsNullOrEmpty(retorno) Then
                Return retorno
            End If

            ' PreencherPlanilhaCInsOrca creates planilhaCInsOrca, so it must run before
            ' InserirPlanilhaCInsOrca.
            PreencherPlanilhaCInsOrca()
            ' Each save below is skipped when nothing was queued for it.
            InserirInsumoOrca()
            InserirCInsOrca()
            InserirPlanilhaCInsOrca()

            retorno = ""
        Catch ex As Exception
            Throw
        End Try
        Return retorno
    End Function

    Public Function AlterarServicoOrcamento(ByVal quantidade As Double, ByVal dataInicio As Date, ByVal dataFim As Date) As String
        Dim retorno As String
        Try
            Dim resultado As New ResultadoExecucao()

            'Resultado da validação do serviço por chave de integração
            If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                ' When an external code is given, it overrides Empresa, Obra, NumeroOrcamento,
                ' Item and Servico before validation. An unknown code ends the call here with its
                ' message.
                resultado = PreencherDadosServicoPorCodExternoIntegracao(codExternoIntegracao)

                If Not resultado.Sucesso Then
                    Return resultado.Mensagem
                End If
            End If

            ' Sucesso comes back True only when something changed: the integration flag, the
            ' quantity or a date. This call also loads planilhaInfo and, when the quantity
            ' changes, sets possuiEstrutura; the steps below depend on both.
            resultado = ValidarAlterarServico(quantidade, dataInicio, dataFim)


            If Not resultado.Sucesso OrElse Not String.IsNullOrEmpty(resultado.Mensagem) Then
                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    Return resultado.Mensagem
                Else
                    ' False with no message means nothing differs from the stored row. Nothing is
                    ' written and the call still returns an empty string.
                    Return ""
                End If
            End If


            ' A changed quantity on a service with structures drops the service's schedule
            ' distribution and its structures. Validation has already refused the change when a
            ' structure has acompanhamento.
            If possuiEstrutura Then
                gerOrca.ExcluirDistribuicaoCronogramaGeral(Empresa, Obra, NumeroOrcamento, Item, Servico)

                gerOrca.ExcluirEstruturaOrcaPorServico(CType(Empresa, Short),
                                                       CType(Obra, String),
                                                       CType(NumeroOrcamento, Integer),
                                                       CType(Item, String),
                                                       CType(Servico, String))
            End If

            ' With no distribution left for the service, its consumption rows and general schedule
            ' distribution are removed as well.
            If gerOrca.ConsultarDistribuicaoOrc(True, Empresa, Obra, NumeroOrcamento, Servico, Item, "").Fields("Total").Value = 0 Then
                'Exclui servico integrado no financeiro
                gerOrca.ExcluirPlanilhaAcServicoPorChave(Empresa, Obra, NumeroOrcamento, Item, Servico)

                gerOrca.ExcluirDistribuicaoCronogramaGeral(Empresa, Obra, NumeroOrcamento, Item, Servico)
            End If

            ' planilhaInfo is the stored row found during validation, now carrying the new
            ' quantity, dates and integration flag.
            gerOrca.AtualizarPlanilha(planilhaInfo)

            retorno = ""

        Catch ex As Exception
            Throw
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Valida se pode inserir o serviço no orçamento
    ''' </summary>
    ''' <returns>Mensagem retornada pela validação</returns>
    Public Function ValidarInserirServico() As String
        ' oComposicoes and listaPlanilha must already be loaded, as InserirServicoOrcamento does.
        ' The checks stop at the first message: table rules, composition found, insert permission,
        ' inactive inputs, duplicate item, duplicate external code.
        Dim retorno As String
        Dim gerEmpresas As New GerEmpresas
        Dim gerObras As New GerObras

        Dim descrComposicao As String = ""
        Try
            gerOrca = New GerOrcamento
            gerComp = New GerComposicoes

            'Validações de acordo com a tabela
            validar = New ValidacoesOrcamento(Empresa, Obra, Item, Servico, NumeroOrcamento, UsuarioLogado)
            retorno = validar.ValidarDadosOrcamento(True)
            If Not String.IsNullOrEmpty(retorno) Then
                Return retorno
            End If

            'Verifica se encontrou a composição pelo código do serviço informado
            If Servico <> "-1" AndAlso oComposicoes.RowCount = 0 Then
                Return String.Format("A composição {0} não foi encontrada pelo código de serviço informado.", Servico)
            End If

            resultadoPermissao = gerPermissao.UsuarioPossuiPermissao(_usuarioLogado, CType(_empresa, Short), _obra, "OBORCOBR", EnumPermissaoUAU.Inclusao)
            If Not resultadoPermissao.TemPermissao Then
                Return resultadoPermissao.MensValidacao
            End If

            ' A description given by the caller wins over the composition's own, and it is the one
            ' passed to the inactive-input check.
            descrComposicao = _descricaoServico
            If String.IsNullOrEmpty(descrComposicao) AndAlso oComposicoes.RowCount > 0 Then
                descrComposicao = oComposicoes.Descr_comp
            End If

            'Valida se possui algum insumo inativo na composição
            retorno = gerOrca.ValidarInsumosInativosDaComposicao(_servico, descrComposicao)
            If Not String.IsNullOrEmpty(retorno) Then
                Return retorno
            End If

            ' Item codes are compared ignoring case, so "1.a" clashes with an existing "1.A".
            If listaPlanilha.FindIndex(Function(x) x.Item_pla.ToUpper() = Item.ToUpper()) > -1 Then
                Return String.Format("A itemização {0} informada já existe no orçamento, escolha outra itemização.", Item.ToUpper())
            End If

            'Valida se já existe um registro com o código externo de integração informado

            'Caso exista o código de integração externo, ele será único, não permitindo que seja inserido dois serviços para a mesma obra
            If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                ' The lookup takes only the code, so any row returned for it blocks the insert.
                If gerOrca.ConsultarPlanilhaPorChaveIntegracao(codExternoIntegracao).RowCount() > 0 Then
                    Return String.Format("Já existe Item/Serviço com o código externo de integração {0}.", codExternoIntegracao)
                End If
            End If

            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarAlterarServico(ByVal quantidade As Double, ByVal dataInicio As Date, ByVal dataFim As Date) As ResultadoExecucao
        Try
            ' This validates an update and applies the accepted values to planilhaInfo in place;
            ' nothing is written to the database here. Checks run in order: user, AlterarRegistros
            ' permission, row lookup, approval, quantity, dates.
            Dim distribuirCronograma As Boolean
            gerOrca = New GerOrcamento
            Dim gerObras As New GerObras
            Dim resultado As New ResultadoExecucao
            Dim possuiAcomp As Boolean
            Dim permitirAlterarUnidade As Boolean = False
            Dim alterarDataInicio As Boolean = False
            Dim alterarDataFim As Boolean = False
            Dim obraInfo As New Repositorio.Obras
            Dim gerObra As New GerObras

            Dim gerUsuarios As New GerUsuarios
            'Validação do usuário
            If Not String.IsNullOrEmpty(UsuarioLogado) Then
                'Verifica se  o usuário existe
                If gerUsuarios.ConsultarUsuarioPorChave(UsuarioLogado).RowCount = 0 Then
                    resultado.Mensagem = "O usuário não foi encontrado pelo código informado, verifique."
                    Return resultado
                End If
            Else
                resultado.Mensagem = "O usuário deve ser informado."
                Return resultado
            End If

            resultadoPermissao = gerPermissao.UsuarioPossuiPermissao(UsuarioLogado, CType(Empresa, Short), Obra, "OBORCOBR", EnumPermissaoUAU.Alteracao)
            If Not resultadoPermissao.TemPermissao Then
                resultado.Mensagem = resultadoPermissao.MensValidacao
                Return resultado
            End If

            listaPlanilha = gerOrca.BuscarListaPlanilha(Empresa, Obra, NumeroOrcamento)

            If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                ' And binds tighter than AndAlso, so the emptiness check on CodExternoInteg_pla is
                ' evaluated before its ToUpper call.
                planilhaInfo = listaPlanilha.Find(Function(x) x.Item_pla.ToUpper() = Item.ToUpper() And x.Serv_pla.ToUpper() = Servico.ToUpper() And Not String.IsNullOrEmpty(x.CodExternoInteg_pla) AndAlso x.CodExternoInteg_pla.ToUpper() = codExternoIntegracao.ToUpper())
            Else
                planilhaInfo = listaPlanilha.Find(Function(x) x.Item_pla.ToUpper() = Item.ToUpper() And x.Serv_pla.ToUpper() = Servico.ToUpper())
            End If

            ' If there is no row for this item and service, or the row's external code differs,
            ' validation ends here.
            If IsNothing(planilhaInfo) Then
                resultado.Mensagem = "O registro não foi encontrado. Verifique os parâmetros informados."
                Return resultado
            End If

            'Verifica se o usuário pode alterar a quantidade do serviço no orçamento
            If quantidade <> planilhaInfo.Qdade_pla AndAlso gerOrca.VerificarOrcamentoAprovado(Empresa, Obra, NumeroOrcamento) Then
                resultado.Mensagem = "O orçamento está aprovado."
                resultado.Mensagem = "Só é permitido alterar: período dos serviços, detalhamento, controle físico financeiro e fazer distribuição do cronograma no tempo."

                Return resultado
            End If

            ' Zero is accepted; only negative quantities are refused.
            If Not IsNumeric(quantidade) Or quantidade < 0 Then
                resultado.Mensagem = "O campo quantidade deve ser um número positivo válido."
                Return resultado
            End If

            obraInfo = gerObra.ConsultarObraChave(Empresa, Obra)

            ' Obras with ControlaServExterno_obr 1 or 3 mark the row integrated. That alone is
            ' enough for the row to be saved.
            If (obraInfo.ControlaServExterno_obr = 1 Or obraInfo.ControlaServExterno_obr = 3) And planilhaInfo.Integrado_pla = False Then
                planilhaInfo.Integrado_pla = True
                resultado.Sucesso = True

            End If


            'Quantidade a ser alterada deve ser diferente da qdade. cadastrada
            permitirAlterarUnidade = quantidade >= 0
            ' permitirAlterarUnidade ends up meaning "the quantity changed". With no stored
            ' quantity any non-negative value counts as a change; otherwise the value is compared
            ' exactly, as a Double, with Qdade_pla.
            If Not planilhaInfo.IsColumnNull("Qdade_pla") Then
                permitirAlterarUnidade = Not quantidade.Equals(planilhaInfo.Qdade_pla)
            End If

            If permitirAlterarUnidade Then

                ' possuiEstrutura is kept on the instance for AlterarServicoOrcamento, which then
                ' removes the service's structures and distribution.
                possuiEstrutura = gerOrca.ExisteEstruturaOrca(Empresa, Obra, Servico, Item, NumeroOrcamento).Sucesso
                ' Acompanhamento on the service's structures blocks the change. If there is none,
                ' the ElseIf still runs, and the new quantity may not fall below the schedule
                ' total. For example, with 120 distributed, 120 is accepted and 100 is refused.
                If possuiEstrutura AndAlso gerOrca.ConsultarQtdeAcompOrcaPorServico(Empresa, Obra, NumeroOrcamento, Servico, Item) > 0 Then
                    resultado.Mensagem = "Não será possível alterar a quantidade do serviço. " & vbCrLf & _
                                         "Existe(m) acompanhamento(s) registrados na(s) estrutura(s) do serviço: " & Servico & ", verifique."
                    Return resultado

                ElseIf gerOrca.ConsultarTotalPlanilhaCronograma(Empresa, Obra, NumeroOrcamento, Item, Servico) > quantidade Then
                    resultado.Mensagem = "Não será possível alterar a quantidade do serviço, pois a quantidade digitada é insuficiente para o que já foi distribuído, verifique." & vbCrLf _
                                         & "Item " & Item & vbCrLf & "Serviço: " & Servico
                    Return resultado

                End If

                planilhaInfo.Qdade_pla = quantidade
                resultado.Sucesso = True
            End If


            If Not IsDate(dataInicio) Or Not IsDate(dataFim) Then
                resultado.Mensagem = "O Periodo deve conter um intervalo de datas válidas."
                Return resultado
            End If
            ' Dates left at Nothing (01/01/0001) mean "no change". When both are unset, the result
            ' of the quantity step is returned.
            If dataInicio.Equals(Nothing) And dataFim.Equals(Nothing) Then

                Return resultado
            End If

            ' Nothing for a Date is its default value, so these flags tell which dates were given.
            alterarDataInicio = dataInicio <> Nothing
            alterarDataFim = dataFim <> Nothing

            ' A date equal to the stored one counts as unchanged and skips the checks below.
            If Not planilhaInfo.IsColumnNull("Dini_pla") And alterarDataInicio Then
                alterarDataInicio = Not planilhaInfo.Dini_pla.Equals(dataInicio)
            End If

            If Not planilhaInfo.IsColumnNull("Dfim_pla") And alterarDataFim Then
                alterarDataFim = Not planilhaInfo.Dfim_pla.Equals(dataFim)
            End If

            ' Each new date is compared only with the stored opposite date, not with the other new
            ' date. For example, a stored end of 31/03 refuses a new start of 01/04.
            If Not planilhaInfo.IsColumnNull("Dfim_pla") And alterarDataInicio Then
                If planilhaInfo.Dfim_pla < dataInicio Then
                    resultado.Mensagem = "A data inicial não pode ser maior do que a final: " & Format(planilhaInfo.Dfim_pla, "dd/MM/yyyy")
                End If
            End If

            If Not planilhaInfo.IsColumnNull("Dini_pla") And alterarDataFim Then
                If planilhaInfo.Dini_pla > dataFim Then
                    resultado.Mensagem = "A data final não pode ser menor do que a inicial: " & Format(planilhaInfo.Dini_pla, "dd/MM/yyyy")
                End If
            End If

            If Not "".Equals(resultado.Mensagem) Then
                Return resultado
            End If

            Dim planilhaCronograma As New PlanilhaCronograma

            planilhaCronograma = gerOrca.ConsultarPlanilhaCronograma(Empresa, Obra, NumeroOrcamento, Item, Servico)

            If alterarDataInicio Then
                ' Each changed date must fall inside the obra's period before it is accepted.
                distribuirCronograma = gerObras.VerificarPeriodoObra(Empresa, Obra, dataInicio)
                If Not distribuirCronograma Then
                    resultado.Mensagem = "A data inicial informada está fora do período da Obra."
                    Return resultado
                End If

                If planilhaCronograma.RowCount <> 0 Then
                    ' Only Periodo_plm of the recordset's current row is compared. The start may
                    ' not move past that period, and below, the end may not move before it.
                    If dataInicio.Date >
                            CDate(DirectCast(planilhaCronograma.DefaultView,
                                            RecordsetClass).Fields("Periodo_plm").Value).Date Then
                        resultado.Mensagem = "Existe distribuição para este período do serviço no cronograma de orçamento, portanto ele não poderá ser alterado."

                        Return resultado
                    End If
                End If

                planilhaInfo.Dini_pla = dataInicio

                resultado.Sucesso = True
            End If

            If alterarDataFim Then
                distribuirCronograma = gerObras.VerificarPeriodoObra(Empresa, Obra, dataFim)
                If Not distribuirCronograma Then
                    resultado.Mensagem = "A data final informada está fora do período da Obra."
                    Return resultado
                End If

                If planilhaCronograma.RowCount <> 0 Then
                    If dataFim.Date <
                            CDate(DirectCast(planilhaCronograma.DefaultView,
                                            RecordsetClass).Fields("Periodo_plm").Value).Date Then
                        resultado.Mensagem = "Existe distribuição para este período do serviço no cronograma de orçamento, portanto ele não poderá ser alterado."
                        Return resultado
                    End If
                End If

                planilhaInfo.Dfim_pla = dataFim

                resultado.Sucesso = True
            End If

            If alterarDataInicio Or alterarDataFim Then
                ' Dates not given are taken from the stored row, so the acompanhamento check sees
                ' the full period. A date still unset is passed as an empty string.
                If Not planilhaInfo.IsColumnNull("Dini_pla") Then
                    If dataInicio.Equals(Nothing) Then dataInicio = planilhaInfo.Dini_pla
                End If

                If Not planilhaInfo.IsColumnNull("Dfim_pla") Then
                    If dataFim.Equals(Nothing) Then dataFim = planilhaInfo.Dfim_pla
                End If

                If Not dataInicio.Equals(Nothing) Or Not dataFim.Equals(Nothing) Then
                    possuiAcomp = gerOrca.VerificarAcompForaPeriodo(Empresa, Obra, NumeroOrcamento, Servico, Item,
                            IIf(dataInicio.Equals(Nothing), "", dataInicio), IIf(dataFim.Equals(Nothing), "", dataFim))

                    If possuiAcomp Then
                        resultado.Mensagem = "Existe acompanhamento dentro do período do serviço no cronograma de orçamento, portanto ele não poderá ser alterado, verifique."
                        ' This is reset explicitly because the quantity or date steps may already
                        ' have set Sucesso to True.
                        resultado.Sucesso = False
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
    '''  Valida a cotação do insumo pois todos tem que estar com pelo menos o valor de custo para incluir o serviço no orçamento
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidarCodUnidInsumo() As String
        ' With the VB string "=" operator, Nothing equals "". A child whose three unit fields are
        ' all Nothing or empty is therefore caught. Only the first such input is named in the
        ' message.
        Dim message As String
        Try
            Dim index As Integer = listaFilhosComposicao.FindIndex(
                            Function(x) x.CodUn_InsO = "" And _
                             x.CodUn_UnIns = "" And x.Unid_cins = "")

            If index > -1 Then
                message = "Escolha uma unidade padrão para o insumo " + listaFilhosComposicao(index).Ins_cins + "  " + listaFilhosComposicao(index).Descr_ins
            Else
                message = ""
            End If

        Catch ex As Exception
            Throw
        End Try
        Return message
    End Function

    Private Sub PrepararParaInserirServico()
        ' This fills planilhaInfo for a new row and loads listaCinsOrca, listaFilhosComposicao and
        ' listaFilhosJoinCinsOrca for the rest of the insert. planilhaInfo is the instance field,
        ' so properties set only under a condition keep any value it already held.
        Dim descrComposicao As String = ""
        Dim unidadeComposicao As String = ""
        Dim custoComposicao As String = ""
        Dim descrDetalheComposicao As String = ""
        Dim codCategComposicao As String = ""
        Dim itemPai As String = ""
        Try
            gerComp = New GerComposicoes
            'Variavel para receber os sub serviços cadastrados no orçamento tbPlanilha(não é o físico financeiro)
            listaFilhosJoinCinsOrca = New List(Of CInsOrcaInfo)
            Dim infoPlan As New List(Of PlanilhaInfo)
            'Classe para preencher os insumos e sub composições de uma determinada composição
            repCompInsGeral = New CompInsGeral

            'Tabela de Obras
            Dim obraInfo As New Repositorio.Obras
            Dim gerObra As New GerObras

            If Servico <> "-1" Then
                ' TipoComposicao is set here first because RetornarProducaoEquipe and
                ' PopularListaFilhosComposicao both read it.
                TipoComposicao = oComposicoes.CivilPes_comp
            End If

            'Carrega a lista de insumos e sub composições pela memória da composição
            listaCinsOrca = gerOrca.BuscarListaCInsOrca(Empresa, Obra, NumeroOrcamento)

            ' listaCinsOrca is loaded just above so that RetornarProducaoEquipe can fall back to
            ' it.
            If Servico <> "-1" Then
                'Carrega a lista de insumos e sub composições pela composição
                prodEquip = RetornarProducaoEquipe()
            End If

            ' This must be read before the children are built. Any value other than "Sim" keeps
            ' prices from InsumosGeral.preco_ins and stops EscolherUnidInsumo from using
            ' Unid_cins.
            confGeralUnidPreco = gerConfUAU.ConsultarConfigGerais("ConfGeral", "WContUnidPrecoCompGeral", "Não")

            Dim campoPreco As String = "InsumosGeral.preco_ins"
            If "Sim".Equals(confGeralUnidPreco) Then
                campoPreco = "CompInsGeral.Preco_cins"
            End If

            'Preenche a lista de insumos com os preços atualizados
            PopularListaFilhosComposicao(Empresa, Obra, NumeroOrcamento, Servico, TipoComposicao, campoPreco)

            'Irei buscar o código do insumo da memória pois pode ser que o usuário já alterou o insumo deste serviço
            'Assim os preços estarão atualizados. Pois vai acontecer o seguinte, um serviço pode ter 2 composições auxiliares
            'e elas possuem 2 mesmo insumo mas com opções diferentes e um serviço o Operador de Equipamento com "sim" e no outro com "não".
            'Logo nós perderíamos 2 insumos devido também não poder existir insumos com códigos iguais para o mesmo orçamento.
            '   Serv
            '     1                     Serv
            '   Aux1                      1
            '     2                    Aux2
            '  Oper                      3
            '                          Oper

            'Pode haver insumos iguais em uma composição, entretanto eles devem ter unidades diferentes e apenas uma unidade
            'é considerada válida por composição.

            listaFilhosJoinCinsOrca = (From a As CInsOrcaInfo In listaCinsOrca Join
                                      b As GerComposicoes.FilhoComposicao In listaFilhosComposicao On a.Ins_cio.ToUpper Equals b.Ins_cins.ToUpper
                                       Select a).ToList()

            'se não encontrar na memória(pode acontecer pois o usuário pode ter acabado de fazer a integração) vai buscar na composição
            If listaFilhosJoinCinsOrca.Count = 0 Then
                ' The join keeps budget inputs whose code matches any child of the composition.
                ' When none match, the rows where the service itself is used as an input are taken
                ' instead.
                listaFilhosJoinCinsOrca = listaCinsOrca.FindAll(Function(x) x.Ins_cio.ToUpper = Servico.ToUpper)
            End If

            If Servico <> "-1" Then
                ' A service already present under another item supplies its stored description,
                ' unit, cost, detail and parent item, so every occurrence of that service stays
                ' alike.
                infoPlan = listaPlanilha.FindAll(Function(x) x.Serv_pla.ToUpper() = Servico.ToUpper())
            End If

            If infoPlan.Count > 0 Then

                ' This takes the stored spelling of the code, since the match above ignores case.
                Servico = infoPlan.Item(0).Serv_pla
                descrComposicao = infoPlan.Item(0).Descr_pla
                unidadeComposicao = infoPlan.Item(0).Unid_pla
                custoComposicao = infoPlan.Item(0).Custo_pla

                descrDetalheComposicao = IIf(IsNothing(infoPlan.Item(0).DescrDetalhe_Pla), "", infoPlan.Item(0).DescrDetalhe_Pla)

                itemPai = IIf(IsNothing(infoPlan.Item(0).ItemPai_pla), "", infoPlan.Item(0).ItemPai_pla)
            ElseIf Servico <> "-1" Then
                'Verificar se o usuário informou o documento pelo botão com sinal de interrogação
                If Not String.IsNullOrEmpty(DescricaoServico) Then
                    descrComposicao = DescricaoServico
                Else
                    descrComposicao = oComposicoes.Descr_comp
                End If

                unidadeComposicao = oComposicoes.Unid_comp
                custoComposicao = oComposicoes.Custo_comp
                descrDetalheComposicao = ""
                codCategComposicao = oComposicoes.Categ_comp
                itemPai = ""
            Else
                ' An item has no composition, so it takes cost type "D" and the caller's
                ' description.
                custoComposicao = "D"
                descrComposicao = DescricaoServico

            End If
            'Caso exista insumo de mão-de-obra que tenha encargo, mudar para não
            VerificarAlterarEncargosMaoDeObra()

            'Preenche as informações do serviço
            With planilhaInfo
                .Empresa_pla = Empresa
                .Obra_pla = Obra
                .NumOrca_pla = NumeroOrcamento
                .Serv_pla = Servico
                .Item_pla = Item
                .Descr_pla = MetodosGerais.TrocarCaracteresEspeciais(descrComposicao) 'Formata a string de pesquisa para o adodc
                If Servico <> "-1" Then
                    .Unid_pla = MetodosGerais.TrocarCaracteresEspeciais(unidadeComposicao) 'Formata a string de pesquisa para o adodc
                End If
                .Custo_pla = custoComposicao
                ' Cost and quantity fields start at zero, formatted with casasDecimais places; for
                ' example, N2 gives 0.00 or 0,00 depending on culture.
                .CustoPorcent_pla = Format(0, "N" & casasDecimais.ToString)
                .CustoTot_pla = Format(0, "N" & casasDecimais.ToString)
                .CustoUnitEquip_pla = Format(0, "N" & casasDecimais.ToString)
                .CustoUnitMao_pla = Format(0, "N" & casasDecimais.ToString)
                .CustoUnitMat_pla = Format(0, "N" & casasDecimais.ToString)
                .CustoUnitServ_pla = Format(0, "N" & casasDecimais.ToString)
                .CustoUnitTrans_pla = Format(0, "N" & casasDecimais.ToString)
                .CustoUnit_pla = Format(0, "N" & casasDecimais.ToString)
                .Qdade_pla = Format(0, "N" & casasDecimais.ToString)
                .Agrupador_pla = False
                .Prodeq_pla = prodEquip
                .BDI_pla = 0 ' Não existe mais este campo no banco de dados
                If Servico <> "-1" Then
                    .CivilPes_pla = TipoComposicao
                End If
                If "" <> codCategComposicao Then
                    .CodCateg_Pla = codCategComposicao
                End If
                If "" <> descrDetalheComposicao Then
                    .DescrDetalhe_Pla = descrDetalheComposicao
                End If
                .ItemQtdeUnid_pla = False
                If "" <> itemPai Then
                    .ItemPai_pla = itemPai
                End If

                'Grava o código de integração externo que foi informado no insert
                If Not String.IsNullOrEmpty(Me.codExternoIntegracao) Then
                    .CodExternoInteg_pla = Me.codExternoIntegracao
                End If

                ' This is the same rule as on update: ControlaServExterno_obr values 1 or 3 mark
                ' the new row integrated.
                obraInfo = gerObra.ConsultarObraChave(Empresa, Obra)

                If obraInfo.ControlaServExterno_obr = 1 Or obraInfo.ControlaServExterno_obr = 3 Then
                    .Integrado_pla = True
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Preenche as informações de data e quantidade da planilha para serem salvas
    ''' </summary>
    ''' <param name="quantidade">Quantidade a ser inserida</param>
    ''' <param name="dataInicio">Periodo inicial a ser inserido</param>
    ''' <param name="dataFim">Periodo final a ser inserido</param>
    ''' <remarks></remarks>
    Private Function PreencherValoresInserirServico(ByVal quantidade As Double, ByVal dataInicio As Date, ByVal dataFim As Date) As ResultadoExecucao
        ' This sets the quantity and dates for a new row. Both out-of-period checks run before it
        ' returns, and a date is stored only when it lies inside the obra's period.
        Dim resultado As ResultadoExecucao
        Dim gerObras As New GerObras
        Dim obraInfo As New Repositorio.Obras

        Dim distribuirCronograma As Boolean
        'Variáveis que dizem se foram preenchidos os campos de Data
        Dim alterarDataInicio As Boolean = False
        Dim alterarDataFim As Boolean = False

        Try

            resultado = New ResultadoExecucao

            ' The result starts as success; only a message turns it into a failure.
            resultado.Sucesso = True

            'Se não for numérico ou for menor que zero não pode incluir
            If Not IsNumeric(quantidade) Or quantidade < 0 Then
                resultado.Mensagem = "O campo quantidade deve ser um número positivo válido."
                resultado.Sucesso = False
                Return resultado
            End If

            ' The quantity is stored before the date checks, so it stays on planilhaInfo even when
            ' a date is refused.
            planilhaInfo.Qdade_pla = quantidade

            If Not IsDate(dataInicio) Or Not IsDate(dataFim) Then
                resultado.Mensagem = "O Periodo deve conter um intervalo de datas válidas."
                resultado.Sucesso = False
                Return resultado
            End If

            ' When no dates are given, the row has no period and the call still succeeds.
            If dataInicio.Equals(Nothing) And dataFim.Equals(Nothing) Then

                Return resultado
            End If

            alterarDataInicio = dataInicio <> Nothing
            alterarDataFim = dataFim <> Nothing

            If Not planilhaInfo.IsColumnNull("Dini_pla") And alterarDataInicio Then
                alterarDataInicio = Not planilhaInfo.Dini_pla.Equals(dataInicio)
            End If

            If Not planilhaInfo.IsColumnNull("Dfim_pla") And alterarDataFim Then
                alterarDataFim = Not planilhaInfo.Dfim_pla.Equals(dataFim)
            End If

            If Not planilhaInfo.IsColumnNull("Dfim_pla") And alterarDataInicio Then
                If planilhaInfo.Dfim_pla < dataInicio Then
                    resultado.Mensagem = "A data inicial não pode ser maior do que a final: " & Format(planilhaInfo.Dfim_pla, "dd/MM/yyyy")
                End If
            End If

            If Not planilhaInfo.IsColumnNull("Dini_pla") And alterarDataFim Then
                If planilhaInfo.Dini_pla > dataFim Then
                    resultado.Mensagem = "A data final não pode ser menor do que a inicial: " & Format(planilhaInfo.Dini_pla, "dd/MM/yyyy")
                End If
            End If

            If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                resultado.Sucesso = False
                Return resultado
            End If


            'Valida as datas
            If alterarDataInicio Then
                distribuirCronograma = gerObras.VerificarPeriodoObra(Empresa, Obra, dataInicio)
                If Not distribuirCronograma Then
                    resultado.Mensagem = "A data inicial informada está fora do período da Obra."
                Else
                    planilhaInfo.Dini_pla = dataInicio
                End If
            End If

            If alterarDataFim Then
                distribuirCronograma = gerObras.VerificarPeriodoObra(Empresa, Obra, dataFim)
                If Not distribuirCronograma Then
                    resultado.Mensagem = "A data final informada está fora do período da Obra."
                Else
                    planilhaInfo.Dfim_pla = dataFim
                End If
            End If

            If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                resultado.Sucesso = False
                Return resultado
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche o dataset de filhos de composição com todos os insumos/serviços que fazem parte da composição
    ''' </summary>
    ''' <param name="Empresa">Número da empresa</param>
    ''' <param name="Obra">Código da obra</param>
    ''' <param name="NumeroOrcamento">Número do orçamento</param>
    ''' <param name="Servico">Código do serviço</param>
    ''' <param name="TipoComposicao">Tipo de composição</param>
    ''' <remarks></remarks>
    Private Sub PopularListaFilhosComposicao(ByVal Empresa As Integer,
                                             ByVal Obra As String, ByVal NumeroOrcamento As Integer,
                                             ByVal Servico As String, ByVal TipoComposicao As Byte,
                                             ByVal CampoPreco As String)
        ' Rows with Tins_cins = 1 are auxiliary compositions. Their children are appended to the
        ' same list, so listaFilhosComposicao ends up flat, holding every level.
        Try

            'Pega todos os filhos da composição
            repCompInsGeral = gerComp.ConsultarFilhosCompInsGeralPorServico(Empresa, Obra, NumeroOrcamento, Servico, TipoComposicao, CampoPreco)
            listaFilhosComposicao = converter.DataTableToList(Of GerComposicoes.FilhoComposicao)(repCompInsGeral.GetDataSet().Tables(0))

            Dim listaAux = listaFilhosComposicao.FindAll(Function(x) x.Tins_cins = 1).ToList

            If listaAux.Count > 0 Then
                'Carregar sub composições do auxiliar
                CarregarFilhosCompAux(listaAux, CampoPreco)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Carrega na memória da listaFilhosComposicao os insumos das sub composições
    ''' </summary>
    ''' <param name="listaAux">Lista de composições auxiliares</param>
    ''' <param name="CampoPreco">Campo preço que irá buscar os custos dos insumos se é da tabela InsumosGeral ou CompInsGeral(Unidades de Compra)</param>
    ''' <remarks></remarks>
    Private Sub CarregarFilhosCompAux(ByVal listaAux As List(Of GerComposicoes.FilhoComposicao), ByVal CampoPreco As String)
        ' Each call loads one level: all children of the given auxiliaries, then a recursion on
        ' the auxiliaries found among them. It stops only when a level has no Tins_cins = 1 rows.
        ' An auxiliary reached through two parents is loaded once per parent. TipoComposicao is
        ' read from the property.
        Try
            Dim compInsGeralAux As CompInsGeral
            compInsGeralAux = New CompInsGeral
            Dim listaTemp2 As New List(Of GerComposicoes.FilhoComposicao)
            Dim listaAuxAux As New List(Of GerComposicoes.FilhoComposicao)

            For Each compInsAux In listaAux

                'Carregar sub composições do auxiliar
                compInsGeralAux = gerComp.ConsultarFilhosCompInsGeralPorServico(Empresa, Obra, NumeroOrcamento, compInsAux.Ins_cins, TipoComposicao, CampoPreco)
                listaTemp2.AddRange(converter.DataTableToList(Of GerComposicoes.FilhoComposicao)(compInsGeralAux.GetDataSet().Tables(0)))
            Next

            listaFilhosComposicao.AddRange(listaTemp2)

            listaAuxAux = listaTemp2.FindAll(Function(x) x.Tins_cins = 1).ToList

            If listaAuxAux.Count > 0 Then
                CarregarFilhosCompAux(listaAuxAux, CampoPreco)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub PrepararParaInserirFilhosComposicao()
        Try

            ' This queues one CInsOrca row per child, at every level, plus a unit row for each
            ' direct input (Tins_cins = 0). The single cInsOrcaInfo field is refilled for each
            ' child before AddNew.
            cInsOrca = New CInsOrca
            insumoOrca = New InsumoOrca

            For Each filho In listaFilhosComposicao

                With cInsOrcaInfo
                    .Empresa_cio = Empresa
                    .Obra_cio = Obra
                    .NumOrca_cio = NumeroOrcamento
                    .Comp_cio = filho.comp_cins
                    .Ins_cio = filho.Ins_cins
                    .Coef_cio = filho.coef_cins
                    .TIns_cio = filho.Tins_cins
                    ' Inputs flagged with encargo take the summed labor cost from
                    ' CalcularPrecoDeMaoDeObra instead of their own price.
                    .Preco_cio = Format(If(filho.Encargo_ins = 1, CalcularPrecoDeMaoDeObra, filho.preco_ins), "N" & casasDecimais.ToString)
                    .PrecoImProd_cio = Format(If(IsDBNull(filho.precoImProd_ins), 0, filho.precoImProd_ins), "N" & casasDecimais.ToString)
                    .CoefProd_cio = Format(If(IsDBNull(filho.coefProd_cins), 0, filho.coefProd_cins), "N" & casasDecimais.ToString)
                    .CoefImProd_cio = Format(If(IsDBNull(filho.coefImProd_cins), 0, filho.coefImProd_cins), "N" & casasDecimais.ToString)
                    If filho.dtcot_ins <> Nothing Then
                        .DtCot_cio = filho.dtcot_ins
                    End If
                    ' Auxiliary compositions carry Tipo_cio 0; only inputs keep their type.
                    .Tipo_cio = If(filho.Tins_cins <> 1, filho.Tipo_ins, 0)
                    .Encargo_cio = filho.Encargo_ins
                    ' Or evaluates every operand, which does no harm here because "=" treats
                    ' Nothing as an empty string. A blank currency becomes "R$".
                    .Moeda_cio = If(IsDBNull(filho.moeda_ins) Or IsNothing(filho.moeda_ins) Or "" = filho.moeda_ins, "R$", filho.moeda_ins)
                    .DMT_cio = Format(If(IsDBNull(filho.DMT_cins), 0, filho.DMT_cins), "N" & casasDecimais.ToString)
                    .CivilPes_cio = filho.CivilPes_comp
                    ' Team production is recorded only on auxiliary rows.
                    .ProdEq_Cio = If(filho.Tins_cins = 1, prodEquip, 0)
                End With
                If filho.Tins_cins = 0 Then
                    PrepararInfoInsumoOrca(filho.Ins_cins, filho.comp_cins)
                End If

                cInsOrca.AddNew(cInsOrcaInfo)

            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub InserirInsumoOrca()
        Try
            ' insumoOrca and cInsOrca exist only after PrepararParaInserirFilhosComposicao has
            ' run. An empty queue skips the save.
            If insumoOrca.RowCount = 0 Then
                Exit Sub
            End If
            insumoOrca.Save(False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub InserirCInsOrca()
        Try
            If cInsOrca.RowCount = 0 Then
                Exit Sub
            End If
            cInsOrca.Save(False)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub InserirPlanilhaCInsOrca()
        Try
            ' planilhaCInsOrca is created only in PreencherPlanilhaCInsOrca.
            If planilhaCInsOrca.RowCount = 0 Then
                Exit Sub
            End If
            planilhaCInsOrca.Save(False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Prepara a informação do preço do insumo que inserir,
    ''' mas não apaga da lista os que já são considerados para gravação
    ''' e que são iguais aos que já estão na lista
    ''' </summary>
    ''' <param name="insumo">Código do insumo</param>
    ''' <remarks></remarks>
    Private Sub PrepararInfoInsumoOrca(ByVal insumo As String, ByVal composicao As String)
        Try
            ' Both Find calls look up the child this method was called for, so they find it when
            ' called from PrepararParaInserirFilhosComposicao. Matching ignores case, and the
            ' first match wins. A unit row is queued only when the child has no budget unit yet.
            ' This is decided per input and composition pair, so an input used in two compositions
            ' can queue two rows.
            Dim infoInsumoOrca As New InsumoOrcaInfo
            If IsNothing(listaFilhosComposicao.Find(Function(x) x.comp_cins.ToUpper = composicao.ToUpper _
                                                    And x.Ins_cins.ToUpper = insumo.ToUpper).CodUn_InsO) Or
                    "".Equals(listaFilhosComposicao.Find(Function(x) x.comp_cins.ToUpper = composicao.ToUpper _
                                                    And x.Ins_cins.ToUpper = insumo.ToUpper).CodUn_InsO) Then
                Dim unid As String = EscolherUnidInsumo(insumo, composicao)

                With infoInsumoOrca
                    .Empresa_InsO = Empresa
                    .Obra_InsO = Obra
                    .CodOrc_InsO = NumeroOrcamento
                    .CodIns_InsO = insumo
                    .CodUn_InsO = unid
                End With

                insumoOrca.AddNew(infoInsumoOrca)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Busca a informação da unidade de compra dentro da listaFilhosComposição, que é já pesquisada por composição e insumo
    ''' </summary>
    ''' <param name="insumo">Código do insumo</param>
    ''' <param name="composicao">Código da composição</param>
    ''' <returns>Retorna a unidade de compra que 100% deve ser preenchida e válida para que passe na validação</returns>
    ''' <remarks></remarks>
    Private Function EscolherUnidInsumo(ByVal insumo As String, ByVal composicao As String) As String
        Try
            ' Units are tried in this order: the purchase unit CodUn_UnIns; then Unid_cins, but
            ' only when WContUnidPrecoCompGeral is "Sim"; otherwise an empty string.
            Dim unid As String = ""

            Dim gerInsumosGeral As New GerInsumosGeral

            '1 - Pegar a unidade do insumo preço seja na composição ou em estoque
            unid = listaFilhosComposicao.Find(Function(x) x.comp_cins.ToUpper = composicao.ToUpper _
                                                    And x.Ins_cins.ToUpper = insumo.ToUpper).CodUn_UnIns

            If Not IsNothing(unid) And Not "".Equals(unid) Then Return unid

            'Verifica se o usuário escolheu que o custo pode ser de composição ou estoque

            If "Sim".Equals(confGeralUnidPreco) Then
                'A unidade utilizada seria a da composição
                unid = listaFilhosComposicao.Find(Function(x) x.comp_cins.ToUpper = composicao.ToUpper _
                                                        And x.Ins_cins.ToUpper = insumo.ToUpper).Unid_cins
                ' Not "".Equals(Nothing) is True, so a Unid_cins of Nothing is returned as
                ' Nothing.
                If Not "".Equals(unid) Then Return unid

                Return ""
            End If

            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub PreencherPlanilhaCInsOrca()

        Try
            ' This queues one PlanilhaCInsOrca row per queued CInsOrca row with DMT above zero and
            ' CivilPes_cio = 1, under the budget, the service's item and the row's composition and input.
            planilhaCInsOrca = New PlanilhaCInsOrca
            Dim info As New PlanilhaCInsOrcaInfo
            info.Empresa_PlaCIo = Empresa
            info.Obra_PlaCIo = Obra
            info.NumOrca_PlaCIo = NumeroOrcamento
            info.Item_PlaCIo = Item


            cInsOrca.Filter = "DMT_cio > 0 And CivilPes_cio = 1"

            If cInsOrca.RowCount <> 0 Then
                For Each row As DataRow In cInsOrca.GetDataSet.Tables(0).Rows
                    info.Comp_PlaCIo = row.Item("Comp_cio")
                    info.Ins_PlaCIo = row.Item("Ins_cio")
                    info.DMT_PlaCIo = row.Item("DMT_cio")
                    planilhaCInsOrca.AddNew(info)
                Next


            End If

            ' The filter is cleared so that later users of cInsOrca see every queued row again,
            ' not only the filtered ones.
            cInsOrca.Filter = ""

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retornar a produtividade da equipe primeiramente da planilha de orçamento depois do cinsorca e finalmente da composição
    ''' </summary>
    ''' <returns>Produtividade da equipe</returns>
    ''' <remarks></remarks>
    Public Function RetornarProducaoEquipe() As Double
        ' Precedence runs as follows. First, Prodeq_pla of a listaPlanilha row with this service.
        ' Next, ProdEq_Cio of this service used as an auxiliary (TIns_cio 1) with the same
        ' TipoComposicao. Last, the composition's ProdEquip. Zero or negative values fall through
        ' to the next source. listaPlanilha, listaCinsOrca, oComposicoes and TipoComposicao must
        ' all be set first.
        Dim infoObras As New PlanilhaInfo
        Dim infoCinsOrca As New CInsOrcaInfo
        Try

            If listaPlanilha.Count > 0 Then
                infoObras = listaPlanilha.Find(Function(x) x.Serv_pla.ToUpper = Servico.ToUpper)
            End If

            'Como o usuario pode alterar o insumo do serviço após inserir e ele ter a mão-de-obra, esta tem que prevalecer
            'pois o valor ja deve estar diferente dele consultar a tabela composi
            If Not IsNothing(infoObras) AndAlso Not infoObras.IsColumnNull("Prodeq_pla") AndAlso infoObras.Prodeq_pla > 0 Then
                Return infoObras.Prodeq_pla
            End If

            If listaCinsOrca.Count > 0 Then
                infoCinsOrca = listaCinsOrca.Find(Function(x) x.Ins_cio.ToUpper.Equals(Servico.ToUpper) And x.TIns_cio = 1 And x.CivilPes_cio.Equals(TipoComposicao))

                If Not IsNothing(infoCinsOrca) AndAlso infoCinsOrca.ProdEq_Cio > 0 Then
                    Return infoCinsOrca.ProdEq_Cio
                End If
            End If

            Return CType(oComposicoes.DefaultView, RecordsetClass).Fields("ProdEquip").Value
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub VerificarAlterarEncargosMaoDeObra()
        ' When the budget already has a labor input (Tipo_cio 1) with encargo, every labor child
        ' of the new composition is switched to no encargo. This must run before
        ' PrepararParaInserirFilhosComposicao, which prices and flags children by Encargo_ins.
        Try
            'Colocar regra para na inserção ou alteração de serviço caso haja algum insumo com tipo 1/ext 0 para 'Sim'
            'e o insumo possui um encargo com tipo 1/ext 1, tem que marcar o outro para 'Não'
            If listaCinsOrca.FindIndex(Function(y) y.Tipo_cio = 1 _
                                                And y.Encargo_cio = 1) > -1 Then

                For Each filho In listaFilhosComposicao.FindAll(Function(x) x.Tipo_ins = 1 And x.Encargo_ins = 1)
                    filho.Encargo_ins = 0
                Next

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function CalcularPrecoDeMaoDeObra() As Double
        ' This is the sum of coefficient times price over labor children (Tipo_ins 1) without
        ' encargo. For example, 2 × 10.00 plus 0.5 × 20.00 gives 30.00. With no such child the
        ' result is 0.
        Try
            Return listaFilhosComposicao.FindAll(Function(x) x.Tipo_ins = 1 And x.Encargo_ins = 0).Sum(Function(x) x.coef_cins * x.preco_ins)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Trazer uma lista de serviços que não estão integrados no orçamento
    ''' </summary>
    ''' <returns>Uma lista de serviços que não estão integrados</returns>
    ''' <remarks></remarks>
    <ComVisible(False)>
    Public Function ConsultarServicoOrcadoDesintegrado() As List(Of PlanilhaInfo)
        ' This method is hidden from COM because a generic List(Of T) cannot cross COM.
        Dim converter As New DataSetConverter

        Try

            Return gerOrca.BuscarListaPlanilhaPorServicoDesintegrado(Empresa, Obra, NumeroOrcamento)


        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "ComVisible"

#Region "Propriedades"


    ''' <summary>
    ''' Propriedade de usuario. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UsuarioLogado As String
        Get
            Return _usuarioLogado
        End Get
        Set(ByVal Value As String)
            _usuarioLogado = Value
        End Set
    End Property

    ''' <summary>
    ''' Propriedade de Número da empresa a ser utilizada.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal Value As Integer)
            _empresa = Value
        End Set
    End Property


    ''' <summary>
    ''' Propriedade de Obra a ser utilizada.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal Value As String)
            _obra = Value
        End Set
    End Property


    ''' <summary>
    ''' Propriedade de Número do orçamento a ser utilizado.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NumeroOrcamento() As Integer
        Get
            Return _numeroOrcamento
        End Get
        Set(ByVal Value As Integer)
            _numeroOrcamento = Value
        End Set
    End Property

    ''' <summary>
    ''' Propriedade de Item a ser utilizado.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Item() As String
        Get
            Return _item
        End Get
        Set(ByVal Value As String)
            _item = Value
        End Set
    End Property

    Public Property Servico() As String
        Get
            ' "-1" means an item rather than a service throughout this class.
            Return _servico
        End Get
        Set(ByVal Value As String)
            _servico = Value
        End Set
    End Property

    Public Property DescricaoServico() As String
        Get
            Return _descricaoServico
        End Get
        Set(value As String)
            _descricaoServico = value
        End Set
    End Property

    Public Property Sequencia() As String
        Get
            Return _sequencia
        End Get
        Set(ByVal Value As String)
            _sequencia = Value
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que retorna o tipo de composição. Civil ou Pesada
    ''' </summary>
    ''' <value></value>
    ''' <returns>0 para Civil e 1 para Pesada</returns>
    ''' <remarks></remarks>
    Public Property TipoComposicao() As Byte
        Get
            Return _tipoComposicao
        End Get
        Set(ByVal Value As Byte)
            _tipoComposicao = Value
        End Set
    End Property

    Public Property Mensagem() As String
        Get
            Return _mensagem
        End Get
        Set(ByVal Value As String)
            _mensagem = Value
        End Set

    End Property

    Public Property codExternoIntegracao() As String
        Get
            ' When this is set, insert stores it on the new row, while update and delete resolve
            ' the row's keys from it, overriding the properties above.
            Return _codExternoIntegracao
        End Get
        Set(value As String)
            _codExternoIntegracao = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Exclui um serviço ou Item da planilha
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirServicoOuItemOrcamento() As ResultadoExecucao
        ' The delete runs inside the thread's transaction. Any message or exception from it rolls
        ' everything back, including sub-services already removed for an item.
        Dim resultado As New ResultadoExecucao
        Dim ts As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            ' The external-code lookup runs before the transaction opens, so an unknown code
            ' returns without starting one.
            If Not String.IsNullOrEmpty(codExternoIntegracao) Then
                resultado = PreencherDadosServicoPorCodExternoIntegracao(codExternoIntegracao)

                If Not resultado.Sucesso Then
                    Return resultado
                End If

            End If

            ts.BeginTransaction()

            ' CStr(-1) is "-1", the item marker.
            If Servico = CStr(-1) Then
                resultado = ExcluirItemDoOrcamento(Item, Servico)
            Else
                resultado = ExcluirServicoDoOrcamento(Item, Servico)
            End If

            If Not resultado.Sucesso Then
                ts.RollbackTransaction()
                Return resultado
            End If

            ts.CommitTransaction()

            Return resultado
        Catch ex As Exception
            ts.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche as informações do orçamento e serviço utilizando o código externo de integração
    ''' </summary>
    ''' <param name="codExternoInterno">Código de integração externo informado para a manipulação de orçamento</param>
    ''' <remarks></remarks>
    Public Function PreencherDadosServicoPorCodExternoIntegracao(ByVal codExternoInterno As String) As ResultadoExecucao
        ' This overwrites Empresa, Obra, NumeroOrcamento, Item and Servico from the current row of
        ' the lookup. When nothing matches, they keep their values and Sucesso is False.
        Dim resultado As New ResultadoExecucao
        gerOrca = New GerOrcamento
        Dim planilha As New UAU.Repositorio.Planilha

        Try

            resultado.Sucesso = True
            planilha = gerOrca.ConsultarPlanilhaPorChaveIntegracao(codExternoInterno)
            If planilha.RowCount > 0 Then
                Empresa = planilha.Empresa_pla
                Obra = planilha.Obra_pla
                NumeroOrcamento = planilha.NumOrca_pla
                Item = planilha.Item_pla
                Servico = planilha.Serv_pla
            Else
                resultado.Mensagem = "Não foi encontrado o item/serviço pelo código externo de integração informado."
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui pelas datas de cronograma se não houver FVS, Mat. Troco, acompanhamento e controle físico financeiro
    ''' </summary>
    ''' <param name="item">Código do item</param>
    ''' <param name="servico">Código do serviço</param>
    ''' <remarks></remarks>
    Public Function ExcluirServicoDoOrcamento(ByVal item As String, ByVal servico As String) As ResultadoExecucao
        ' This method has no transaction of its own; ExcluirServicoOuItemOrcamento supplies one.
        ' The order is: validation; the planning link, which is read from the planilha row and so
        ' must go before that row; dependent tables; inputs not shared with others; distribution;
        ' the row; and finally comments.
        Dim resultado As New ResultadoExecucao
        Try
            resultado = ValidarExclusaoPlanilha(Empresa, Obra, NumeroOrcamento, item, servico, codExternoIntegracao)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ExcluirPlanilhaOrcComVincPlanejamento(Empresa, Obra, NumeroOrcamento, item, servico)

            ExluirTabelasDependentesPlanilha(Empresa, Obra, NumeroOrcamento, item, servico, GerOrcamento.enTpItem.servico)


            'Elimina os insumos da composição do serviço do orçamento
            If PodeEliminarComposicaoInsumos(Empresa, Obra, NumeroOrcamento,
                                             item, servico) Then
                ' Inputs are kept when the service appears under another item or is an auxiliary
                ' of another composition.
                EliminarInsumosDeServicoDoOrcamento(Empresa, Obra, NumeroOrcamento,
                                                      item, servico)
            End If

            'Apaga a planilha física financeira

            gerOrca.ExcluirDistribuicaoCronogramaGeral(Empresa, Obra, NumeroOrcamento, item, servico)

            gerOrca.ExcluirPlanilha(New PlanilhaInfo With {.Empresa_pla = Empresa,
                                                           .Obra_pla = Obra,
                                                           .NumOrca_pla = NumeroOrcamento,
                                                           .Item_pla = item,
                                                           .Serv_pla = servico})

            'Apaga os comentários do serviço
            ExluirComentariosServico(Empresa, Obra, NumeroOrcamento, item, servico)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Manter o vínculo dos serviços do orçamento sem insumo, que estão separados do plano integrado. Se forem desvinculados serão considerados normais para o orçamento
    ''' </summary>
    ''' <param name="empresa">Empresa a utilizar - necessária ao campo Número do orçamento</param>
    ''' <param name="obra">Código da obra a utilizar - necessária ao campo Número do orçamento</param>
    ''' <param name="numOrc">Número do orçamento a desvincular</param>
    ''' <param name="item">Item contendo o serviço a ser desvinculado</param>
    ''' <param name="servico">Serviço a ser desvinculado</param>
    ''' <remarks></remarks>
    Private Sub ExcluirPlanilhaOrcComVincPlanejamento(ByVal empresa As Short, ByVal obra As String, numOrc As Integer, item As String, servico As String)
        Dim planilha As New Planilha
        Dim rst As New Recordset

        Try
            rst = gerOrca.ConsultarPlanilha(empresa, obra, numOrc, servico, item)

            ' RecordCount is used as a Boolean, so any non-zero count counts as found, including
            ' -1, which ADO returns when the count is unknown.
            If rst.RecordCount Then
                ' Only the link of the recordset's current row is removed.
                gerOrca.RemoverVinculoServicoOrcComServicoPlan(rst.Fields("Num_pla").Value)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui pela chave da planilha, os subserviços do Item
    ''' </summary>
    ''' <param name="item">Código do item</param>
    ''' <param name="servico">Código do serviço</param>
    ''' <remarks></remarks>
    Public Function ExcluirItemDoOrcamento(ByVal item As String, ByVal servico As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim planilha As New UAU.Repositorio.Planilha
        Try
            ' Sub-services are rows whose Item_pla starts with the item plus a dot. For example,
            ' item 02 matches 02.01 and 02.01.03 but not 020. EscaparTextoSql doubles quotes only,
            ' so a % or _ in the item keeps its LIKE meaning.
            planilha.loadDefaultView(String.Format("SELECT Item_pla , 
                                                   Serv_pla 
                                              FROM Planilha 
                                             WHERE Empresa_Pla = {0} 
                                               AND Obra_Pla = '{1}' 
                                               AND NumOrca_Pla = {2} 
                                               AND Serv_pla <> '{3}' 
                                               AND Item_Pla LIKE '{4}.%'",
                                    Empresa,
                                    EscaparTextoSql(Obra),
                                    NumeroOrcamento,
                                    EscaparTextoSql(servico),
                                    EscaparTextoSql(item)))

            While Not planilha.DefaultView.EOF
                ' The first refused child stops the loop. When this runs through
                ' ExcluirServicoOuItemOrcamento, children already deleted are undone by its
                ' rollback.
                resultado = ExcluirServicoDoOrcamento(planilha.GetColumn("Item_pla"), planilha.GetColumn("Serv_pla"))
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                planilha.DefaultView.MoveNext()
            End While

            'Estamos passando a informação de um item que não possui planilha

            'Antes de excluir o item, vamos verificar se ele possui algum vínculo com alguma planilha do serviço
            ExcluirPlanilhaOrcComVincPlanejamento(Empresa, Obra, NumeroOrcamento, item, servico)

            ' The item row itself, with servico "-1", goes through the same path as a service, so
            ' its validation, links and comments are handled alike.
            resultado = ExcluirServicoDoOrcamento(item, servico)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Valida se pode excluir o serviço ou item do orçamento
    ''' </summary>
    ''' <param name="empresa">Número da empresa para validar a exclusão</param>
    ''' <param name="obra">Obra para validar a exclusão</param>
    ''' <param name="numOrcamento">Número do orçamento para validar a exclusão</param>
    ''' <param name="item">Item para validar a exclusão</param>
    ''' <param name="servico">Código do serviço a ser excluído</param>
    ''' <returns>Mensagem retornada pela validação</returns>
    Public Function ValidarExclusaoPlanilha(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String, CodExternoInteg As String) As ResultadoExecucao
        ' The first failing check wins. The checks are: the budget exists; it is not approved; the
        ' row exists, looked up by external code when one is given and otherwise by key; a user is
        ' given and registered; then acompanhamento and, for a service only, any schedule
        ' distribution.
        Dim resultado As New ResultadoExecucao
        Dim distribuirCronograma As Boolean
        Try

            'Verificar se o orçamento existe
            If gerOrca.ConsultarOrcamentoPorChave(numOrcamento, empresa, obra).RowCount = 0 Then
                resultado.Mensagem = "Não existe orçamento para os parâmetros informados, verifique."
                Return resultado
            End If

            'Verifica se o usuário pode alterar o orçamento
            distribuirCronograma = gerOrca.VerificarOrcamentoAprovado(empresa, obra, numOrcamento)
            If distribuirCronograma Then
                resultado.Mensagem = "Orçamento foi aprovado, alterações não são permitidas."
                Return resultado
            End If

            'Verifica se o Item ou serviço existe
            If Not String.IsNullOrEmpty(CodExternoInteg) Then
                If gerOrca.ConsultarPlanilhaPorChaveIntegracao(CodExternoInteg).RowCount() = 0 Then
                    resultado.Mensagem = If(servico <> "-1", "Serviço ", "Item ") & "não existente no orçamento, verifique."
                    Return resultado
                End If
            ElseIf gerOrca.ConsultarPlanilhaPorChave(empresa, item, numOrcamento, obra, servico).RowCount = 0 Then
                resultado.Mensagem = "Serviço não existente no orçamento, verifique."
                Return resultado
            End If

            If String.IsNullOrEmpty(_usuarioLogado) Then
                resultado.Mensagem = "O usuário deve ser informado, verifique."
                Return resultado
            End If

            Using gerUsuarios As New GerUsuarios
                If gerUsuarios.ConsultarUsuarioPorChave(_usuarioLogado).RowCount() = 0 Then
                    resultado.Mensagem = "O usuário informado não está cadastrado, verifique."
                    Return resultado
                End If
            End Using

            ' An item is blocked by acompanhamento on any of its services; distribution is checked
            ' only for services.
            If servico = CStr(-1) Then
                'Verificar se existe algum servico acompanhado
                If gerOrca.ConsultarQtdeAcompOrcaPorItem(empresa, obra, numOrcamento, item) <> 0 Then
                    resultado.Mensagem = "Este Item não poderá ser excluído da planilha pois possui serviços com acompanhamento no cronograma, verifique."
                    Return resultado
                End If

            Else

                'Verificar se o serviço possui acompanhamento
                If gerOrca.ConsultarQtdeAcompOrcaPorServico(empresa, obra, numOrcamento, servico, item) > 0 Then
                    resultado.Mensagem = "Este serviço não poderá ser excluído da planilha pois possui acompanhamento no cronograma, verifique."
                    Return resultado
                End If


                If gerOrca.ConsultarTotalPlanilhaCronograma(empresa, obra, numOrcamento, item, servico) > 0 Then
                    resultado.Mensagem = $"O serviço {servico} possui distribuição no cronograma de orçamento, verifique."
                    Return resultado
                End If

            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PodeEliminarComposicaoInsumos(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, ByVal item As String,
                                                  ByVal servico As String) As Boolean
        ' True only when the service sits in no other item and is not an auxiliary (TIns_cio 1)
        ' anywhere in the budget's CInsOrca.
        Dim pode As Boolean
        Try
            'Verifica se existe o serviço em outro item
            If Not VerificarExistenciaServicoEmOutroItem(empresa, obra, numOrcamento,
                                                          item, servico) Then

                'Verifica se o serviço é uma composição auxiliar de outro serviço
                If Not VerificarSeServicoEComposicaoAuxiliarDeOutro(empresa, obra, numOrcamento, servico) Then
                    pode = True
                End If

            End If

            Return pode

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function PodeEliminarComposicaoInsumosCompAuxiliar(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, ByVal servicoMae As String,
                                                  ByVal servicoAuxiliar As String) As Boolean
        ' An auxiliary's inputs stay when the auxiliary is itself a service row of the budget, or
        ' when a composition other than servicoMae also uses it.
        Dim pode As Boolean
        Try

            'Não deve excluir a dupla composição se existir o serviço auxiliar como serviço do orçamento
            If gerOrca.ConsultarPlanilha(empresa, obra, numOrcamento, servicoAuxiliar, "").RecordCount = 0 Then
                'Verifica se o serviço é uma composição auxiliar de outro serviço
                If Not VerificarSeServicoAuxiliarEServicoAuxiliarDeOutro(empresa, obra, numOrcamento, servicoMae, servicoAuxiliar) Then
                    pode = True
                End If
            End If

            Return pode

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verificar se já exsite outra vez o mesmo serviço em outro(s) item(s) do orçamento
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="numOrcamento">Número do orçamento</param>
    ''' <param name="item">Código do item do serviço a excluir</param>
    ''' <param name="servico">Código do serviço a excluir</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificarExistenciaServicoEmOutroItem(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, ByVal item As String,
                                                          ByVal servico As String) As Boolean
        Dim planilha As UAU.Repositorio.Planilha
        Try
            planilha = New UAU.Repositorio.Planilha
            planilha.loadDefaultView(String.Format("SELECT Item_Pla FROM Planilha WHERE Empresa_Pla = {0} AND Obra_Pla = '{1}' AND NumOrca_Pla = {2} AND Item_Pla <> '{3}' AND serv_pla = '{4}'",
                                                   empresa, EscaparTextoSql(obra), numOrcamento, EscaparTextoSql(item), EscaparTextoSql(servico)))

            Return planilha.RowCount > 0
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verficiar se o serviço é composição auxiliar de outro
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="obra">Chave da obra</param>
    ''' <param name="numOrcamento">Número do orçamento</param>
    ''' <param name="servico">Serviço a ser verificado</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificarSeServicoEComposicaoAuxiliarDeOutro(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, ByVal servico As String) As Boolean
        Dim planilha As UAU.Repositorio.Planilha
        Try
            planilha = New UAU.Repositorio.Planilha
            planilha.loadDefaultView(String.Format("SELECT Ins_cio FROM CINSORCA WHERE Empresa_cio = {0} AND Obra_cio = '{1}' AND NumOrca_cio = {2} AND Ins_cio = '{3}' AND TIns_cio = 1",
                                                   empresa, EscaparTextoSql(obra), numOrcamento, EscaparTextoSql(servico)))

            Return planilha.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verficiar se o serviço é composição auxiliar de outro
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="obra">Chave da obra</param>
    ''' <param name="numOrcamento">Número do orçamento</param>
    ''' <param name="servicoMae">Serviço mãe</param>
    ''' <param name="servicoAuxiliar">Serviço auxiliar</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificarSeServicoAuxiliarEServicoAuxiliarDeOutro(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, ByVal servicoMae As String, servicoAuxiliar As String) As Boolean
        Dim planilha As UAU.Repositorio.Planilha
        Try
            ' Comp_cio <> servicoMae leaves out the calling composition's own reference.
            ' EliminarInsumosDeServicoDoOrcamento still holds that row when it asks, so without
            ' this filter the auxiliary would always look shared.
            planilha = New UAU.Repositorio.Planilha
            planilha.loadDefaultView(String.Format("SELECT Ins_cio FROM CINSORCA WHERE Empresa_cio = {0} AND Obra_cio = '{1}' AND NumOrca_cio = {2} AND Ins_cio = '{3}' AND Comp_cio <> '{4}' AND TIns_cio = 1",
                                                   empresa, EscaparTextoSql(obra), numOrcamento, EscaparTextoSql(servicoAuxiliar), EscaparTextoSql(servicoMae)))

            Return planilha.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui comentários do serviço se existir
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="obra">Chave da obra</param>
    ''' <param name="numOrcamento">Número do orçamento</param>
    ''' <param name="item">Código do item</param>
    ''' <param name="servico"> Código do serviço</param>
    ''' <remarks></remarks>
    Public Sub ExluirComentariosServico(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, item As String, servico As String)
        Dim usuario As New GerUsuarios
        Dim dadosUsuario As New Usuarios
        Dim planilha As New UAU.Repositorio.Planilha
        Try

            dadosUsuario = usuario.ConsultarUsuarioPorChave(_usuarioLogado)

            With planilha
                .ExecuteSql(String.Format("DELETE FROM Comentario
                                        WHERE NumDoc_Com = 'Orcamento {0}-{1}-{2}-{3}'
                                          AND ((usrLogin_Com + CodGrupo_Com) LIKE '%{4}%'
                                           OR  (usrLogin_Com + CodGrupo_Com) LIKE '%{5}%'
                                           OR  (usrLogin_Com + CodGrupo_Com) = 'TodosTodos')
                                          AND Empresa_Com = {6}",
                          numOrcamento, EscaparTextoSql(item), EscaparTextoSql(servico), EscaparTextoSql(obra),
                          EscaparTextoSql(_usuarioLogado.ToUpper), EscaparTextoSql(dadosUsuario.Grupo_usr),
                          empresa))
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExluirTabelasDependentesPlanilha(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, item As String, servico As String, ByVal tipoItem As GerOrcamento.enTpItem)
        Dim estruturaOrcaCronoInfo As New EstruturaOrcaCronograma
        Dim estruturaOrcaInfo As New EstruturaOrca
        Dim planilhaCInsOrca As New PlanilhaCInsOrca
        Dim planilhaAcServico As New PlanilhaAcServico
        Try


            'Planilha Cinsorça e estruturas do serviço
            With planilhaCInsOrca
                ' Each entity carries its own Where; the nested With blocks only group them. For
                ' an item, structures are matched with Like on the item value. For a service, the
                ' structure schedule, the structures and the consumption rows are matched by item
                ' and service.
                .Where.Empresa_PlaCIo.Value = empresa
                .Where.Obra_PlaCIo.Value = obra
                .Where.NumOrca_PlaCIo.Value = numOrcamento
                .Where.Item_PlaCIo.Value = item
                .Where.Comp_PlaCIo.Value = servico
                .Query.DeleteFromQuery("AND")

                If tipoItem = GerOrcamento.enTpItem.item Then
                    With estruturaOrcaInfo
                        .Where.Empresa_eo.Value = empresa
                        .Where.Obra_eo.Value = obra
                        .Where.NumOrca_eo.Value = numOrcamento
                        .Where.Item_eo.Value = item
                        .Where.Item_eo.Operator = WhereParameter.Operand.Like
                        .Query.DeleteFromQuery("AND")
                    End With
                Else
                    'Cronograma das Estruturas do Item/Serviço
                    With estruturaOrcaCronoInfo
                        .Where.Empresa_eoc.Value = empresa
                        .Where.Obra_eoc.Value = obra
                        .Where.NumOrca_eoc.Value = numOrcamento
                        .Where.Item_eoc.Value = item
                        .Where.Serv_eoc.Value = servico
                        .Query.DeleteFromQuery("AND")
                    End With

                    'Estruturas do Item/Serviço
                    With estruturaOrcaInfo
                        .Where.Empresa_eo.Value = empresa
                        .Where.Obra_eo.Value = obra
                        .Where.NumOrca_eo.Value = numOrcamento
                        .Where.Item_eo.Value = item
                        .Where.Serv_eo.Value = servico
                        .Query.DeleteFromQuery("AND")
                    End With

                    'Consumos do serviço
                    With planilhaAcServico
                        .Where.Empresa_pas.Value = empresa
                        .Where.Obra_pas.Value = obra
                        .Where.NumOrca_pas.Value = numOrcamento
                        .Where.Item_pas.Value = item
                        .Where.Serv_pas.Value = servico
                        .Query.DeleteFromQuery("AND")
                    End With
                End If

            End With


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Elimina os insumos do serviço do orçamento
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="obra">Chave da obra</param>
    ''' <param name="numOrcamento">Número do orçamento</param>
    ''' <param name="item">Código do item</param>
    ''' <param name="servico">Código do servico</param>
    ''' <remarks></remarks>
    Public Sub EliminarInsumosDeServicoDoOrcamento(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, ByVal item As String, ByVal servico As String)
        Dim cinsOrca As New CInsOrca
        Dim planilha As New UAU.Repositorio.Planilha
        Try
            'Elimina os insumos do serviço

            planilha.loadDefaultView(String.Format("SELECT Ins_cio, TIns_cio, CivilPes_cio FROM CInsOrca WHERE Empresa_cio = {0} AND Obra_cio = '{1}' AND NumOrca_cio = {2} AND Comp_cio = '{3}'",
                                                   empresa, EscaparTextoSql(obra), numOrcamento, EscaparTextoSql(servico)))
            ' Each CInsOrca row of the composition is handled in turn. A direct input loses its
            ' budget unit row, and an auxiliary is removed recursively when nothing else uses it.
            ' Then the row itself is deleted. All six Where values are reassigned on every pass,
            ' so none carries over from the previous row.
            While Not planilha.DefaultView.EOF
                'Excluir apenas as referências do insumo que não existirão em outro 
                'serviço do orçamento

                With cinsOrca
                    .Where.Empresa_cio.Value = empresa
                    .Where.Obra_cio.Value = obra
                    .Where.NumOrca_cio.Value = numOrcamento
                    .Where.Comp_cio.Value = servico
                    .Where.Ins_cio.Value = planilha.GetColumn("Ins_cio")
                    .Where.CivilPes_cio.Value = planilha.GetColumn("CivilPes_cio")

                    'Elimina os insumos diretos
                    If planilha.GetColumn("TIns_cio") = 0 Then
                        .Where.TIns_cio.Value = 0
                        'Excluir a unidade o insumo se a composição é auxiliar no orçamento
                        gerOrca.ExcluirUnidInsumoOrca(empresa, obra, NumeroOrcamento, servico, planilha.GetColumn("Ins_cio"))
                    Else
                        ' The auxiliary check runs while this composition's own reference row
                        ' still exists, which is why the auxiliary query excludes Comp_cio equal
                        ' to servicoMae.
                        .Where.TIns_cio.Value = 1

                        'Procurar olhar se as composições auxiliares de subserviço existem em outro serviço
                        'Se existem, deixar, senão eliminar
                        EliminarComposicaoAuxiliar(servico, planilha.GetColumn("Ins_cio"),
                                                   planilha.GetColumn("CivilPes_cio"))
                    End If

                    .Query.DeleteFromQuery("AND")
                End With

                planilha.DefaultView.MoveNext()
            End While


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Elimina as composições auxiliares do servico de orçamento
    ''' </summary>
    ''' <param name="servicoMae">Código do serviço mãe</param>
    ''' <param name="servicoAuxiliar">Código do serviço auxiliar</param>
    ''' <remarks></remarks>
    Public Sub EliminarComposicaoAuxiliar(ByVal servicoMae As String, ByVal servicoAuxiliar As String, ByVal civilPesada As Byte)
        Dim cinsOrca As New CInsOrca
        Try

            ' This works depth first: the unit rows of the auxiliary's direct inputs, then nested
            ' auxiliaries, then the auxiliary's own CInsOrca rows. The same cinsOrca object is
            ' re-filtered between the two passes.
            If PodeEliminarComposicaoInsumosCompAuxiliar(Empresa, Obra, NumeroOrcamento, servicoMae, servicoAuxiliar) Then

                cinsOrca = gerOrca.ConsultarCInsOrcaPorServico(Empresa, Obra, NumeroOrcamento, servicoAuxiliar, civilPesada)

                'Verificar se possui insumos para deletar
                cinsOrca.Filter = "tins_cio =  0"

                While Not cinsOrca.DefaultView.EOF
                    'Excluir a unidade o insumo se a composição é auxiliar no orçamento
                    gerOrca.ExcluirUnidInsumoOrca(Empresa, Obra, NumeroOrcamento, servicoAuxiliar, cinsOrca.Ins_cio)
                    cinsOrca.DefaultView.MoveNext()
                End While


                'Verificar se possui composições auxiliares para deletar
                cinsOrca.Filter = "tins_cio =  1"

                'Quando uma composição auxiliar tiver outro auxiliar devido poder comprar os dois serem o mesmo código
                'pode não encontrar nenhum registro. Caso isto aconteça, tenho certeza que o euxiliar referenciado além de já estará 
                'deletado, ele não existirá em outro lugar, logo poderá ser excluído
                If Not cinsOrca.DefaultView.EOF Then
                    While Not cinsOrca.DefaultView.EOF
                        EliminarComposicaoAuxiliar(servicoAuxiliar, cinsOrca.GetColumn("Ins_cio"), civilPesada)
                        cinsOrca.DefaultView.MoveNext()
                    End While
                End If

                'Apaga os insumos e sub serviços da composição auxiliar
                gerOrca.ExcluirCInsOrcaPorServico(Empresa, Obra, NumeroOrcamento, servicoAuxiliar, civilPesada)


            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Shared Function EscaparTextoSql(ByVal valor As String) As String
        ' Single quotes are doubled for use inside a quoted SQL literal, and no other character is
        ' altered. Nothing passes through, and String.Format renders it as empty.
        If valor Is Nothing Then Return Nothing
        Return valor.Replace("'", "''")
    End Function


#Region "Estruturas"


    Public Function AtualizarEstruturaServicoDeOrcamento(ByVal info As EstruturaOrcaInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        Try
            ' Only Qtde_eo, Valor_eo and Usuario_eo are taken from info; every other field keeps
            ' its stored value.
            Dim estruturaAtual As EstruturaOrcaInfo = gerOrca.ConsultarEstruturaOrcaPorChave(info.Empresa_eo, info.Item_eo, info.NumOrca_eo, info.Obra_eo, info.Sequencia_eo, info.Serv_eo).GetInfoData()

            ' Empresa_eo 0 on the loaded info signals that no structure was found.
            If estruturaAtual.Empresa_eo = 0 Then
                resultado.Mensagem = $"A estrutura com a sequência {info.Sequencia_eo} não existe para os dados de serviço informados, verifique."
                Return resultado
            End If

            resultado = gerOrca.ValidarQtdeAlteradaPorEstrutura(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo, info.Serv_eo, info.Item_eo, info.Sequencia_eo, info.Qtde_eo)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ValidarAlteracaoEstruturaDeServicoOrca(estruturaAtual, info.Qtde_eo, info.Valor_eo)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            estruturaAtual.Qtde_eo = info.Qtde_eo
            estruturaAtual.Valor_eo = info.Valor_eo
            estruturaAtual.Usuario_eo = info.Usuario_eo
            gerOrca.AtualizarEstruturaOrca(estruturaAtual)
            ' The recalculation request and the level update follow every structure change:
            ' insert, update and delete.
            gerOrca.SolicitarRecalculoDoOrcamento(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo)
            gerOrca.AtualizarNiveisEstruturaOrcamento(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo, info.Item_eo, info.Serv_eo)
            resultado.Sucesso = (resultado.Mensagem.Trim() = "")

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function InserirEstruturaServicoDeOrcamento(ByVal info As EstruturaOrcaInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        ' This local gerOrca hides the field for the whole method.
        Dim gerOrca As GerOrcamento = New GerOrcamento()

        Try
            resultado = ValidarInclusaoEstruturaDeServicoOrca(info)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            gerOrca.InserirEstruturaOrca(info)
            gerOrca.SolicitarRecalculoDoOrcamento(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo)
            gerOrca.AtualizarNiveisEstruturaOrcamento(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo, info.Item_eo, info.Serv_eo)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirEstruturaServicoDeOrcamento(ByVal info As EstruturaOrcaInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()

        Try
            resultado = ValidarExclusaoEstruturaDeServicoOrca(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo, info.Item_eo, info.Serv_eo, info.Sequencia_eo)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ExluirTabelasDependentesEstruturaOrca(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo, info.Item_eo, info.Serv_eo, info.Sequencia_eo)

            gerOrca.SolicitarRecalculoDoOrcamento(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo)

            gerOrca.AtualizarNiveisEstruturaOrcamento(info.Empresa_eo, info.Obra_eo, info.NumOrca_eo, info.Item_eo, info.Serv_eo)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarExclusaoEstruturaDeServicoOrca(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, ByVal item As String, ByVal servico As String, ByVal sequencia As String) As ResultadoExecucao
        ' Acompanhamento is checked before existence, and either one blocks the delete.
        Dim resultado As New ResultadoExecucao
        Try
            'Verificar se uma estrutura possui acompanhamento
            If gerOrca.ConsultarPlanilhaAcServico(empresa, obra, numOrcamento, servico, item, sequencia).RowCount > 0 OrElse
               gerOrca.ConsultarPlanilhaAcServico(empresa, obra, numOrcamento, servico, item, sequencia + ".%", WhereParameter.Operand.Like).RowCount > 0 Then
                resultado.Mensagem = $"Código do serviço: {servico}"
                resultado.Mensagem = $"Código do item: {item}"
                resultado.Mensagem = $"Sequência da estrutura: {sequencia}"
                resultado.Mensagem = $"A estrutura possui acompanhamento e não poderá ser excluída."
                Return resultado
            End If

            'Verifica se a estrutura existe
            If gerOrca.ConsultarEstruturaOrcaPorChave(empresa, item, numOrcamento, obra, sequencia, servico).RowCount = 0 Then
                resultado.Mensagem = $"Código do serviço: {servico}"
                resultado.Mensagem = $"Código do item: {item}"
                resultado.Mensagem = $"Sequência da estrutura: {sequencia}"
                resultado.Mensagem = $"A estrutura informada para exclusão não existe no serviço informado, verifique."
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function ValidarInclusaoEstruturaDeServicoOrca(ByVal info As EstruturaOrcaInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        ' Checks run in this order: field lengths, sequence format, service row exists, structure
        ' code registered, sequence not yet used for this service.
        Dim gerItensEstrutura As New GerFVSUnidadeEstrutura
        Dim gerUsuario As New GerUsuarios

        Try
            'Verificar o tamanho das informações dos campos
            resultado.Mensagem = ValidarInformacoesDosCamposEstruturaOrca(info).Mensagem
            If resultado.Mensagem.Trim() <> "" Then
                Return resultado
            End If

            'Verificar se atende a regra da sequência
            If Not ValidaSequencia(info.Sequencia_eo) Then
                resultado.Mensagem = $"Código da estrutura: {info.CodItem_eo}"
                resultado.Mensagem = $"Sequência da estrutura: {info.Sequencia_eo}"
                resultado.Mensagem = "A sequência informada não está no padrão correto, deve possuir apenas números e pontos, verifique."
                Return resultado
            End If

            'Verificar se o serviço existe
            If gerOrca.ConsultarPlanilhaPorChave(info.Empresa_eo, info.Item_eo, info.NumOrca_eo, info.Obra_eo, info.Serv_eo).RowCount = 0 Then
                resultado.Mensagem = $"Código da estrutura: {info.CodItem_eo}"
                resultado.Mensagem = $"Sequência da estrutura: {info.Sequencia_eo}"
                resultado.Mensagem = $"Não existe registro de serviço para os dados fornecidos."
                Return resultado
            End If

            'Verificar se o codigo está cadastrado
            If gerItensEstrutura.ConsultarItensDeEstruturaPorChave(info.CodItem_eo).RowCount = 0 Then
                resultado.Mensagem = $"O item de estrutura {info.CodItem_eo} não está cadastrado, verifique."
                Return resultado
            End If

            'Verificar se a estrutura já está cadastrada
            If gerOrca.ConsultarEstruturaOrcaPorChave(info.Empresa_eo, info.Item_eo, info.NumOrca_eo, info.Obra_eo, info.Sequencia_eo, info.Serv_eo).RowCount > 0 Then
                resultado.Mensagem = $"Código da estrutura: {info.CodItem_eo}"
                resultado.Mensagem = $"Sequência da estrutura: {info.Sequencia_eo}"
                resultado.Mensagem = "Essa estrutura já foi cadastrada no sistema, verifique."
                Return resultado
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function ValidaSequencia(ByVal sequencia As String) As Boolean
        ' Only digits and dots are allowed, the value may not be "0", and it may not start with a
        ' dot. For example, "1", "1.2.3" and "10." are accepted, while "", "0", ".1" and "1a" are
        ' refused. Regex.IsMatch throws on Nothing.
        Dim verificaSequencia As New System.Text.RegularExpressions.Regex("^[0-9\.]+$")
        If verificaSequencia.IsMatch(sequencia) AndAlso Not sequencia.Equals("0") AndAlso Not sequencia.StartsWith(".") Then
            Return True
        End If

        Return False
    End Function

    Public Function VerificarOrcamentoAprovado(ByVal empresa As Integer, ByVal codObra As String, numOrcamento As Integer) As ResultadoExecucao
        ' Sucesso is True when the budget is not approved.
        Dim resultado As New ResultadoExecucao
        Try
            'Verificar se o orçamento foi aprovado
            If gerOrca.VerificarOrcamentoAprovado(empresa, codObra, numOrcamento) Then
                resultado.Mensagem = $"O Orçamento {numOrcamento} foi aprovado, alterações não são permitidas."
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function ValidarAlteracaoEstruturaDeServicoOrca(ByVal info As EstruturaOrcaInfo, ByVal qtdeNova As Double, ByVal valorNovo As Double) As ResultadoExecucao
        ' Tipo_eo 0 rows are levels and cannot be edited, and identical quantity and value are
        ' refused. A lower quantity must still cover what is distributed; for example, with 50
        ' distributed, 50 is accepted and 40 is refused. A change to the value alone skips the
        ' distribution check.
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()

        Try

            'Verificar se a estrutura é um nível
            If info.Tipo_eo = 0 Then
                resultado.Mensagem = $"Código da estrutura: {info.CodItem_eo}"
                resultado.Mensagem = $"Sequência da estrutura: {info.Sequencia_eo}"
                resultado.Mensagem = $"A estrutura informada é um nível e somente os itens podem ser alterados, verifique."

                Return resultado
            End If

            'Verificar se existe alteração
            If (info.Qtde_eo - qtdeNova = 0 AndAlso info.Valor_eo - valorNovo = 0) Then
                resultado.Mensagem = $"Os valores informados são os mesmos já cadastrados."
                Return resultado
            End If

            'Verificar se vai alterar a quantidade
            If (info.Qtde_eo - qtdeNova <> 0) Then
                'Verificar se o saldo da alteração não fica menor que o cronograma de orçamento para o serviço
                If gerOrca.BuscaValoresEstruturaCronograma(GerOrcamento.EnEstrutCronog.QuantidadeDistribuida, info.Empresa_eo, info.Obra_eo, info.NumOrca_eo, info.Serv_eo, info.Item_eo, info.Sequencia_eo, "") > qtdeNova Then
                    resultado.Mensagem = $"A quantidade da estrutura não poderá ser alterada, pois com a alteração ficará menor que a quantidade distribuída no cronograma do orçamento, verifique."
                    Return resultado
                End If

            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarInformacoesDosCamposEstruturaOrca(ByVal info As EstruturaOrcaInfo) As ResultadoExecucao
        ' Each listed property found on info by name has its text length checked; unlisted
        ' properties are ignored. Numbers are measured through ToString, so a Qtde_eo of 1234.5
        ' counts as 6 characters. A listed property holding Nothing makes ToString throw. Each
        ' oversized field adds its own message through AddMensagem.
        Dim listADO As List(Of DefEstruturaOrca) = New List(Of DefEstruturaOrca)()
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        Try
            listADO.Add(New DefEstruturaOrca() With {.name = "Empresa_eo", .label = "empresa", .maxSize = 5})
            listADO.Add(New DefEstruturaOrca() With {.name = "Obra_eo", .label = "obra", .maxSize = 5})
            listADO.Add(New DefEstruturaOrca() With {.name = "NumOrca_eo", .label = "numOrcamento", .maxSize = 10})
            listADO.Add(New DefEstruturaOrca() With {.name = "Item_eo", .label = "item", .maxSize = 50})
            listADO.Add(New DefEstruturaOrca() With {.name = "Serv_eo", .label = "servico", .maxSize = 10})
            listADO.Add(New DefEstruturaOrca() With {.name = "Sequencia_eo", .label = "sequencia", .maxSize = 20})
            listADO.Add(New DefEstruturaOrca() With {.name = "Tipo_eo", .label = "tipoEstrutura", .maxSize = 3})
            listADO.Add(New DefEstruturaOrca() With {.name = "CodItem_eo", .label = "codigo", .maxSize = 30})
            listADO.Add(New DefEstruturaOrca() With {.name = "Qtde_eo", .label = "qtde", .maxSize = 18})
            listADO.Add(New DefEstruturaOrca() With {.name = "Valor_eo", .label = "valor", .maxSize = 18})
            listADO.Add(New DefEstruturaOrca() With {.name = "Usuario_eo", .label = "usuario", .maxSize = 8})
            Dim contador As Integer = -1
            For Each propertieInfo As System.Reflection.PropertyInfo In info.GetType().GetProperties()
                contador = listADO.FindIndex(Function(x) x.name = propertieInfo.Name)
                If contador <> -1 AndAlso propertieInfo.GetValue(info).ToString().Length > listADO.Item(contador).maxSize Then
                    resultado.Mensagem = $"Código da estrutura: {info.CodItem_eo}"
                    resultado.Mensagem = $"Sequência da estrutura: {info.Sequencia_eo}"
                    resultado.AddMensagem($"O valor infomado para o parâmetro {listADO.Item(contador).label} está incorreto, o tamanho máximo é {listADO.Item(contador).maxSize} caracteres.")
                End If
            Next

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try


    End Function

    Public Function ValidarQtdeServicoEstrutura() As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        Try
            ' The schedule total is compared with the structure quantity over every sequence
            ' except this one. Sequencia must be convertible by CInt.
            If gerOrca.ConsultarTotalPlanilhaCronograma(CType(Empresa, Short), Obra, NumeroOrcamento, Item, Servico) > gerOrca.RetornaQtdeEstruturaOrca(CType(Empresa, Short), Obra, NumeroOrcamento, Item, Servico, CInt(Sequencia), WhereParameter.Operand.NotEqual) Then
                resultado.Mensagem = "A alteração resulta em uma quantidade de estruturas menor que a quantidade distribuída no cronograma do orçamento, verifique."
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExluirTabelasDependentesEstruturaOrca(ByVal empresa As Short, ByVal obra As String, numOrcamento As Integer, item As String, servico As String, ByVal sequencia As String)
        Dim estruturaOrcaCronoInfo As EstruturaOrcaCronograma = New EstruturaOrcaCronograma()
        Dim estruturaOrcaInfo As EstruturaOrca = New EstruturaOrca()
        Dim planilhaCronoInfo As PlanilhaCronograma = New PlanilhaCronograma()

        Try
            'Excluir cronograma da estrutura do orçamento por item e serviço
            With estruturaOrcaCronoInfo
                ' The structure schedule is removed for the whole service of the item, not only
                ' for this sequence.
                .Where.Empresa_eoc.Value = empresa
                .Where.Obra_eoc.Value = obra
                .Where.NumOrca_eoc.Value = numOrcamento
                .Where.Item_eoc.Value = item
                .Where.Serv_eoc.Value = servico
                .Query.DeleteFromQuery("AND")
            End With

            'Excluir estrutura do orçamento pela sequência digitada
            With estruturaOrcaInfo
                .Where.Empresa_eo.Value = empresa
                .Where.Obra_eo.Value = obra
                .Where.NumOrca_eo.Value = numOrcamento
                .Where.Serv_eo.Value = servico
                .Where.Item_eo.Value = item
                ' The sequence is deleted with everything below it: "1.2" also removes "1.2.1",
                ' but not "1.20".
                .Where.Sequencia_eo.Value = sequencia
                .Query.DeleteFromQuery("AND")
                .Where.Sequencia_eo.Value = sequencia + ".%"
                .Where.Sequencia_eo.Operator = WhereParameter.Operand.Like
                .Query.DeleteFromQuery("AND")
            End With

            'Excluir estrutura do orçamento por item, omitindo a sequência para que não exclua as estruturas filhas do pai selecionado
            With estruturaOrcaInfo
                .Where.Empresa_eo.Value = empresa
                .Where.Obra_eo.Value = obra
                .Where.NumOrca_eo.Value = numOrcamento
                .Where.Serv_eo.Value = servico
                .Where.Item_eo.Value = item
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Planilha Cronograma"
    ''' <summary>
    ''' Executa as ações de inserir, alterar ou excluir uma planilha do cronograma
    ''' </summary>
    ''' <param name="quantidade">Quantidade distribuída para este periodo</param>
    ''' <param name="periodo">Espécie informado para este período</param>
    ''' <param name="acao">Ação: enAlterar,enInserir,enExcluir</param>
    ''' <returns>Caso ocorra alguma inconsistência, retorna uma String com a mensagem de erro</returns>
    ''' <remarks></remarks>
    Public Function ManterPlanilhaCronograma(ByVal quantidade As Double, ByVal periodo As Date, ByVal acao As eAcao) As String
        ' This validates through ValidacoesOrcamento, then inserts, updates or deletes the period
        ' row held in oPlanilhaCronogramainfo, which is reused across calls on this instance.
        Dim gerOrcaCronograma As New GerOrcamento
        Dim retorno As String
        Dim resultado As New ResultadoExecucao
        Dim estCronoInfo As New EstruturaOrcaCronograma
        Dim estruturaCronograma As New EstruturaOrcaCronogramaInfo
        Try

            validar = New ValidacoesOrcamento(Empresa, Obra, Item, Servico, NumeroOrcamento, UsuarioLogado)
            resultado = validar.ValidarAcaoEmPlanilhaCronograma(quantidade,
                                                                periodo, acao)
            If Not resultado.Sucesso Then
                Return resultado.Mensagem
            End If

            With Me.oPlanilhaCronogramainfo
                .Empresa_plm = Empresa
                .Obra_plm = Obra
                .Item_plm = Item
                .Serv_plm = Servico
                .NumOrca_plm = NumeroOrcamento
                .Qtde_plm = quantidade
                .Periodo_plm = periodo
            End With

            If acao.Equals(eAcao.enAlterar) Or acao.Equals(eAcao.enExcluir) Then
                'Verificar se já existe alguma estrutura distribuída para o período informado, caso exista não permitir alterar o cronograma, pois a estrutura não pode ser maior que o cronograma
                estCronoInfo = gerOrca.ConsultarEstruturaOrcaCronograma(CType(Empresa, Short), Obra, NumeroOrcamento, Item, Servico, "", periodo)

                ' Sucesso False here marks that structure schedule rows exist for the period. The
                ' enExcluir branch reads this flag to delete those rows before the period row.
                resultado.Sucesso = (estCronoInfo.RowCount = 0)
            End If

            ' validar quantidade informao maior que o total do servico
            If acao.Equals(eAcao.enAlterar) Or acao.Equals(eAcao.enInserir) Then

                resultado = gerOrca.ValidarQuantidadeInformadaMaiorQueTotalServico(Me.oPlanilhaCronogramainfo)

                If Not resultado.Sucesso Then
                    Return resultado.Mensagem
                End If

            End If

            Select Case acao
                Case eAcao.enInserir
                    gerOrcaCronograma.InserirPlanilhaCronograma(Me.oPlanilhaCronogramainfo)
                Case eAcao.enAlterar
                    gerOrcaCronograma.AtualizarPlanilhaCronograma(Me.oPlanilhaCronogramainfo)

                    'Excluir cronograma de estruturas
                    If estCronoInfo.RowCount > 0 Then
                        While Not estCronoInfo.DefaultView.EOF
                            estruturaCronograma = estCronoInfo.GetInfoData()
                            gerOrcaCronograma.ExcluirEstruturaOrcaCronograma(estruturaCronograma)
                            estCronoInfo.MoveNext()
                        End While
                    End If

                Case eAcao.enExcluir

                    'Excluir cronograma de estruturas
                    If Not resultado.Sucesso Then
                        ' The structure schedule rows for the period go before the period row
                        ' itself.
                        While Not estCronoInfo.DefaultView.EOF
                            estruturaCronograma = estCronoInfo.GetInfoData()
                            gerOrcaCronograma.ExcluirEstruturaOrcaCronograma(estruturaCronograma)
                            estCronoInfo.MoveNext()
                        End While
                    End If

                    gerOrcaCronograma.ExcluirPlanilhaCronograma(Me.oPlanilhaCronogramainfo)
            End Select

            retorno = ""
        Catch ex As Exception
            Throw
        End Try
        Return retorno
    End Function
#End Region

#Region "Insumos do orçamento"
    ''' <summary>
    ''' Executa as opções de alterar, inserir ou excluir um determinado insumo do orçamento
    ''' </summary>
    ''' <param name="acao">Ação: enAlterar,enInserir,enExcluir</param>
    ''' <param name="composicao">Código da composição</param>
    ''' <param name="insumo">Código do insumo</param>
    ''' <param name="quantidade">Quantidade do insumo</param>
    ''' <param name="preco">Preço do insumo</param>
    ''' <param name="tipoIns">Tipo de insumo. Sub Materiais, Mão-de-Obra,etc</param>
    ''' <param name="encargo">Encargo do insumo</param>
    ''' <returns>Caso ocorra alguma inconsistência, retorna uma String com a mensagem de erro</returns>
    ''' <remarks></remarks>
    <ComVisible(False)>
    Public Function ManterInsumoOrcamento(ByVal acao As eAcao, ByVal composicao As String, ByVal insumo As String, ByVal quantidade As Double?, ByVal preco As Double?, ByVal tipoIns As enTipoCio?, ByVal encargo As enEncargo?) As String
        ' This method is hidden from COM because Nullable parameters cannot be marshalled to COM.
        ' The local validar hides the field.
        Dim validar As ValidacoesOrcamento
        Dim resultado As New ResultadoExecucao

        Try

            validar = New ValidacoesOrcamento(Empresa, Obra, NumeroOrcamento, UsuarioLogado)
            resultado = validar.ValidarInicialCinsOrca(acao, insumo, composicao)
            If Not resultado.Sucesso Then
                Return resultado.Mensagem
            End If

            Select Case acao
                Case eAcao.enInserir

                    'Prepara a classe de inserir CInsOrca
                    cInsOrcaInfo = gerOrca.PrepararCInsOrcaParaInserir(Empresa, Me.Obra, NumeroOrcamento, insumo, composicao, quantidade, preco, tipoIns, encargo)

                    ' encargo counts as "Sim" only when it is given and equals enSim. Like the
                    ' update, the insert validates the caller's preco.
                    resultado = validar.ValidarAlteracoesEmCinsOrca(acao, cInsOrcaInfo.Ins_cio, cInsOrcaInfo.Comp_cio, cInsOrcaInfo.Tipo_cio, cInsOrcaInfo.Encargo_cio, If(Not IsNothing(encargo), encargo.Equals(enEncargo.enSim), False), preco)
                    If Not resultado.Sucesso Then
                        Return resultado.Mensagem
                    End If

                    'Insere na Cinsorca
                    gerOrca.InserirCInsOrca()

                    ' Like InserirCInsOrca above, this takes no arguments and runs on the same
                    ' gerOrca that PrepararCInsOrcaParaInserir just used.
                    gerOrca.InserirInsumoOrca()

                Case eAcao.enAlterar

                    cInsOrcaInfo = gerOrca.PreencherCInsOrcaInfoAlterar(Empresa, Obra, NumeroOrcamento,
                                               insumo, composicao, quantidade, preco, tipoIns, encargo)

                    resultado = validar.ValidarAlteracoesEmCinsOrca(acao, cInsOrcaInfo.Ins_cio, cInsOrcaInfo.Comp_cio, cInsOrcaInfo.Tipo_cio, cInsOrcaInfo.Encargo_cio, If(Not IsNothing(encargo), encargo.Equals(enEncargo.enSim), False), preco)
                    If Not resultado.Sucesso Then
                        Return resultado.Mensagem
                    End If

                    If Not IsNothing(cInsOrcaInfo) Then
                        'Altera Cinsorca
                        gerOrca.AlterarCInsOrca()

                        gerOrca.AtualizarCInsOrca(Empresa, Obra, NumeroOrcamento, insumo, composicao, preco, tipoIns, encargo)
                    End If

                Case eAcao.enExcluir

                    'Excluir o unidade do insumo do orçamento
                    gerOrca.ExcluirUnidInsumoOrca(Empresa, Obra, NumeroOrcamento, composicao, insumo)

                    'Verificar se o insumo ou a composicao auxiliar já possui vínculo com o planejamento 
                    ExcluirVincCInsOrcaComPlanejamento(Empresa, Obra, NumeroOrcamento, insumo, composicao)

                    ' This row is deleted last, because the planning-link step reads it. The unit
                    ' row and the link are removed first.
                    gerOrca.ExcluirCInsOrcaPorChave(Empresa, Obra, NumeroOrcamento, composicao, insumo)

            End Select

            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub ExcluirVincCInsOrcaComPlanejamento(ByVal empresa As Short, ByVal obra As String, numOrca As Integer, insumo As String, servico As String)
        Dim cInsOrca As New CInsOrca
        Dim gerOrca As New GerOrcamento
        Try

            'Verificar se o serviço possuía vínculo com a planilha de planejamento
            'Caso ele possuisse vínculo, devemos remover o vínculo
            cInsOrca = gerOrca.ConsultarCInsOrca(empresa, obra, NumeroOrcamento, insumo, WhereParameter.Operand.Equal, servico)
            ' Only the current row's Num_cio is unlinked.
            If cInsOrca.RowCount <> 0 Then
                'Remover vínculo com o planejamento
                gerOrca.RemoverVinculoInsumoOrcamentoComInsumoPlanejamento(empresa, obra, numOrca, cInsOrca.Num_cio, True)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

#Region "IDisposable Support"

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' No resources are released here; Dispose only marks the instance, and nothing stops later
        ' calls on it.
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' Visual Basic adiciona este código para implementar corretamente o padrão descartável.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(bDisposing As Boolean).
        Dispose(True)
    End Sub

#End Region

End Class
End Namespace
