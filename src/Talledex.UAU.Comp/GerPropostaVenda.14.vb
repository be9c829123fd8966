' Manages sales-proposal data: it loads a proposal's installment-model rows with their descriptive
' joins, deletes those rows, validates a proposal before it is saved, and looks up number blocks
' and cancelled proposal numbers. The validation routine does most of the work. It builds one OR
' filter from the proposal's items and checks each unit's status in turn against reservations and
' other proposals. It then queries for conflicting proposals and returns an empty string when the
' save may go ahead, or a user message at the first failure. Each method creates its own entity
' objects, so calls share no state.
Imports Infra = Talledex.UAU.Comp.Infra
Imports System.Text
Imports UAU.Api.Client.MailSender.Corporativo.Model
Imports System.Web.Mail
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Linq
Partial Public Class GerPropostaVenda
    Inherits _GerPropostaVenda

#Region "Consultar"

    ''' <summary>
    ''' Loads every installment-model row of one proposal, ordered by NumParam_pmp, with
    ''' descriptions from the due-type, index and installment-type tables. All joins are inner, so a
    ''' row is left out when its due type, index, installment type, proposal or obra has no match.
    ''' </summary>
    Public Function ConsultarPropostaModeloParc(NumProp_pmp As Integer) As PropostaModeloParc
        Try
            Dim oPropModeloParc As New PropostaModeloParc
            With oPropModeloParc
                .Query.AddResultColumn("NumProp_pmp")
                .Query.AddResultColumn("NumParam_pmp")
                .Query.AddResultColumn("TipoPar_pmp")
                .Query.AddResultColumn("NumParc_pmp")
                .Query.AddResultColumn("Valor_pmp")
                .Query.AddResultColumn("CodTv_pmp")
                .Query.AddResultColumn("IdxReaj_pmp")
                .Query.AddResultColumn("Amort_pmp")
                .Query.AddResultColumn("BeginEnd_pmp")
                .Query.AddResultColumn("DataParc_pmp")
                .Query.AddResultColumn("DataJuros_pmp")
                .Query.AddResultColumn("DataReaj_pmp")
                .Query.AddResultColumn("DtJurosComJuros_pmp")
                .Query.AddResultColumn("PorcParc_pmp")
                .Query.AddResultColumn("TipoValor_pmp")
                .Query.AddResultColumn("DataSegJuros_pmp")
                .Query.AddResultColumn("CarenciaAtraso_pmp")
                .Query.AddResultColumn("CarenciaAtrasoCorrecao_pmp")
                .Query.AddResultColumn("CobrarJurosProRata_pmp")
                .Query.AddResultColumn("CobrarJurosProRataPrimeiroMes_pmp")
                .Query.AddResultColumn("Competencia_pmp")
                .Query.AddResultExpression("TipoVenc.*")
                .Query.AddResultColumn("ValidaFeriado_Obr")
                .Query.AddResultColumn("Tipo_idx")

                ' Percentages come back multiplied by 100 under their own column names, with null
                ' read as 0. For example, a stored 0.015 is returned as 1.5 and a null as 0.
                .Query.AddResultExpression("COALESCE(PorcJuros_pmp, 0) * 100", "PorcJuros_pmp")
                .Query.AddResultExpression("COALESCE(PorcSegJuros_pmp, 0) * 100", "PorcSegJuros_pmp")

                ' The due-type join links CodTv_pmp to Cod_tv. The TipoVenc.* expression above
                ' already returns all of that table's columns, and Descr_tv is added on top of
                ' them.
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.INNER)
                .Joins("TipoVenc").CodTv_pmp.JoinColumn = "Cod_tv"
                .Query.Joins("TipoVenc").AddResultColumnFromJoinedTable("Descr_tv")


                .Joins.Add("Indices", JoinParameter.enumJoinType.INNER)
                .Joins("Indices").IdxReaj_pmp.JoinColumn = "Cod_idx"
                .Query.Joins("Indices").AddResultColumnFromJoinedTable("Descr_idx")

                .Joins.Add("Parcelas", JoinParameter.enumJoinType.INNER)
                .Joins("Parcelas").TipoPar_pmp.JoinColumn = "Tipo_par"
                .Query.Joins("Parcelas").AddResultColumnFromJoinedTable("Descricao_par")

                .Joins.Add("PropostaVenda", JoinParameter.enumJoinType.INNER)
                .Joins("PropostaVenda").NumProp_pmp.JoinColumn = "NumProp_pven"

                .Joins.Add("Obras", JoinParameter.enumJoinType.INNER)
                ' Obras is joined through PropostaVenda, not through the model table, and both the
                ' proposal's company and its obra code must match. The PropostaVenda join
                ' therefore has to be added before this one.
                .Joins("Obras").AddJoinCondition(.Joins("PropostaVenda"), _PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"
                .Joins("Obras").AddJoinCondition(.Joins("PropostaVenda"), _PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"


                .Where.NumProp_pmp.Operator = WhereParameter.Operand.Equal
                .Where.NumProp_pmp.Value = NumProp_pmp

                .Query.AddOrderBy("NumParam_pmp", WhereParameter.Dir.ASC)

                ' "AND" combines the where parameters, but only NumProp_pmp is set here, so the
                ' filter is that single equality.
                .Query.Load("AND")
            End With
            Return oPropModeloParc
        Catch ex As Exception
            ' Throw alone rethrows the same exception with its stack trace kept, so callers see
            ' the original failure.
            Throw
        End Try
    End Function

#End Region
#Region "Excluir"


    ''' <summary>
    '''   Exclui as parcelas do modelo da proposta
    ''' </summary>
    ''' <param name="numProposta">
    '''   Número da proposta de venda
    ''' </param>
    ''' <param name="isRenegociacao">
    '''   Boolean que indica se é renegociação ou não
    ''' </param>
    ''' <remarks>
    '''   Adicionado conforme a solicitação 5543 para corrigir o bug 71 da tela de renegociação de proposta
    ''' </remarks>
    Public Sub ExcluirPropostaModeloParcPorNumProposta(numProposta As Integer, Optional isRenegociacao As Boolean = False)
        Try
            Dim oPropostaModeloParc As New PropostaModeloParc
            
            Dim com As String = ""

            ' In a renegotiation, only model rows whose installment type has no received
            ' installment are deleted. The left join looks for PropostaParcelaRecebida rows with
            ' the same proposal and type, and Num_ppr IS NULL keeps only the model rows without
            ' one. Otherwise every model row of the proposal is deleted.
            If (isRenegociacao) Then
                com = "DELETE PropostaModeloParc "
                com &= "FROM PropostaModeloParc "
                com &= "LEFT JOIN PropostaParcelaRecebida "
                com &= "   ON PropostaParcelaRecebida.NumProp_ppr = PropostaModeloParc.NumProp_pmp "
                com &= "   AND PropostaParcelaRecebida.Tipo_ppr = PropostaModeloParc.TipoPar_pmp "
                com &= String.Format("WHERE PropostaModeloParc.NumProp_pmp = {0} ", numProposta)
                com &= "   AND PropostaParcelaRecebida.Num_ppr IS NULL; "
            Else
                com = "DELETE FROM PropostaModeloParc "
                com &= String.Format("WHERE PropostaModeloParc.NumProp_pmp = {0}; ", numProposta)
            End If

            With oPropostaModeloParc

                Dim strSqlCmd As String =
                    com

                ' The entity object is used only to run the built command, and nothing is loaded
                ' into it.
                .ExecuteSql(strSqlCmd)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
#Region "Validação"
    ''' <summary>
    ''' Returns an empty string when the proposal may be saved, otherwise a trimmed message
    ''' describing the first problem found. The checks run in order: items present, each unit's
    ''' status, then a query for conflicting proposals. Any proposal status other than EmDigitacao
    ''' and Confirmada skips that last query.
    ''' </summary>
    Private Function ValidaGravacaoPropostaVenda(ByVal NumProp_pven As Integer, ByVal Empresa_pven As Int16, ByVal Status_pven As Byte,
                                                ByVal CodPesVendedor_pven As Integer, ByVal oPropItens As PropostaItens, ByVal blnNovoRegistro As Boolean) As String
        Dim sVendido As String = ""
        Dim sUnidades As String = ""
        Dim strValidacao As String = ""

        Dim sb As StringBuilder
        Dim enumStatusUnidade As GerPersonalizacoes.EnumStatusUnidade
        Dim oPropVendaLista As PropostaVenda = Nothing
        Dim blnStatusValidoProposta As Boolean = False
        Dim oUnidadePer As UnidadePer = Nothing
        Dim oGerConfUAU As GerConfiguracoesUAU = Nothing
        Dim oGerPersonalizacao As GerPersonalizacoes = Nothing
        Dim umaPropostaAtiva As String = "0"
        Dim verificarUmaPropostaAtiva As Boolean = False

        Dim oReserva As GerReserva = Nothing

        oReserva = New GerReserva
        oUnidadePer = New UnidadePer

        oPropVendaLista = New PropostaVenda
        oGerPersonalizacao = New GerPersonalizacoes
        oGerConfUAU = New GerConfiguracoesUAU

        ' Without an item set, or with an empty one, there is nothing to validate, and the save is refused.
        If oPropItens Is Nothing OrElse oPropItens.RowCount = 0 Then
            strValidacao = "Não foi selecionado unidade para a proposta de venda." & vbNewLine &
                               vbNewLine & "Não será possível gravar os dados da proposta atual!"
            Return strValidacao.Trim
        End If

        'Verifica a configuração do sistema para saber se a empresa desejar ter apenas uma proposta
        'ativa para uma unidade.
        If blnNovoRegistro Then
            ' Only new records read the WUmaPropostaAtiva setting. When an existing proposal is
            ' edited the flag stays False, so a unit already in another proposal never blocks the
            ' save.
            verificarUmaPropostaAtiva = oGerConfUAU.ConsultaConfigEmpresa(Empresa_pven, "WUmaPropostaAtiva", "") = "1"
        End If

        'Montagem do "Where Prod_pit = X AND NumPer_pit = Y OR ..."
        '-----------------------------------------------------------
        With oPropItens.DefaultView
            ' MoveFirst makes the loop start at the first item, wherever an earlier read left the
            ' view.
            .MoveFirst()
            Do While Not (.EOF)

                ' Each item adds one bracketed product/unit pair followed by OR. For items (1, 10)
                ' and (1, 11) the text becomes "([Produto] = 1 AND [Unidade] = 10) OR ([Produto] =
                ' 1 AND [Unidade] = 11) OR ".
                sVendido = sVendido &
                    "([Produto] = " & .Fields!Prod_pit.Value & " AND "
                sVendido = sVendido &
                    "[Unidade] = " & .Fields!NumPer_pit.Value & ") OR "


                .MoveNext()
            Loop
        End With

        'Remove o último "or"
        '--------------------
        If Not sVendido.Equals("") Then
            ' Cutting three characters removes the trailing "OR " and leaves a space, which the
            ' Trim below drops. The list cannot be empty here, because an empty item set already
            ' returned earlier.
            sVendido = sVendido.Substring(0, sVendido.Length - 3)
        End If
        'Tratamento do where, que servirá para dar um Update na PersonalizacaoPer
        sUnidades = sVendido.Trim
        ' The bracketed placeholders let one filter serve different tables. Here they become the
        ' UnidadePer columns, and later in the conflict query they become the PropostaItens
        ' columns.
        sUnidades = sUnidades.Replace("[Produto]", "Prod_unid")
        sUnidades = sUnidades.Replace("[Unidade]", "NumPer_unid")

        '"Destrava" Personalizacaoper 
        '----------------------------
        sb = New StringBuilder
        sb.Append("UPDATE " & oUnidadePer.QuerySource)
        ' The column is set to its own value, so no data changes, yet the update still runs over
        ' every listed unit of this company.
        sb.Append(" SET Vendido_unid = Vendido_unid")
        sb.Append(" WHERE Empresa_unid = " & Empresa_pven)
        sb.Append(" AND (" & sUnidades.Trim & ")")
        oUnidadePer.ExecuteSql(sb.ToString)

        ' Second pass over the items, after the unit update. MoveFirst is needed because the first
        ' loop left the view at EOF.
        With oPropItens.DefaultView
            .MoveFirst()
            Do While Not (.EOF)

                'Consulta o status da unidade/produto
                '------------------------------------
                enumStatusUnidade = oGerPersonalizacao.ConsultarStatusUnidade(.Fields!Empresa_pit.Value, CInt(.Fields!Prod_pit.Value), CInt(.Fields!NumPer_pit.Value))

                ' The first unit that fails returns its message at once, and the remaining items
                ' are not checked.
                Select Case enumStatusUnidade
                    Case GerPersonalizacoes.EnumStatusUnidade.Reservado
                        ' A reserved unit passes only when a reservation exists for this seller.
                        ' An empty result means another seller holds it.
                        If oReserva.ConsultarReservaVendedor(.Fields!Empresa_pit.Value, .Fields!Prod_pit.Value, .Fields!NumPer_pit.Value, CodPesVendedor_pven).DefaultView.EOF Then
                            strValidacao = "A personalização " & .Fields!NumPer_pit.Value & ", do produto " & .Fields!Prod_pit.Value & " está reservada para outro vendedor." &
                            vbNewLine & vbNewLine & "Não será possível gravar os dados da proposta atual!"

                            Return strValidacao.Trim
                        End If
                    Case GerPersonalizacoes.EnumStatusUnidade.Proposta
                        If verificarUmaPropostaAtiva Then
                            'Coloquei a consulta aqui para evitar executa-la quando desnecessário
                            oPropVendaLista = ConsultarPropostaVendaPorUnidade(.Fields!Empresa_pit.Value, CInt(.Fields!Prod_pit.Value),
                                                                               CInt(.Fields!NumPer_pit.Value), NumProp_pven,
                                                                               WhereParameter.Operand.DifferentOrNull,
                                                                               GerPropostaVenda.EnumStatusPermitidos.EmDigitacao & ", " &
                                                                               GerPropostaVenda.EnumStatusPermitidos.Confirmada & ", " &
                                                                               GerPropostaVenda.EnumStatusPermitidos.Implantacao, WhereParameter.Operand.In)
                            ' Any row found is another proposal, with a number different from this
                            ' one or null, that holds the unit in EmDigitacao, Confirmada or
                            ' Implantacao status.
                            If Not oPropVendaLista.DefaultView.EOF Then
                                'Sugestão (Ao alterar a proposta legada, o sistema mostra a msg abaixo e não deixa gravar os dados da proposta atual):
                                'No futuro teremos uma mensagem mais detalhada com o número das propostas,
                                'tipo (legada/venda) e cpf/cnpj do cliente para que o usuário possa liberar
                                'a unidade na tela de manutenção da personalização/produto e assim gravar os
                                'dados da proposta atual.
                                strValidacao = "A personalização " & .Fields!NumPer_pit.Value & ", do produto " & .Fields!Prod_pit.Value & " está em outra proposta de venda ou foi selecionada por outro usuário." &
                                vbNewLine & vbNewLine &
                               "   Opção ''Ter apenas uma proposta ativa para uma unidade'': SIM. (Configuração Empresa)" &
                                vbNewLine & vbNewLine &
                                 "Não será possível gravar os dados da proposta atual!"

                                Return strValidacao.Trim
                            End If
                        End If
                    ' Each of these statuses blocks the save outright, whatever the configuration
                    ' or the seller.
                    Case GerPersonalizacoes.EnumStatusUnidade.Dacao, _
                         GerPersonalizacoes.EnumStatusUnidade.EmAcerto, _
                         GerPersonalizacoes.EnumStatusUnidade.EmVenda, _
                         GerPersonalizacoes.EnumStatusUnidade.Escriturado, _
                         GerPersonalizacoes.EnumStatusUnidade.ForadeVenda, _
                         GerPersonalizacoes.EnumStatusUnidade.Quitado, _
                         GerPersonalizacoes.EnumStatusUnidade.Suspenso, _
                         GerPersonalizacoes.EnumStatusUnidade.Vendido
                        strValidacao = "A personalização " & .Fields!NumPer_pit.Value & ", do produto " & .Fields!Prod_pit.Value & " não está disponível ou foi selecionada por outro usuário." &
                        vbNewLine & vbNewLine

                        Select Case enumStatusUnidade
                            Case GerPersonalizacoes.EnumStatusUnidade.Dacao
                                ' The message shows the status's numeric value followed by its
                                ' label, because concatenating an enum with text gives its number.
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Dação"
                            Case GerPersonalizacoes.EnumStatusUnidade.EmAcerto
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Em Acerto"
                            Case GerPersonalizacoes.EnumStatusUnidade.EmVenda
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Em Venda"
                            Case GerPersonalizacoes.EnumStatusUnidade.Escriturado
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Escriturado"
                            Case GerPersonalizacoes.EnumStatusUnidade.ForadeVenda
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Fora de Venda"
                            Case GerPersonalizacoes.EnumStatusUnidade.Quitado
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Quitado"
                            Case GerPersonalizacoes.EnumStatusUnidade.Suspenso
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Suspenso"
                            Case GerPersonalizacoes.EnumStatusUnidade.Vendido
                                strValidacao &= "    Status personalização: " & enumStatusUnidade & " - Vendido"

                        End Select

                        strValidacao &= vbNewLine & vbNewLine & "Não será possível gravar os dados da proposta atual!"

                        Return strValidacao.Trim
                    ' An available unit needs no check, and the loop moves on to the next item.
                    Case GerPersonalizacoes.EnumStatusUnidade.Disponivel
                        'Nada precisa ser feito

                End Select

                .MoveNext()
            Loop
        End With


        '"Destrava" PropostaVenda, como último comando
        '---------------------------------------------
        sb = New StringBuilder
        ' Same unchanged self-assignment as for the units, applied to the current proposal's row
        ' only.
        sb.Append("UPDATE " & oPropVendaLista.QuerySource)
        sb.Append(" SET Status_pven = Status_pven")
        sb.Append(" WHERE NumProp_pven = " & NumProp_pven)
        oPropVendaLista.ExecuteSql(sb.ToString)


        'Consulta se outra proposta de venda usa algum item da proposta atual.
        '-------------------------------------------------------------------
        Select Case Status_pven
            ' Only proposals in EmDigitacao or Confirmada status get the conflict query. For any
            ' other status the function returns "" right after the unit checks.
            Case EnumStatusPermitidos.EmDigitacao, EnumStatusPermitidos.Confirmada

                'Tratamento do where, que servirá para dar um Update na PersonalizacaoPer
                sUnidades = sVendido.Trim
                sUnidades = sUnidades.Replace("[Produto]", "Prod_pit")
                sUnidades = sUnidades.Replace("[Unidade]", "NumPer_pit")

                sb = New StringBuilder
                ' The outer query returns the current proposal only if its status is EmDigitacao,
                ' Confirmada or Implantacao and no other proposal holds one of its units. A
                ' holding proposal is one that is Confirmada, or one in Implantacao whose unit has
                ' a Vendido_unid other than Disponível, Quitado or Suspenso.
                sb.Append("SELECT Status_pven")
                sb.Append(" FROM " & oPropVendaLista.QuerySource)
                sb.Append(" WHERE Status_pven IN (" & EnumStatusPermitidos.EmDigitacao & ", " & EnumStatusPermitidos.Confirmada & ", " & EnumStatusPermitidos.Implantacao & ")")
                sb.Append("   AND NumProp_pven = " & NumProp_pven)
                sb.Append("   AND NOT EXISTS(")
                ' The alias PropostaVendaSub separates the other proposals from the outer row. The
                ' final condition excludes the current proposal by comparing the alias's number
                ' with the outer table's.
                sb.Append("      SELECT * FROM " & oPropVendaLista.QuerySource & " AS PropostaVendaSub")
                sb.Append("      INNER JOIN " & oPropItens.QuerySource)
                sb.Append("         ON NumProp_pven = NumProp_pit")
                sb.Append("      INNER JOIN " & oUnidadePer.QuerySource)
                sb.Append(" " & vbTab & vbTab & " ON Empresa_pit = Empresa_unid")
                sb.Append("         AND Prod_pit = Prod_unid")
                sb.Append("         AND NumPer_pit = NumPer_unid")
                sb.Append("      WHERE Empresa_pit = " & Empresa_pven)
                sb.Append("         AND (" & sUnidades.Trim & ")")
                sb.Append("         AND ((Status_pven IN (" & EnumStatusPermitidos.Confirmada & "))")
                sb.Append(" OR (Status_pven IN (" & EnumStatusPermitidos.Implantacao & ")")
                sb.Append(" AND Vendido_unid NOT IN(" & EnumVendido.Disponível & ", " & EnumVendido.Quitado & ", " & EnumVendido.Suspenso & ")))")
                sb.Append("         AND PropostaVendaSub.NumProp_pven <> " & oPropVendaLista.QuerySource & ".NumProp_pven)")

                ' An empty result means the current proposal is outside the allowed statuses or a
                ' conflicting proposal exists. The message lists both causes because the query
                ' cannot tell them apart.
                If oPropVendaLista.LoadSqlRecordset(sb.ToString).EOF Then
                    strValidacao = "Foram encontrados problemas na gravação da proposta de venda nº " & NumProp_pven & ":" &
                        vbNewLine & vbNewLine & "   - A proposta atual esta expirada ou cancelada." &
                        vbNewLine & "   - Algum item da proposta atual pertence a outra proposta que esta confirmada ou vendida." &
                        vbNewLine & vbNewLine & "Não será possível gravar os dados da proposta atual!"
                    Return strValidacao.Trim
                End If
        End Select

        Return ""
    End Function


#End Region
#Region "Propostas Bloco"

    ''' <summary>
    ''' Returns the PropostaBloco rows for the company and obra whose number range includes the
    ''' proposal number at both ends. For example, a block from 100 to 199 matches 100, 150 and 199
    ''' but not 200.
    ''' </summary>
    Public Function ConsultarPropostaBloco(ByVal Empresa As Short, ByVal Obra As String, ByVal NumProposta As Integer) As PropostaBloco
        Dim oPropostaBloco As PropostaBloco
        oPropostaBloco = New PropostaBloco
        With oPropostaBloco
            .Where.Empresa_prp.Value = Empresa
            .Where.Obra_prp.Value = Obra
            .Where.NumInicio_prp.Operator = WhereParameter.Operand.LessThanOrEqual
            .Where.NumInicio_prp.Value = NumProposta
            .Where.NumFim_prp.Operator = WhereParameter.Operand.GreaterThanOrEqual
            .Where.NumFim_prp.Value = NumProposta
            .Query.Load("AND")
        End With

        Return oPropostaBloco
    End Function

#End Region
#Region "Propostas Canceladas"

    ''' <summary>
    ''' Returns True when at least one PropostaCancelada row matches the company, obra and proposal
    ''' number.
    ''' </summary>
    Public Function VerificaPropostaCancelada(ByVal Empresa As Short, ByVal Obra As String, ByVal NumProposta As Integer) As Boolean
        'Criar a variável
        Dim oPropostaCancelada As PropostaCancelada

        'Iniciar a variável
        oPropostaCancelada = New PropostaCancelada

        'Definir os filtros
        With oPropostaCancelada
            .Where.Empresa_ppd.Value = Empresa
            .Where.Obra_ppd.Value = Obra
            .Where.NumProposta_ppd.Value = NumProposta

            .Query.Load("AND")
        End With

        'Retornar se existe
        Return Not oPropostaCancelada.DefaultView.EOF
    End Function

    ''' <summary>
    ''' Passes the info straight to the entity's Insert and rethrows any failure unchanged.
    ''' </summary>
    Public Sub InserirPropostaCancelada(info As PropostaCanceladaInfo)
        Dim oPropostaCancelada As PropostaCancelada

        Try
            oPropostaCancelada = New PropostaCancelada

            oPropostaCancelada.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
    
End Class
