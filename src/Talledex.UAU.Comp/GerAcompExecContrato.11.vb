' Records progress of contracted services in the obra planning tables, either from a filled
' AcompanhamentoServico or from the execution-contract progress records linked to the planning.
' GravarAcServicoEstruturaComVinculoPlanejamento loads the linked rows through
' ConsultarAcompExeContratoVinculadoAoPlanejamento, turns each row into an AcompanhamentoServico
' and passes it to GravarAcServicoEstrutura, stopping at the first invalid result.
' GravarAcServicoEstrutura checks the user's permission and the quantity, then inserts or updates
' the AcServico row, the structure row when progress is by structure, and an optional task link.
' Every method rethrows exceptions unchanged, so failures reach the caller.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio.MensagemPadrao
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra.Uteis
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.Contratos
Imports Talledex.UAU.Repositorio.GestaoArmazenamentos
Imports Talledex.UAU.Infra.WcfHelpers

Partial Public Class GerAcompExecContrato

    ''' <summary>
    ''' Returns AcompValido False with a message when the permission or quantity check fails; on
    ''' insert, ValorRetorno holds the generated number. Steps run in a fixed order: permission,
    ''' quantity, building both records, writing them, then the task link, so nothing is written
    ''' when an earlier check fails.
    ''' </summary>
    Public Function GravarAcServicoEstrutura(ByVal tpAcao As Enumeradores.AcaoRegistro, _
                                       ByVal tpAcomp As TipoAcompanhamento, _
                                       ByVal acompServ As AcompContrato.AcompanhamentoServico, _
                                       ByVal numAcompAlterado As Integer, _
                                       ByVal origemFechamentoMes As Boolean, _
                                       ByVal validaQtde As Boolean,
                                       ByVal casaDec As CasaDecimal,
                                       ByVal empresaAtiva As Short,
                                       ByVal usuarioLogado As String,
                                       Optional ByVal numPerson As Integer = 0,
                                       Optional ByVal qtdAcompUnid As Double = 0) As UAU.Comp.AcompContrato.ValidadeAcompanhamento

        ' Starts as valid with an empty message; when validaQtde is True it is replaced by the
        ' result of QtdeAcompanharValida, which is then what gets returned and what the task link
        ' later reads ValorRetorno from.
        Dim valido As New UAU.Comp.AcompContrato.ValidadeAcompanhamento(True, String.Empty, Nothing)
        Dim rPer As New Seguranca.ValidadePermissao
        Dim rAcServNew As New AcServicoInfo
        Dim rtarefaAcServFuncNew As New TarefaAcServicoFuncInfo
        Dim rAcestNew As New AcServicoEstrutInfo
        Dim acaoPermissao As EnumPermissaoUAU
        Dim situacao As String = String.Empty
        Try
            acompServ.QtdeAcomp = Dec(acompServ.QtdeAcomp)
            Dim qtdAcompana As Double

            ' qtdAcompana is the quantity validated and, for per-person updates, written: with
            ' numPerson above zero it comes from qtdAcompUnid, otherwise from acompServ.QtdeAcomp.
            If numPerson > 0 Then
                qtdAcompana = Dec(qtdAcompUnid)
            Else
                qtdAcompana = acompServ.QtdeAcomp
            End If

            ' The month-closing flow skips the permission check; the planning-link wrapper always
            ' passes False, so its calls are checked.
            If Not origemFechamentoMes Then

                Using rPermissoes As New GerPermissoes

                    ' Only Inserir and Alterar are mapped; any other action leaves acaoPermissao
                    ' at the enum's default value when permission is queried.
                    Select Case tpAcao
                        Case Enumeradores.AcaoRegistro.Inserir
                            acaoPermissao = EnumPermissaoUAU.Inclusao
                        Case Enumeradores.AcaoRegistro.Alterar
                            acaoPermissao = EnumPermissaoUAU.Alteracao
                    End Select
                    ' Permission is checked against routine "OBACSERV" for the obra of the
                    ' progress in the active company, not in acompServ.Empresa.
                    rPer = rPermissoes.UsuarioPossuiPermissao(usuarioLogado, empresaAtiva, acompServ.Obra, "OBACSERV", acaoPermissao)

                    ' On denial the method returns at once with ValorRetorno 0, before any
                    ' quantity check or write.
                    If Not rPer.TemPermissao Then
                        valido.MensValidacao = rPer.MensValidacao
                        valido.AcompValido = False
                        valido.ValorRetorno = 0
                        Return valido
                    End If
                End Using
            End If

            ' A failed quantity check returns its own result unchanged and writes nothing;
            ' numPerson is forwarded so per-person quantities are validated.
            If validaQtde Then
                valido = QtdeAcompanharValida(acompServ.Empresa, acompServ.Obra, acompServ.Mes, acompServ.Produto, acompServ.Contrato, acompServ.Item,
                                            acompServ.Servico, qtdAcompana, tpAcomp, acompServ.Sequencia, numAcompAlterado, casaDec, numPerson, False)
                If Not valido.AcompValido Then Return valido
            End If

            With rAcServNew
                .Empresa_acs = acompServ.Empresa
                .Obra_acs = acompServ.Obra
                .Item_acs = acompServ.Item
                .Mes_acs = acompServ.Mes
                .Prod_acs = acompServ.Produto
                .Contrato_acs = acompServ.Contrato
                .Serv_acs = acompServ.Servico
                ' Optional links (contract service, execution-contract progress, production lot,
                ' person) are set only when positive; otherwise the fields keep the new object's
                ' defaults. ContratoServ and CodAcompExeContrato go to both records so the two
                ' rows carry the same link.
                If acompServ.ContratoServ > 0 Then
                    .ContratoServ_acs = acompServ.ContratoServ
                    rAcestNew.ContratoServ_acest = acompServ.ContratoServ
                End If
                If acompServ.CodAcompExeContrato > 0 Then
                    .CodAcExeCont_acs = acompServ.CodAcompExeContrato
                    rAcestNew.CodAcExeCont_acest = acompServ.CodAcompExeContrato
                End If
                .Data_acs = Date.Today
                .Quem_acs = usuarioLogado
                If acompServ.NumLoteProd > 0 Then
                    .NumLotProd_acs = acompServ.NumLoteProd
                End If
                ' Formatting with "N6" and parsing back rounds to six decimals in the current
                ' culture, e.g. 2.1234567 becomes "2.123457" and then 2.123457. Decimal.Parse
                ' accepts the group separators N6 adds for large values.
                .Qtde_acs = Decimal.Parse(Format(acompServ.QtdeAcomp, "N6"))
                If acompServ.NumPerson > 0 Then
                    .NumPer_acs = acompServ.NumPerson
                End If
                ' A positive qtdAcompUnid overrides the quantity stored in AcServico even when
                ' numPerson is zero, whereas the structure row below always takes
                ' acompServ.QtdeAcomp.
                If qtdAcompUnid > 0 Then
                    .Qtde_acs = Decimal.Parse(Format(qtdAcompUnid, "N6"))
                End If
                If acompServ.Retrabalho Then
                    .Retrabalho_acs = True
                Else
                    .Retrabalho_acs = False
                End If
                .CodExternoInteg_acs = acompServ.CodExternoIntegracao
            End With

            ' The structure record repeats the key fields of AcServico plus the planning
            ' Sequencia; its NumAcs_acest is filled only in the insert or alter branch below.
            With rAcestNew
                .Empresa_acest = acompServ.Empresa
                .Obra_acest = acompServ.Obra
                .Item_acest = acompServ.Item
                .Mes_acest = acompServ.Mes
                .Prod_acest = acompServ.Produto
                .Contrato_acest = acompServ.Contrato
                .Serv_acest = acompServ.Servico
                .Sequencia_acest = acompServ.Sequencia
                .Qtde_acest = Decimal.Parse(Format(acompServ.QtdeAcomp, "N6"))

                ' Task number and task sequence are set only when present, so an empty
                ' SequenciaTar leaves the field unset.
                If acompServ.NumTar > 0 Then
                    rAcestNew.NumTar_acest = acompServ.NumTar
                End If
                If Not String.IsNullOrEmpty(acompServ.SequenciaTar) Then
                    .SequenciaTar_acest = acompServ.SequenciaTar
                End If
                .CodExternoInteg_acest = acompServ.CodExternoIntegracao
            End With

            Select Case tpAcao
                Case Enumeradores.AcaoRegistro.Inserir
                    ' With Inserir, a positive NumAcompServ means the service row already exists,
                    ' so nothing is inserted here and only the task link below may be written.
                    If acompServ.NumAcompServ <= 0 Then
                        Using rNumControl As New GerNumControl
                            ' The number comes from a counter keyed "ACOMPSERVICOPL-" plus the
                            ' obra, per company, so numbering runs separately for each obra; it is
                            ' kept in ValorRetorno for the caller and the task link.
                            valido.ValorRetorno = rNumControl.GeraNumControl("ACOMPSERVICOPL-" & acompServ.Obra, acompServ.Empresa)
                        End Using

                        rAcServNew.Num_acs = valido.ValorRetorno  'usa o valor retornado caso tenha gerado
                        InserirAcServico(rAcServNew)
                        ' The structure row is inserted only for Estrutura progress and reuses the
                        ' new AcServico number as NumAcs_acest, linking the two rows; Servico
                        ' progress writes only AcServico.
                        Select Case tpAcomp
                            Case TipoAcompanhamento.Estrutura
                                rAcestNew.NumAcs_acest = valido.ValorRetorno
                                InserirAcServicoEstrutura(rAcestNew)
                        End Select
                    End If

                ' Alterar finds the existing rows by numAcompAlterado and updates only their
                ' quantities.
                Case Enumeradores.AcaoRegistro.Alterar
                    rAcServNew.Num_acs = numAcompAlterado

                    ' When numPerson is zero, qtdAcompana already equals acompServ.QtdeAcomp, so
                    ' both branches pass the quantity chosen at the top.
                    If numPerson > 0 Then
                        AlterarQtdeAcServico(rAcServNew, qtdAcompana)
                    Else
                        AlterarQtdeAcServico(rAcServNew, acompServ.QtdeAcomp)
                    End If

                    ' The structure row is always updated with acompServ.QtdeAcomp, never with the
                    ' per-person quantity.
                    Select Case tpAcomp
                        Case TipoAcompanhamento.Estrutura
                            rAcestNew.NumAcs_acest = numAcompAlterado

                            AlterarQtdeAcServicoEstrutura(rAcestNew, acompServ.QtdeAcomp)
                    End Select

            End Select

            ' The task link is written after both insert and alter whenever NumTarFunc is
            ' positive.
            If acompServ.NumTarFunc > 0 Then
                With rtarefaAcServFuncNew
                    .Empresa_tac = acompServ.Empresa
                    .Obra_tac = acompServ.Obra
                    .Item_tac = acompServ.Item
                    .Mes_tac = acompServ.Mes
                    .Serv_tac = acompServ.Servico
                    .Prod_tac = acompServ.Produto
                    .Contrato_tac = acompServ.Contrato
                    .NumTarFunc_tac = acompServ.NumTarFunc
                    ' A generated number wins; otherwise the existing NumAcompServ is used; if
                    ' neither is positive, NumAcs_tac is left unset.
                    If valido.ValorRetorno > 0 Then
                        .NumAcs_tac = valido.ValorRetorno
                    Else
                        If acompServ.NumAcompServ > 0 Then
                            .NumAcs_tac = acompServ.NumAcompServ
                        End If
                    End If
                End With
                InserirTarefaAcServicoFunc(rtarefaAcServFuncNew)
            End If
            Return valido
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records progress for each planning item linked to one execution-contract progress record
    ''' (empresa, numContrato, numAcomp) and returns the result of the last row processed. With no
    ''' linked rows the loop never runs and the initial valid result, whose ValorRetorno is Nothing,
    ''' is returned.
    ''' </summary>
    Public Function GravarAcServicoEstruturaComVinculoPlanejamento(ByVal empresa As Short, numContrato As Integer, numAcomp As Integer,
                                       ByVal validaQtde As Boolean,
                                       ByVal tpAcao As Enumeradores.AcaoRegistro, numAcServ As Integer, casaDec As CasaDecimal, empresaAtiva As Short,
                                       ByVal usuarioLogado As String, Optional ByVal numPerson As Integer = 0,
                                       Optional ByVal qtdAcompUnid As Double = 0,
                                       Optional retrabalho As Boolean = False,
                                       Optional ByVal mesPL As String = ""
                                       ) As UAU.Comp.AcompContrato.ValidadeAcompanhamento

        Dim rAcompExecCont As New AcompExecContrato
        Dim rAcompServico As New AcompContrato.AcompanhamentoServico
        Dim valido As New UAU.Comp.AcompContrato.ValidadeAcompanhamento(True, String.Empty, Nothing)
        Dim tpAcomp As TipoAcompanhamento
        Try

            ' The returned object is read like a recordset: EOF ends the loop and MoveNext
            ' advances.
            rAcompExecCont = ConsultarAcompExeContratoVinculadoAoPlanejamento(empresa, numContrato, numAcomp)
            While Not rAcompExecCont.DefaultView.EOF
                ' A null planning sequence means progress by service; otherwise it is by structure
                ' and the sequence identifies the structure row.
                If rAcompExecCont.DefaultView.Fields("SequenciaPl_AcPl").Value.Equals(DBNull.Value) Then
                    tpAcomp = TipoAcompanhamento.Servico
                Else
                    tpAcomp = TipoAcompanhamento.Estrutura
                    rAcompServico.Sequencia = rAcompExecCont.DefaultView.Fields("SequenciaPl_AcPl").Value
                End If

                ' rAcompServico is one object reused for every row, so Sequencia and NumPerson,
                ' which are set only conditionally, keep values from earlier rows.
                With rAcompServico
                    .Empresa = empresa
                    .Obra = rAcompExecCont.DefaultView.Fields("Obra_cont").Value
                    ' A non-blank mesPL that parses as a date overrides the row's planning month,
                    ' set to day 1 of that month and year; otherwise PlMes_AcPl is used.
                    If mesPL.Trim() <> "" AndAlso IsDate(mesPL) Then
                        .Mes = New Date(Year(DateTime.Parse(mesPL)), Month(DateTime.Parse(mesPL)), 1)
                    Else
                        .Mes = rAcompExecCont.DefaultView.Fields("PlMes_AcPl").Value
                    End If

                    .Produto = rAcompExecCont.DefaultView.Fields("Prod_AcPl").Value
                    .Contrato = rAcompExecCont.DefaultView.Fields("ContratoPl_AcPl").Value
                    .Item = rAcompExecCont.DefaultView.Fields("Item_AcPl").Value
                    .Servico = rAcompExecCont.DefaultView.Fields("Servico_AcPl").Value

                    ' Without a person each row's own Qtde_aec is used; with one, every row gets
                    ' the same qtdAcompUnid.
                    If numPerson <= 0 Then
                        .QtdeAcomp = Dec(rAcompExecCont.DefaultView.Fields("Qtde_aec").Value)
                    Else
                        .QtdeAcomp = Dec(qtdAcompUnid)
                    End If

                    ' These make GravarAcServicoEstrutura store numContrato and numAcomp as
                    ' ContratoServ_acs and CodAcExeCont_acs, the same key
                    ' ObterNumAcServicoPorAcompContrato searches by.
                    .ContratoServ = numContrato
                    .CodAcompExeContrato = numAcomp
                    If numPerson > 0 Then .NumPerson = numPerson
                    If retrabalho Then
                        .Retrabalho = True
                    Else
                        .Retrabalho = False
                    End If
                End With

                ' origemFechamentoMes is False, so permission is checked for every row; numAcServ
                ' is passed as the number to alter.
                valido = GravarAcServicoEstrutura(tpAcao, tpAcomp, rAcompServico, numAcServ, False, validaQtde, casaDec, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid)
                ' The first invalid row stops the loop; rows already written before it are not
                ' undone here.
                If Not valido.AcompValido Then Exit While
                rAcompExecCont.DefaultView.MoveNext()
            End While
            Return valido
        Catch
            Throw
        Finally
            ' Only clears the local reference.
            If Not rAcompExecCont Is Nothing Then rAcompExecCont = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Localiza o num_acs pelo acompanhamento informado
    ''' </summary>
    Private Function ObterNumAcServicoPorAcompContrato(ByVal empresa As Short, ByVal numContrato As Integer, ByVal codAcomp As Integer) As Integer
        ' Returns 0 when no AcServico row matches all three filters; otherwise Num_acs of the
        ' current loaded row.
        Try
            Using rAcServ As New AcServico
                With rAcServ
                    .Query.AddResultColumn("Num_acs")
                    .Where.Empresa_acs.Value = empresa
                    .Where.ContratoServ_acs.Value = numContrato
                    .Where.CodAcExeCont_acs.Value = codAcomp
                    ' "AND" combines the three Where values, so all of them must match.
                    .Query.Load("AND")
                    If .RowCount = 0 Then
                        Return 0
                    End If
                    Return .Num_acs
                End With
            End Using
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta de acompanhamentos cadastrados que utilizam o vínculo ContratoServ_aec, AcPl, AcExeContPl
    ''' </summary>
    ''' <param name="empresa">Código da empresa do contrato vinculado</param>
    ''' <param name="numContrato">Código do contrato vinculado</param>
    ''' <param name="numAcomp">Código do acompanhamento do contrato vinculado</param>
    Public Function ConsultarAcompExeContratoVinculadoAoPlanejamento(ByVal empresa As Short, ByVal numContrato As Integer, ByVal numAcomp As Integer) As AcompExecContrato
        Try
            ' Inner joins keep only progress rows that have a planning link in AcExeContPl and a
            ' contract in Contratos; one row comes back per linked planning item.
            Using rAcompExecCont As New AcompExecContrato
                With rAcompExecCont
                    .Query.AddResultColumn("Qtde_aec")
                    .Query.AddResultColumn("Cod_aec")
                    .Query.AddResultColumn("NumPer_AcPl")
                    ' AcExeContPl is joined on company, contract and progress code, and supplies
                    ' the item, product, planning contract, service, month and sequence the caller
                    ' reads.
                    .Joins.Add("AcExeContPl", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("AcExeContPl").Empresa_aec.JoinColumn = "Empresa_AcPl"
                    .Joins("AcExeContPl").Contrato_aec.JoinColumn = "Contrato_AcPl"
                    .Joins("AcExeContPl").Cod_aec.JoinColumn = "CodAec_AcPl"
                    .Joins("AcExeContPl").AddResultColumn("Item_AcPl")
                    .Joins("AcExeContPl").AddResultColumn("Prod_AcPl")
                    .Joins("AcExeContPl").AddResultColumn("ContratoPl_AcPl")
                    .Joins("AcExeContPl").AddResultColumn("Servico_AcPl")
                    .Joins("AcExeContPl").AddResultColumn("PlMes_AcPl")
                    .Joins("AcExeContPl").AddResultColumn("SequenciaPl_AcPl")
                    ' Contratos is joined on company and contract code and supplies Obra_cont,
                    ' which the caller uses as the obra of each progress.
                    .Joins.Add("Contratos", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("Contratos").Empresa_aec.JoinColumn = "Empresa_cont"
                    .Joins("Contratos").Contrato_aec.JoinColumn = "Cod_cont"
                    .Joins("Contratos").AddResultColumn("Empresa_cont")
                    .Joins("Contratos").AddResultColumn("Cod_cont")
                    .Joins("Contratos").AddResultColumn("Obra_cont")
                    ' Filters to one progress record of one contract in one company.
                    .Where.Empresa_aec.Value = empresa
                    .Where.Contrato_aec.Value = numContrato
                    .Where.Cod_aec.Value = numAcomp
                    .Query.Load("AND")
                    Return rAcompExecCont
                End With
            End Using
        Catch
            Throw
        End Try
    End Function
#Region "Sobrecargas métodos obsoletos"
#End Region
End Class
