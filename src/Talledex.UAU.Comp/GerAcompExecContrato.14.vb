Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB.CommandTypeEnum


Partial Public Class GerAcompExecContrato

#Region "Métodos Públicos"

#Region "Métodos de Pesquisa/Consulta"

    ''' <summary>
    ''' Consulta Acompanhamentos do Orçamento que não possuem vínculo no contrato
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="contrato">Número do contrato</param>
    ''' <param name="codAcomp">Número do acompanhamento</param>
    ''' <returns>Objeto da classe <see cref="AcompExeOrcamento"/>.</returns>
    ''' <history>
    ''' [04/10/2016]     Criado série 11
    ''' </history>
    Private Function ConsultarAcompanhamentoVincOrcamentoSemVinculoNoContrato(
                            ByVal empresa As Short,
                            ByVal contrato As Integer,
                            ByVal codAcomp As Short) As AcompExeOrcamento

        Dim aeOrc As New AcompExeOrcamento()
        Dim query As New System.Text.StringBuilder

        Try

            ' The GROUP BY collapses duplicate rows produced by the joins. Only budget
            ' schedule rows with OrigemOrc_pas NULL or 0 are matched. Obra_icorc and
            ' NumOrca_icorc are aliases whose names must match the fields read in
            ' ExcluirAcompanhamentoOrcamento.
            query.Append(String.Format("SELECT
	                        AcompExeOrcamento.Empresa_AcOrc
                           ,AcompExeOrcamento.CodAcomp_AcOrc
                           ,AcompExeOrcamento.Item_AcOrc
                           ,AcompExeOrcamento.Servico_AcOrc
                           ,AcompExeOrcamento.MesPl_AcOrc
                           ,AcompExecContrato.Qtde_aec
                           ,c.Obra_cont Obra_icorc
                           ,AcompExecContrato.Contrato_aec
                           ,AcompExecContrato.Item_aec
                           ,AcompExeOrcamento.NumOrca_AcOrc NumOrca_icorc
                           ,PlanilhaAcServico.Num_pas
                        FROM AcompExeOrcamento WITH (NOLOCK)
                        INNER JOIN Contratos c
	                        ON c.Empresa_cont = AcompExeOrcamento.Empresa_AcOrc
		                        AND c.Cod_cont = AcompExeOrcamento.Contrato_AcOrc
                        INNER JOIN AcompExecContrato WITH (NOLOCK)
	                        ON AcompExeOrcamento.Empresa_AcOrc = AcompExecContrato.Empresa_aec
		                        AND AcompExeOrcamento.Contrato_AcOrc = AcompExecContrato.Contrato_aec
		                        AND AcompExeOrcamento.CodAcomp_AcOrc = AcompExecContrato.Cod_aec
                        INNER JOIN ItensContrato WITH (NOLOCK)
	                        ON AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens
		                        AND AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens
		                        AND AcompExecContrato.Item_aec = ItensContrato.Item_itens
                        INNER JOIN PlanilhaAcServico WITH (NOLOCK)
	                        ON AcompExeOrcamento.Empresa_AcOrc = PlanilhaAcServico.Empresa_pas
		                        AND c.Obra_cont = PlanilhaAcServico.Obra_pas
		                        AND AcompExeOrcamento.NumOrca_AcOrc = PlanilhaAcServico.NumOrca_pas
		                        AND AcompExeOrcamento.Servico_AcOrc = PlanilhaAcServico.Serv_pas
		                        AND AcompExeOrcamento.Item_AcOrc = PlanilhaAcServico.Item_pas
		                        AND AcompExeOrcamento.NumPas_AcOrc = PlanilhaAcServico.Num_pas
		                        AND ISNULL(PlanilhaAcServico.OrigemOrc_pas, 0) = 0
                        WHERE Empresa_AcOrc = {0}
                         AND Contrato_AcOrc = {1} 
                         AND CodAcomp_AcOrc = {2}
                        GROUP BY Empresa_AcOrc
		                        ,Contrato_aec
		                        ,CodAcomp_AcOrc
		                        ,Servico_AcOrc
		                        ,Item_AcOrc
		                        ,MesPl_AcOrc
		                        ,Qtde_aec
		                        ,c.Obra_cont
		                        ,Item_aec
		                        ,AcompExeOrcamento.NumOrca_AcOrc
		                        ,Num_pas  ", empresa, contrato, codAcomp))

            aeOrc.loadDefaultView(query.ToString)

            Return aeOrc

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub ExcluirAcompanhamentoOrcamento(codigoEmpresa As Short, numeroContrato As Integer,
                                              codigoAcomp As Integer)

        Dim acompExecOrc As New AcompExeOrcamento

        Try

            acompExecOrc = ConsultarAcompanhamentoVincOrcamento(codigoEmpresa, numeroContrato, codigoAcomp)

            ' The query without a contract link is used only when the linked lookup returns no
            ' rows.
            If acompExecOrc.RowCount = 0 Then
                acompExecOrc = ConsultarAcompanhamentoVincOrcamentoSemVinculoNoContrato(codigoEmpresa, numeroContrato, codigoAcomp)
            End If

            ' When neither lookup finds a row, the method returns without deleting anything.
            If acompExecOrc.RowCount = 0 Then Exit Sub

            With acompExecOrc.DefaultView

                If Not .EOF Then
                    ' Concatenating "" turns a NULL MesPl_AcOrc into an empty string, so a row
                    ' without a month skips the delete instead of failing in CDate.
                    If Not (.Fields("MesPl_AcOrc").Value & "").Equals("") Then
                        ExcluirPlanilhaAcServico(.Fields("Empresa_AcOrc").Value,
                                                 .Fields("Obra_icorc").Value,
                                                 .Fields("NumOrca_icorc").Value,
                                                 .Fields("Item_AcOrc").Value,
                                                 .Fields("Servico_AcOrc").Value,
                                                 CDate(.Fields("MesPl_AcOrc").Value).ToString("MM/dd/yyyy"),
                                                 .Fields("Num_pas").Value)
                    End If
                    .MoveNext()
                End If

            End With


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Rows are deleted only when they match the full key, including period and Num_pas. Text
    ''' values have single quotes doubled so that a quote inside a value does not end the SQL
    ''' literal.
    ''' </summary>
    Private Sub ExcluirPlanilhaAcServico(
                                        ByVal Empresa As Short,
                                        ByVal Obra As String,
                                        ByVal NumOrcamento As Integer,
                                        ByVal Item As String,
                                        ByVal Servico As String,
                                        ByVal Periodo As String,
                                        ByVal NumeroAcOrc As Integer)

        Dim pas As New SqlClientEntity

        Try

            With pas

                Dim par = String.Format("DELETE FROM PlanilhaAcServico 
                            WHERE Empresa_pas = {0} 
                            AND Obra_pas = '{1}' 
                            AND NumOrca_pas = {2}
                            AND Item_pas = '{3}' 
                            AND Serv_pas = '{4}'
                            AND Periodo_pas = '{5}'
                            AND Num_pas = {6}", Empresa, Replace(Obra, "'", "''"), NumOrcamento, Replace(Item, "'", "''"),
                                        Replace(Servico, "'", "''"), Replace(Periodo, "'", "''"), NumeroAcOrc)

                .ExecuteSql(par)

            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function ConsultarPlanilhaCronogramaOrcaPorChave(ByVal Empresa As Short, ByVal Item As String,
                                                                  ByVal NumeroOrcamento As Integer,
                                                                  ByVal Obra As String,
                                                                  ByVal Periodo As String, ByVal Servico As String) _
                                                                  As PlanilhaCronograma

        Dim pla As New PlanilhaCronograma

        Try

            With pla

                ' The key is passed as Empresa, Item, NumeroOrcamento, Obra, Periodo, Servico,
                ' which is not this method's parameter order.
                .LoadByPrimaryKey(Empresa, Item, NumeroOrcamento, Obra, Periodo, Servico)

                Return pla

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o número do próximo acompanhamento do serviço do orçamento
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Obra">Obra</param>
    ''' <param name="Orcamento">Número do Orçamento</param>
    ''' <param name="Servico">Código do Serviço</param>
    ''' <param name="Item">Código do Item</param>
    ''' <param name="Periodo">Período</param>
    ''' <returns>Próximo número de acompanhamento do serviço</returns>
    ''' <history>
    ''' 26/11/2013      Criado PTS 980
    ''' 05/02/2014      Opção de retorno do percentual de estágios PTS: 3627
    ''' </history>
    Public Function RetornarProximoNumeroAcompanhamentoServicoOrc(ByVal Empresa As Short,
                                                      ByVal Obra As String, ByVal Orcamento As Integer,
                                                      ByVal Servico As String, ByVal Item As String,
                                                      ByVal Periodo As String) As Integer

        Dim pl As New PlanilhaAcServico

        Try

            With pl

                ' The next number is one above the highest existing number for the same
                ' company, site, budget, service, item and period. With no rows the result is
                ' 1. Gaps are not reused: existing numbers 1, 2 and 5 give 6.
                .Query.AddResultColumn("ISNULL(MAX(Num_pas), 0) + 1", "Num_pas")
                .Where.Empresa_pas.Value = Empresa
                .Where.Obra_pas.Value = Obra
                .Where.NumOrca_pas.Value = Orcamento
                .Where.Serv_pas.Value = Servico
                .Where.Item_pas.Value = Item
                .Where.Periodo_pas.Value = Periodo

                .Query.Load()

                Return CInt(.GetColumn("Num_pas"))

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verificar se alguém alterou quantidade aceita no acompanhamento enquanto o usuário editava o item
    ''' </summary>
    ''' <param name="empresa">Empresa do contrato</param>
    ''' <param name="contrato">Número do contrato</param>
    ''' <param name="acompanhamento">Número do acompanhamento</param>
    ''' <param name="servico">Serviço</param>
    ''' <param name="item">Item</param>
    ''' <param name="qtde">Quantidade anterior</param>
    ''' <returns>Verdadeiro/Falso</returns>
    ''' <history>
    ''' [08/03/2013] [PTS.58] - CRIADO
    ''' </history>
    Public Function ValidarQuantidadeAlteradaAcomp(ByVal empresa As Short, ByVal contrato As Integer, ByVal acompanhamento As Integer, ByVal servico As String, ByVal item As Integer, ByVal qtde As Double) As Boolean

        Dim aec As New AcompExecContrato

        Try
            Dim retorno As Boolean = False

            ' The result is True only when the record exists and its stored quantity differs
            ' from qtde. A missing record returns False. The Double values are compared
            ' exactly, with no tolerance.
            aec = ConsultarAcompanhamento(empresa, contrato, acompanhamento, servico, item)

            If aec.RowCount > 0 AndAlso aec.Qtde_aec <> qtde Then
                retorno = True
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida se o acompanhamento não ficou com uma quantidade maior em itens de estrutura que a quantidade do item  no contrato
    ''' </summary>
    ''' <param name="empresa">Empresa do contrato</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <returns>Retorna um objeto de resultado com o sucesso do processo e a menagem de erro da validação quando a quantidade acompanhada no item de estrutura for maior que a quantidade do item de contrato</returns>
    ''' <history>
    ''' 27/09/2012     PT 55 - Criado
    ''' </history>
    Private Function ValidarQtdeAcompanhadaItemDeEstrutura(ByVal empresa As Short, ByVal contrato As Integer) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim strSQL As String
        Dim contratos As New Contratos

        Dim sb As New System.Text.StringBuilder

        Try

            ' Only structure rows with tipo_est = 1 are checked. The left join keeps
            ' structures with no tracking; their summed quantity is NULL, so the outer
            ' comparison excludes them. A tolerance of 0.01 applies: with a structure quantity
            ' of 10, a tracked total of 10.005 passes and 10.02 is reported.
            strSQL = String.Format("select * 
                        from (
	                        select ec.Empresa_est, ec.Contrato_est, ec.Qtde_est, ec.CodItem_est, ec.Sequencia_est, aec.Sequencia_aec,  ec.Item_est,  sum(aec.Qtde_aec) Qtde_aec, min(aec.Status_aec) Status_aec
	                        from EstruturaContrato ec 
	                        left join AcompExecContrato aec on ec.Empresa_est  = aec.Empresa_aec and ec.Contrato_est  = aec.Contrato_aec and ec.Item_est  = aec.Item_aec and ec.Sequencia_est = aec.Sequencia_aec 
	                        where ec.Empresa_est = '{0}'
	                        and ec.Contrato_est  = '{1}'
	                        and ec.tipo_est = 1
	                        group by ec.Empresa_est, ec.Contrato_est, ec.Qtde_est, ec.CodItem_est, ec.Sequencia_est, aec.Sequencia_aec , ec.Item_est
                        ) est
                        where est.qtde_est < est.qtde_aec - 0.01", empresa, contrato)


            contratos.loadDefaultView(strSQL)

            With contratos.DefaultView
                While Not .EOF

                    ' Each offending structure adds five lines to the message.
                    sb.AppendLine(String.Format("Código do item do contrato: {0}", .Fields("Item_est").Value))
                    sb.AppendLine(String.Format("Código do item da estrutura: {0}", .Fields("CodItem_est").Value))
                    sb.AppendLine(String.Format("Sequência do item da estrutura : {0}", .Fields("Sequencia_est").Value))
                    ' Str always uses a period as the decimal separator and prefixes
                    ' non-negative numbers with a space, whatever the culture.
                    sb.AppendLine(String.Format("Quantidade da estrutura no item do contrato : {0}", Str(.Fields("Qtde_est").Value)))
                    sb.AppendLine(String.Format("Quantidade acompanhada da estrutura: {0}", Str(.Fields("Qtde_aec").Value)))

                    .MoveNext()

                End While
            End With

            If Not String.IsNullOrEmpty(sb.ToString()) Then
                retorno.Mensagem = "Existem estruturas que ficaram com a quantidade acompanhada superior a quantidade no item do contrato:"
                retorno.Mensagem = " "
                retorno.Mensagem = sb.ToString()
            End If

            ' Success is derived from the message text, so any non-blank Mensagem marks the
            ' validation as failed.
            retorno.Sucesso = retorno.Mensagem.Trim = ""

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida se o acompanhamento não ficou com uma quantidade maior no item do contrato que a quantidade do mesmo item no contrato
    ''' </summary>
    ''' <param name="empresa">Empresa do contrato</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <returns>Retorna um objeto de resultado com o sucesso do processo e a menagem de erro da validação quando a quantidade acompanhada em um item do contrato for maior que a quantidade deste no contrato</returns>
    ''' <history>
    ''' 27/09/2012     PT 55 - Criado
    ''' </history>
    Private Function ValidarQtdeAcompanhadaItemDeContrato(ByVal empresa As Short, ByVal contrato As Integer) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim strSQL As String
        Dim contratos As New Contratos

        Dim sb As New System.Text.StringBuilder

        Try

            ' Every item of the contract is compared, with the same 0.01 tolerance as the
            ' structure check. Items without tracking sum to NULL and are never reported.
            strSQL = String.Format("select * 
                        from (
	                        select ic.empresa_itens, ic.contrato_itens, ic.Qtde_itens, ic.item_itens, sum(aec.Qtde_aec) Qtde_aec
	                        from ItensContrato ic 
	                        left join AcompExecContrato aec on ic.empresa_itens  = aec.Empresa_aec and ic.contrato_itens = aec.Contrato_aec and ic.item_itens = aec.Item_aec 
	                        where ic.empresa_itens = {0}
	                        and ic.contrato_itens  = {1}
	                        group by ic.empresa_itens, ic.contrato_itens, ic.Qtde_itens, ic.item_itens
                        ) est
                        where est.Qtde_itens < est.qtde_aec - 0.01", empresa, contrato)

            contratos.loadDefaultView(strSQL)

            With contratos.DefaultView
                While Not .EOF

                    sb.AppendLine(String.Format("Código do item do contrato: {0}", .Fields("item_itens").Value))
                    sb.AppendLine(String.Format("Quantidade do item do contrato : {0}", Str(.Fields("Qtde_itens").Value)))
                    sb.AppendLine(String.Format("Quantidade acompanhada do item: {0}", Str(.Fields("Qtde_aec").Value)))

                    .MoveNext()

                End While
            End With

            If Not String.IsNullOrEmpty(sb.ToString()) Then
                retorno.Mensagem = "Existem estruturas que ficaram com a quantidade acompanhada superior a quantidade no item do contrato:"
                retorno.Mensagem = " "
                retorno.Mensagem = sb.ToString()
            End If

            retorno.Sucesso = retorno.Mensagem.Trim = ""

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida se o acompanhamento não ficou com uma quantidade maior no item do contrato que a quantidade do mesmo item no contrato
    ''' </summary>
    ''' <param name="empresa">Empresa do contrato</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <returns>Retorna um objeto de resultado com o sucesso do processo e a menagem de erro da validação quando a quantidade acompanhada em um item do contrato for maior que a quantidade deste no contrato</returns>
    ''' <history>
    ''' 27/09/2012     PT 55 - Criado
    ''' </history>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ValidarQtdeAcompanhadaContrato(ByVal empresa As Short, ByVal contrato As Integer) _
                                                   As ResultadoExecucao

        Dim retorno As New ResultadoExecucao

        Try

            ' The structure check runs first. When it fails, the contract-item check is
            ' skipped, so only one set of messages is returned.
            retorno = ValidarQtdeAcompanhadaItemDeEstrutura(empresa, contrato)
            If Not retorno.Sucesso Then Return retorno

            retorno = ValidarQtdeAcompanhadaItemDeContrato(empresa, contrato)
            If Not retorno.Sucesso Then Return retorno

            ' Success is recomputed from the contract-item result's message.
            retorno.Sucesso = retorno.Mensagem.Trim = ""

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Realiza as primeiras validações da consistência do vínculo de material entre itens, de um item de serviço
    ''' </summary>
    ''' <param name="acompanhamento">Acompanhamento do item de serviço</param>
    ''' <param name="boletimMedicao">Dados sobre o contrato</param>
    ''' <returns>Retorna se itens devem ser validados ou não</returns>
    ''' <history>
    ''' 16/02/2007 Criado PT48
    ''' [31/12/2012] PT 48 - Alterado
    ''' [03/01/2013] PT 48 - Adicionados parametros para manipulação incremental
    ''' </history>
    Public Function iniciarValidacaoVinculoEntreItens(acompanhamento As Talledex.UAU.Comp.AcompContrato.Acompanhamento,
                                                      ByRef boletimMedicao As BoletimMedicao) As Boolean
        ' Return Nothing in this Boolean function yields False. The result is False when the
        ' item has TipoServMat_Itens = 1, when the contract has no linked items, or when this
        ' item is not the service side of any link. Only a True result replaces the caller's
        ' boletimMedicao.
        Dim gerContratos As New GerContratos
        Dim casasDecimais As New CasaDecimal
        Dim formatar As New FormatarUtil

        Try

            'Verificar tipo do item do acompanhamento
            Dim itemContrato As Talledex.UAU.Repositorio.ItensContratoInfo =
                gerContratos.ConsultarItensContratoPorChave(acompanhamento.Empresa_aec,
                                                            acompanhamento.Contrato_aec,
                                                            acompanhamento.Item_aec) _
                                .GetToItem(Of Repositorio.ItensContratoInfo)()

            'Verificar se é um item de acompanhamento
            If itemContrato.TipoServMat_Itens = 1 Then
                Return Nothing
            End If

            'Itens de Contrato vinculados na base
            Dim itensVinculo As List(Of Repositorio.ItensContratoVinculoInfo) =
                gerContratos.ConsultarItensContratoVinculoPorContrato(acompanhamento.Empresa_aec, acompanhamento.Contrato_aec).GetToList(Of Repositorio.ItensContratoVinculoInfo)()

            'Se a lista de itens vinculados estiver vazio, então, retornar, pois não é necessário fazer a validação
            If itensVinculo.Count = 0 Then Return Nothing

            Dim listaVinculo = (From c1 In itensVinculo
                                Where c1.ItemServ_icv = acompanhamento.Item_aec
                                Select c1).ToList

            'Caso o item do contrato não esteja na lista de itens vinculados, retornar nothing
            If Not listaVinculo.Count > 0 Then Return Nothing

            'Inicializar demais listas da classe BoletimMedicao
            boletimMedicao = New BoletimMedicao
            boletimMedicao.InicializarListas()
            boletimMedicao.InicializarListaItensNaoAplicados()
            boletimMedicao.InicializarListaMateriaisAcompanhadosNaoMedidos(acompanhamento.Empresa_aec,
                                                                           acompanhamento.Contrato_aec)

            boletimMedicao.MontarListaItensServico(acompanhamento.Empresa_aec,
                                                   acompanhamento.Contrato_aec,
                                                   acompanhamento.Item_aec, acompanhamento.Serv_aec,
                                                   itemContrato.Descr_itens,
                                                   acompanhamento.QtdeAcomp_aec,
                                                   0)

            Return True
        Catch
            Throw

        End Try
    End Function


    ''' <summary>
    ''' This method expects boletimMedicao to be non-Nothing, normally prepared by
    ''' iniciarValidacaoVinculoEntreItens. When its service list is empty, material is not
    ''' checked and the result is success.
    ''' </summary>
    Public Function ValidarVinculoEntreItens(acompanhamento As Talledex.UAU.Comp.AcompContrato.Acompanhamento, aplicacaoMaterial As Dictionary(Of Integer, Double),
                                             ByRef boletimMedicao As BoletimMedicao) As ResultadoExecucao
        Dim gerContratos As New GerContratos
        Dim resultado As New ResultadoExecucao
        Dim itensVinculados As New List(Of ItensVinculadosContrato)
        Dim somaQtdeAplicadas As Double
        Dim casasDecimais As New CasaDecimal
        Dim qtdeMascara As String, precoMascara As String
        Dim formatar As New FormatarUtil

        Try

            casasDecimais = gerContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Contrato, acompanhamento.Empresa_aec,
                                                                      acompanhamento.Contrato_aec)

            qtdeMascara = formatar.FormatarCasasDecQuantidade(casasDecimais.Qtde)
            precoMascara = formatar.FormatarCasasDecQuantidade(casasDecimais.Preco)

            'Caso existam itens de serviço com vínculo de material, validar o material aplicado
            If boletimMedicao.CountListaItensServico > 0 Then

                ' aplicacaoMaterial maps a material item number to the quantity applied to it.
                ' At least one entry is required once linked service items exist.
                If IsNothing(aplicacaoMaterial) OrElse aplicacaoMaterial.Count = 0 Then
                    resultado.AddMensagem("Para acompanhar item de serviço com vínculo de material, deve ser informado o item de material vinculado e a quantidade aplicada.")
                    Return resultado
                End If

                'Montar dados dos materiais vinculados
                boletimMedicao.MontarDadosVinculoItensMaterial(acompanhamento.Empresa_aec, acompanhamento.Contrato_aec)
                'Calcular saldo dos materiais vinculados
                boletimMedicao.CalcularSaldoItensMatVinculado()
                'Retirar itens de serviço e material que estão com saldo zerado. Deverá ficar na lista apenas itens que realmente possam ser aplicados.
                boletimMedicao.RetirarItensListaComSaldoZerado()

                If boletimMedicao.CountListaItensServico > 0 AndAlso
                   boletimMedicao.CountListaItensMaterial > 0 Then
                    'Adicionar material a alista de itens de material vinculados ao serviço
                    itensVinculados.AddRange(boletimMedicao.RetornarMaterial(acompanhamento.Item_aec))

                    'Se não foi encontrado nenhum item de material vinculado ao serviço, retornar sucesso
                    If itensVinculados.Count = 0 Then
                        resultado.Sucesso = True
                        Return resultado
                    End If

                    'Capturar a soma das quantidades aplicadas na lista de itens de serviço
                    'e na lista de itens aplicados no acompanhamento
                    somaQtdeAplicadas = itensVinculados.Sum(Function(x) x.qtdeAplic) +
                                        aplicacaoMaterial.Sum(Function(x) x.Value)

                    'Validar quantidade de material aplicado
                    For Each quantidadeAplicada In aplicacaoMaterial
                        'Capturar o item de material da vez
                        Dim itemMaterial As ItensVinculadosContrato = itensVinculados.Where(
                            Function(mat) mat.item = quantidadeAplicada.Key).FirstOrDefault()

                        'Verificar se é algum item vinculado ao serviço acompanhado
                        If itemMaterial Is Nothing Then
                            resultado.AddMensagem("O item de material informado para aplicação da quantidade não possui saldo para aplicação ou não está vínculado ao item de serviço informado.")
                            resultado.AddMensagem(String.Format("Item de material: {0}", quantidadeAplicada.Key))
                            resultado.AddMensagem(" ")

                            'Verificar se quantidade aplicada é maior que o saldo do item de material
                        ElseIf aplicacaoMaterial(itemMaterial.item) > itemMaterial.saldo Then
                            resultado.AddMensagem("A quantidade aplicada não pode ser maior que o saldo do item de material.")
                            resultado.AddMensagem(String.Format("Item de material: {0}", itemMaterial.item))
                            resultado.AddMensagem(String.Format("Quantidade aplicada: {0}", aplicacaoMaterial(itemMaterial.item)))
                            resultado.AddMensagem(String.Format("Saldo do item de material: {0}", Strings.Format(itemMaterial.saldo, precoMascara)))
                            resultado.AddMensagem(" ")

                            'Verificar se a quantidade aplicada somada é maior que a quantidade acompanhada
                        ElseIf somaQtdeAplicadas > acompanhamento.QtdeAcomp_aec Then
                            resultado.AddMensagem("A quantidade total aplicada nos itens de material não pode ser maior que a quantidade acompanhada do item de serviço.")
                            resultado.AddMensagem(String.Format("Quantidade total aplicada: {0}", Strings.Format(somaQtdeAplicadas, qtdeMascara)))
                            resultado.AddMensagem(String.Format("Quantidade acompanhada do item de serviço: {0}", Strings.Format(acompanhamento.QtdeAcomp_aec, qtdeMascara)))
                            resultado.AddMensagem(" ")

                            'Aplicar Material
                        Else
                            ' Material is applied one item at a time inside the loop. When a
                            ' later item fails, the earlier items are already updated in
                            ' boletimMedicao even though the method returns errors.
                            boletimMedicao.AtualizarQtdeAplicMaterial(itemMaterial.numIcv, aplicacaoMaterial(itemMaterial.item))

                        End If
                    Next

                    'Verificar se existem erros após validações dos itens de material
                    If resultado.Mensagem.Length > 0 Then
                        Return resultado
                    End If

                    'Verificar próximas validações do boletim de médição
                    resultado = boletimMedicao.ValidarConsistenciaValorAplicado()
                    If Not resultado.Sucesso Then Return resultado

                    'Adicionar serviço na lista de itens acompanhados
                    boletimMedicao.AdicionarListaItensAcompanhados(acompanhamento.Item_aec, acompanhamento.Cod_aec, BoletimMedicao.TipoItemContrato.Servico)

                    'Caso seja o serviço a ser acompanhado, então, retornar para tela de acompanhamento os itens encontrados, pois é necessário
                    'saber quais itens não estão sendo aplicados

                    'Inicializar listas necessárias antes de retornar itens não aplicados
                    boletimMedicao.InicializarListaItensNaoAplicados()

                    'Identificar itens não aplicados e trazer para tela de acompanhamento
                    boletimMedicao.IdentificarItensNaoAplicado(True)

                    'Persistir informações de quantidade de material vinculados a serviço acompanhado
                    boletimMedicao.PersistirDadosItensContratoVinculoAcomp()

                    'Validar também se saldo acompanhado é maior que saldo de serviço no item do contrato
                    If Not boletimMedicao.ValidarQtdeAplicadaServico Then
                        resultado.Sucesso = True
                        Return resultado
                    End If

                    Return resultado
                Else
                    ' Service items remained but every linked material had zero balance or was
                    ' missing, so the tracking cannot be recorded.
                    resultado.AddMensagem("Não será possível gravar os acompanhamentos de contrato, pois existem itens de serviço com itens de material vinculado. Portanto, os itens de material deve ter acompanhamento para realizar o apontamento das quantidades do mesmo.")
                    Return resultado
                End If

            End If

            ' Reached when no service item with a material link is involved.
            resultado.Sucesso = True
            Return resultado

        Catch
            Throw
        End Try

    End Function

    Public Function ValidarDivergenciaItensContratoVsAcompanhamento(ByVal empresa As Short, ByVal contrato As Integer, itemContrato As Integer, codigoEstrutura As String) As ResultadoExecucao

        Dim gerContratos As New GerContratos
        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True
            Dim existeEstruturaNoItemDoContrato As Boolean = gerContratos.VerificarEstruturaItemContrato(empresa, contrato, itemContrato)
            Dim estrutura As String = Trim(codigoEstrutura)

            ' The check fails when exactly one side has a structure. A code that is blank or
            ' "0" after trimming counts as no structure. So "0" against an item that has a
            ' structure is divergent, and "12" against an item without one is divergent too.
            If (estrutura <> "" AndAlso estrutura <> "0") Xor existeEstruturaNoItemDoContrato Then
                resultado.Mensagem = "É necessário recarregar os itens para o acompanhamento, pois eles estão divergentes do definido no contrato."
                resultado.Sucesso = False
            End If

            Return resultado

        Catch
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
