' Manages contract execution tracking records (AcompExecContrato) and the service tracking rows
' linked to them. It can copy a record, give a batch of records one shared general code before
' distributing grouped quantities, record a record's link to planning and then save its service
' entry, update and delete records, and list them with descriptions. Reads and writes go either
' through the Repositorio classes or through SQL text built here and run with SqlClientEntity or
' LoadSqlRecordset. Each method wraps its body in Try, and each Catch only rethrows, so callers
' receive the original exception.
Imports System.Text
Imports Talledex.UAU.DAL

Partial Public Class GerAcompExecContrato

    ''' <summary>
    ''' Only the fields assigned below are carried over to the new Acompanhamento; any other
    ''' property of the source, such as Status_aec, keeps whatever value a new Acompanhamento starts
    ''' with.
    ''' </summary>
    Private Function CopiarDadosServicoAcompanhamento(acomp As AcompContrato.Acompanhamento) As AcompContrato.Acompanhamento
        Dim copiaAcomp As New AcompContrato.Acompanhamento
        Try
            copiaAcomp.Empresa_aec = acomp.Empresa_aec
            copiaAcomp.Contrato_aec = acomp.Contrato_aec
            copiaAcomp.Cod_aec = acomp.Cod_aec
            copiaAcomp.Serv_aec = acomp.Serv_aec
            copiaAcomp.CodItem_aec = acomp.CodItem_aec
            copiaAcomp.DescrServico_aec = acomp.DescrServico_aec
            copiaAcomp.DtInicio_aec = acomp.DtInicio_aec
            copiaAcomp.DtFim_aec = acomp.DtFim_aec
            copiaAcomp.QtdeAcomp_aec = acomp.QtdeAcomp_aec
            copiaAcomp.QtdeFaltaAcomp_aec = acomp.QtdeFaltaAcomp_aec
            copiaAcomp.Porc_aec = acomp.Porc_aec
            copiaAcomp.ItemVinculadoPlan_aec = acomp.ItemVinculadoPlan_aec
            copiaAcomp.ProdVincPlan_aec = acomp.ProdVincPlan_aec
            copiaAcomp.ContratoVincPlan_aec = acomp.ContratoVincPlan_aec
            copiaAcomp.SeqVincPlan_aec = acomp.SeqVincPlan_aec
            copiaAcomp.Obs_aec = acomp.Obs_aec
            copiaAcomp.Etapa_aec = acomp.Etapa_aec
            copiaAcomp.Item_aec = acomp.Item_aec
            copiaAcomp.Sequencia_aec = acomp.Sequencia_aec
            copiaAcomp.TipoTotalizacao_aec = acomp.TipoTotalizacao_aec
            copiaAcomp.StatusVincPl_aec = acomp.StatusVincPl_aec
            copiaAcomp.CodGeral_aec = acomp.CodGeral_aec
            copiaAcomp.numeroOrcamento = acomp.numeroOrcamento
            copiaAcomp.itemOrcamento = acomp.itemOrcamento
            copiaAcomp.mesVinculoOrcAcompanhamento = acomp.mesVinculoOrcAcompanhamento
            Return copiaAcomp
        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace;
            ' the same pattern ends every method here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives every item of the list one shared general tracking code and hands each item, together
    ''' with the whole list and the contract's decimal places, to
    ''' AdicionarServicosDistribuicaoQtdeAcompAgrupado, unless the list already holds a saved
    ''' record.
    ''' </summary>
    Private Sub DistribuirQtdeAcompanharAgrupadaParaServicos(acompanhamentos As AcompContrato.Acompanhamentos, _
                                                             casaDecContrato As CasaDecimal, _
                                                             Optional acompServUnid As AcompContrato.AcompanhamentosServicosUnidades = Nothing)

        Dim acomp As AcompContrato.Acompanhamento
        ' Zero means no general code has been fetched yet; it is filled in the second loop and
        ' then reused for the remaining items.
        Dim codigoGeralSessao = 0

        Try
            ' Last index of the list; an empty list gives -1, so neither loop runs and nothing is
            ' written.
            Dim qtdItensProcessamento As Integer = acompanhamentos.ListaAcomp.Count - 1

            ' como a distribuição da qtde é feita pelos serviços, caso já tenha sido feita sai da função.
            For i As Integer = 0 To qtdItensProcessamento
                acomp = (acompanhamentos.ListaAcomp(i))
                ' codigoGeralSessao is still 0 during this loop, so the test reduces to this: the
                ' item has a code above zero and a row with that company, contract and code is
                ' found. A single such item is enough to leave the whole distribution undone.
                If acomp.Cod_aec > 0 AndAlso
                  codigoGeralSessao = 0 AndAlso
                  ConsultarAcompPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec).RowCount > 0 Then

                    Exit Sub
                End If
            Next

            ' caso não haja codigoGeralSessao e não tenha parametros suficientes para encontrar o codigo
            '   faz varredura na lista de acompanhantes para ir agrupando itens para quando houver gravar novo acompanhamento
            '   só faz a chamada de uma função que retornará um proximo codigo sem ter que acertar função ponge comum
            For i As Integer = 0 To qtdItensProcessamento
                acomp = (acompanhamentos.ListaAcomp(i))
                ' The next code is requested with the first item's company and contract. For
                ' example, three items and a returned code of 15 give CodGeral_aec = 15 to all
                ' three; only if the call returned 0 would it be requested again for the next
                ' item.
                If codigoGeralSessao = 0 Then
                    codigoGeralSessao = RetornarProxCodigoAcompGeralExeContratoPorEmpresaContrato(acomp.Empresa_aec, acomp.Contrato_aec)
                End If

                acomp.CodGeral_aec = codigoGeralSessao
                ' The whole list goes along with each item, with 0 as the last argument.
                AdicionarServicosDistribuicaoQtdeAcompAgrupado(acomp, acompanhamentos, casaDecContrato, 0)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Starts from a valid result and changes nothing unless deveGravarVincPl is True. It then
    ''' inserts the planning link row and, when deveGravarAcompVincPl is also True, saves the
    ''' service entry through GravarAcServicoEstruturaComVinculoPlanejamento and returns that call's
    ''' validity.
    ''' </summary>
    Private Function GravarAcompComVinculoPlanejamento(tpAcaoAcomp As Enumeradores.AcaoRegistro,
                                                       tpAcomp As TipoAcompanhamento,
                                                       acomp As AcompContrato.Acompanhamento,
                                                       casaDecGeral As CasaDecimal,
                                                       mes As Date,
                                                       deveGravarAcompVincPl As Boolean,
                                                       deveGravarVincPl As Boolean,
                                                       alterouPorc100 As Boolean,
                                                       numAcs As Integer,
                                                       empresaAtiva As Int16,
                                                       usuarioLogado As String,
                                                       Optional numPerson As Integer = 0,
                                                       Optional qtdAcompUnid As Double = 0,
                                                       Optional retrabalho As Boolean = False) As AcompContrato.ValidadeAcompanhamento

        Dim validade As New AcompContrato.ValidadeAcompanhamento(True, String.Empty, Nothing)
        Dim acompPlInfo As New Repositorio.AcExeContPlInfo

        Try
            If deveGravarVincPl Then
                ' The link row is keyed by the tracking record's company, contract and code, and
                ' points to the planned product, contract, item and service.
                With acompPlInfo
                    .Empresa_AcPl = acomp.Empresa_aec
                    .Contrato_AcPl = acomp.Contrato_aec
                    .CodAec_AcPl = acomp.Cod_aec

                    ' qdo o mês for nothing, tentando gravar, retorna erro, então só adiciona na estrutura se informado
                    '   valor diferente de 0, igual a nada (nothing) e valor da constante mínimo do vb #12:00:00 AM#
                    ' se o plmes for preenchido com zeros esquece o acompanhamento planejado no bd
                    If mes <> Nothing AndAlso
                       mes <> "#12:00:00 AM#" AndAlso
                       mes <> #12/30/1899# Then

                        .PlMes_AcPl = mes
                    End If
                    .Prod_AcPl = acomp.ProdVincPlan_aec
                    .ContratoPl_AcPl = acomp.ContratoVincPlan_aec
                    .Item_AcPl = acomp.ItemVinculadoPlan_aec
                    .Servico_AcPl = acomp.Serv_aec
                    ' The planned sequence is recorded only for structure tracking. Other types
                    ' leave it unset, just as NumPer_AcPl stays unset when numPerson is 0 or less.
                    If tpAcomp = TipoAcompanhamento.Estrutura Then
                        .SequenciaPl_AcPl = acomp.SeqVincPlan_aec
                    End If
                    If numPerson > 0 Then
                        .NumPer_AcPl = numPerson
                    End If

                End With
                ' The link row is inserted before any service entry is saved, and also when
                ' deveGravarAcompVincPl is False; in that case the result stays the initial valid
                ' one.
                Me.InserirAcompExecContratoPlanejado(acompPlInfo)

                ' agora se deve gravar o acompanhamento utilizando o vinculo com o planejamento
                If deveGravarAcompVincPl Then
                    ' Actions other than Inserir and Alterar save no service entry and keep the
                    ' initial valid result.
                    Select Case tpAcaoAcomp
                        Case Enumeradores.AcaoRegistro.Inserir
                            ' A new entry has no previous number, so 0 is passed where the Alterar
                            ' branch passes numAcs.
                            validade = GravarAcServicoEstruturaComVinculoPlanejamento(acomp.Empresa_aec, acomp.Contrato_aec,
                                                                                      acomp.Cod_aec, False, tpAcaoAcomp, 0,
                                                                                      casaDecGeral, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid,
                                                                                      retrabalho, "")

                        Case Enumeradores.AcaoRegistro.Alterar
                            Dim acaoGravAcs As Enumeradores.AcaoRegistro
                            ' para a alteração do acompanhamento, primeiro anula-se o acs antigo quando percentual for 100
                            '   ou seja, o acompanhamento é aumentado, o numAcs foi enviado = 0, ou seja, está sendo
                            '   anulado o acompanhamento anterior, depois grava um novo acs com a nova qtde
                            If Not alterouPorc100 Then
                                acaoGravAcs = Enumeradores.AcaoRegistro.Alterar
                            Else
                                acaoGravAcs = Enumeradores.AcaoRegistro.Inserir
                            End If

                            validade = GravarAcServicoEstruturaComVinculoPlanejamento(acomp.Empresa_aec, acomp.Contrato_aec,
                                                                                                   acomp.Cod_aec, False,
                                                                                                   acaoGravAcs, numAcs,
                                                                                                   casaDecGeral, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid,
                                                                                                   retrabalho, "")

                    End Select
                End If
            End If

            Return validade
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary> Para o contrato e acompanhamento selecionado, atualiza a tabela AcompExecContrato com as informações enviadas.
    ''' </summary> 
    ''' <param name="Info">Informações a serem utilizadas como filtro</param>
    ''' <returns>Retorna True se a atualização foi bem-sucedida </returns>
    Public Function AtualizarAcompContrato(ByVal Info As Repositorio.AcompExecContratoInfo) As Boolean
        Try
            Dim Repos As New Repositorio.AcompExecContrato
            Repos.Alter(Info)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>Atualiza informações no banco de dados sobre acompanhamento.</summary>
    ''' <param name="acomp">Objeto utilizado no processo deste método.</param>
    ''' <remarks>Utilizado nas telas Geração de Acompanhamento de Execução de Contrato, Acompanhamento Contratual.</remarks>
    Public Sub AlterarAcompanhamentoDeExecucaoDeContrato(acomp As AcompContrato.Acompanhamento)
        Dim sql As New StringBuilder
        Dim objDB As New SqlClientEntity

        Try
            sql.Append("UPDATE AcompExecContrato SET ")
            ' Only the date part is written, as yyyy-MM-dd, so any time of day in the record is
            ' dropped.
            sql.Append(" DtInicio_aec = '" & Format(acomp.DtInicio_aec, "yyyy-MM-dd") & "'")
            sql.Append(", DtFim_aec = '" & Format(acomp.DtFim_aec, "yyyy-MM-dd") & "'")
            ' Str always writes a period as the decimal separator, whatever the current culture,
            ' and prefixes a space to non-negative values: 12.5 becomes " 12.5".
            sql.Append(", Qtde_aec = " & Str(acomp.QtdeAcomp_aec))
            ' Decimais em qtdes
            sql.Append(", Porc_aec = " & Str(acomp.Porc_aec))
            ' Single quotes inside the text are doubled so the value stays within its SQL literal:
            ' d'agua becomes d''agua.
            sql.Append(", Obs_aec = '" & Replace(acomp.Obs_aec, "'", "''") & "'")
            sql.Append(", Etapa_aec = '" & Replace(acomp.Etapa_aec, "'", "''") & "'")
            sql.Append(", Status_aec = " & acomp.Status_aec)
            sql.Append(" WHERE Empresa_aec = " & acomp.Empresa_aec)
            sql.Append(" AND Contrato_aec = " & acomp.Contrato_aec)
            sql.Append(" AND Cod_aec = " & acomp.Cod_aec)
            ' Runs as plain command text with no parameters.
            objDB.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the tracking record identified by code, contract and company through the repository.
    ''' </summary>
    Public Function ExcluirAcompContrato(ByVal Cod_aec As Integer, ByVal Contrato_aec As Integer, ByVal Empresa_aec As Int16) As Boolean
        Try
            Dim Repos As New Repositorio.AcompExecContrato
            'O método Delete do repositório, exclui todos os registros dos filhos com relacionamento
            'de filho do acompanhamento
            Repos.Delete(Cod_aec, Contrato_aec, Empresa_aec)


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up service tracking rows that match all eight values at once. When at least one is
    ''' found, it deletes the record returned by GetInfoData; when none matches, nothing is deleted.
    ''' </summary>
    Public Function ExcluirAcServico(empresa As Integer,
                                     obra As String,
                                     itemPl As String,
                                     mes As DateTime,
                                     servico As String,
                                     produto As Integer,
                                     contrato As Integer,
                                     codigoAcompanhamento As Integer) As Boolean

        Dim AcServInfo As New Repositorio.AcServicoInfo
        Try

            Dim acs As New Repositorio.AcServico
            With acs
                acs.Where.Empresa_acs.Value = empresa
                acs.Where.Obra_acs.Value = obra
                acs.Where.Item_acs.Value = itemPl
                acs.Where.Mes_acs.Value = mes
                acs.Where.Serv_acs.Value = servico
                acs.Where.Prod_acs.Value = produto
                acs.Where.Contrato_acs.Value = contrato
                acs.Where.CodAcExeCont_acs.Value = codigoAcompanhamento
                ' "AND" makes every Where value set above a required condition of the same query.
                .Query.Load("AND")
                If .RowCount > 0 Then
                    AcServInfo = .GetInfoData
                    .Delete(AcServInfo)
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarAcompComDescricoes(Optional ByVal shrEmp As Int16 = 0,
                                                Optional ByVal strObr As String = "",
                                                Optional ByVal intCont As Integer = 0,
                                                Optional ByVal strUsr As String = "",
                                                Optional ByVal ctStatus As EnumStatusContrato = EnumStatusContrato.StaAprovado,
                                                Optional ByVal ctSituacao As EnumSituacaoContrato = EnumSituacaoContrato.SitAndamento,
                                                Optional ByVal AcStatus As EnumStatusAcContrato = EnumStatusAcContrato.StaNaoMedido) As UAUADODB.Recordset

        Try
            ' Enum values are concatenated as their numbers. Not-measured tracking is selected as
            ' any status other than 2 rather than as one particular status.
            Dim condStatusContrato As String = IIf(ctStatus = EnumStatusContrato.StaTodos, "", " Status_cont = " & ctStatus)
            Dim condStatusAcompanhamento As String = IIf(AcStatus = EnumStatusAcContrato.StaTodos, "",
                                                         IIf(AcStatus = EnumStatusAcContrato.StaNaoMedido,
                                                             " AND Status_aec <> 2",
                                                             " AND Status_aec = " & AcStatus))
            Dim condSituacao As String = IIf(ctSituacao = EnumSituacaoContrato.SitTodas, "", " AND Situacao_cont = " & ctSituacao)

            ' filtro para tabelas mestras que tenha a tabela ObrUsr no relacionamento
            Dim condUsuario As String = ""
            ' When a user is given, this join keeps only contracts whose work and company appear
            ' in ObrUsr; the condition on the user itself is added further down.
            If strUsr <> "" Then
                condUsuario &= " INNER JOIN ObrUsr ON ObrUsr.obr_uo = Contratos.Obr" _
                                & "a_cont AND ObrUsr.Emp_uo = Contratos.Empresa_cont"
            End If

            Dim condicao As String
            ' Example with the defaults, company 1 and work O1: WHERE Status_cont = n AND
            ' Status_aec <> 2 AND Situacao_cont = m AND Contratos.Empresa_cont = 1 AND
            ' Contratos.Obra_cont = 'O1', where n and m are the enum numbers.
            condicao = condUsuario & " WHERE " & condStatusContrato &
                                   condStatusAcompanhamento &
                                   condSituacao &
                                   IIf(strUsr <> "", " AND ObrUsr.Usr_uo = '" & Replace(strUsr, "'", "''") & "'", "") &
                                   IIf(shrEmp <> 0, " AND Contratos.Empresa_cont = " & shrEmp, "") &
                                   IIf(strObr <> "", " AND Contratos.Obra_cont = '" & Replace(strObr, "'", "''") & "'", "") &
                                   IIf(intCont <> 0, " AND Contratos.Cod_cont = " & intCont, "")
            ' The literals are split mid-name but join back into names such as DtFim_aec and
            ' Empresa_itens. ItensContrato and Contratos are inner joins, so a record needs a
            ' matching contract item and contract. ItensDeEstrutura is a left join, so records
            ' without a structure item still appear, with DescrEst null.
            Dim strSQL As String = "SELECT Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Descr_itens, Sequencia_aec, " &
                                   "CodItem_aec, Desc_cger as DescrEst, Qtde_aec, Porc_aec, DtCriacao_aec, DtInicio_aec, DtFim" &
                                   "_aec, Etapa_aec, Obs_aec, Status_aec FROM AcompExecContrato INNER JOIN ItensContrato ON Em" &
                                   "presa_itens = Empresa_aec AND Contrato_itens = Contrato_aec AND Item_itens = Item_aec LEFT " &
                                   "JOIN ItensDeEstrutura ON CodItem_aec = Codigo_cger INNER JOIN Contratos ON Empresa_aec = Em" &
                                   "presa_cont AND Contrato_aec = Cod_cont" & condicao
            ' Sorting by company, contract, item and sequence keeps each contract's items grouped
            ' and in order.
            strSQL &= " ORDER BY Empresa_aec, Contrato_aec, Item_aec, Sequencia_aec"
            ' The new repository instance serves only to run the statement and return the
            ' recordset.
            Return New Repositorio.AcompExecContrato().LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch
            Throw
        End Try
    End Function


End Class
