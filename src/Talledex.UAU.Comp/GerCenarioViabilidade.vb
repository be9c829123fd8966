Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Collections.Generic
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' Classe para gerar a camada de negócios de cenários de viabilidade
''' </summary>
''' <remarks>
''' Data: 12/05/2014
''' </remarks>
<ComClass()>
Public Class GerCenarioViabilidade

#Region " Pesquisa Cenários "

    ''' <summary>
    ''' Retorna uma lista com os cenários de viabilidades com os resumos das categorias de receitas
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do empreendimento</param>
    ''' <param name="numSet">Numero so set de viabilidade</param>
    ''' <returns>Um objeto do tipo SetViabilidade</returns>
    ''' <remarks>
    ''' Data: 20/05/2014
    ''' Modificado: 23/02/2015
    ''' </remarks>
    Public Function ConsultarCenarios(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            Optional ByVal numSet As Integer = 0) As SetViabilidade

        Try
            Dim oSetViab As New SetViabilidade

            With oSetViab
                .Query.AddResultColumn("Num_Set")
                .Query.AddResultColumn("Status_Set")
                .Query.AddResultColumn("DataAprov_Set")
                .Query.AddResultColumn("DtInicio_Set")
                .Query.AddResultColumn("DtFim_Set")
                .Query.AddResultColumn("UsrAprov_Set")
                .Query.AddResultColumn("DataCad_Set")
                .Query.AddResultColumn("UsrCad_Set")
                .Query.AddResultColumn("NumContEmpree_Set")
                .Query.AddResultColumn("SetViabilidade.CodEmpree_Set", "CodEmpree_Set")
                .Query.AddResultColumn("Emp_Set")
                .Query.AddResultColumn("Anexos_Set")
                .Query.AddResultColumn("TxInadimplencia_Set")
                .Query.AddResultColumn("NumMesRecup_Set")
                .Query.AddResultColumn("CategRecInad_Set")
                .Query.AddResultColumn("CategDespInad_Set")
                .Query.AddResultColumn("ModVendaInad_Set")
                .Query.AddResultColumn("CategPermuta_Set")
                .Query.AddResultColumn("BasCalcPermuta_Set")
                .Query.AddResultColumn("InicioPermPayBack_Set")
                .Query.AddResultColumn("LimitePermuta_Set")
                .Query.AddResultColumn("MesInicioPermuta_Set")
                .Query.AddResultColumn("BCalcPermInicioPagto_Set")
                .Query.AddResultColumn("NumParcPermuta_Set")
                .Query.AddResultColumn("CategAdmPerFisica_Set")
                .Query.AddResultColumn("CategPerFisica_Set")
                ' Rates are stored as fractions and returned as percentages, so 0.12 is read as
                ' 12. The validation below checks the stored fraction against 1, not 100.
                .Query.AddResultExpression("(SetViabilidade.TaxaAdmPerFisica_Set) * 100", "TaxaAdmPerFisica_Set")
                .Query.AddResultExpression("(COALESCE(SetViabilidade.NumParcPermuta_Set, 0))", "NumParcPermuta_Set")
                .Query.AddResultExpression("(SetViabilidade.PorcPerm_set) * 100", "PorcPerm_set")
                .Query.AddResultExpression("CatViabDespesa.Desc_cviab ", "Desc_DespesaInad")
                .Query.AddResultExpression("CatViabReceita.Desc_cviab ", "Desc_ReceitaInad")
                .Query.AddResultExpression("ModeloVenda.Descricao_Mven ", "Desc_ModeloVenda")
                .Query.AddResultExpression("CatViabDespesa.CodCatViab_cviab ", "Cod_DespesaInad")
                .Query.AddResultExpression("CatViabReceita.CodCatViab_cviab  ", "Cod_ReceitaInad")
                ' Indicators that have not been computed yet come back as 0 instead of null.
                .Query.AddResultExpression("(COALESCE(SetViabilidade.Tir_Set, 0)) * 100 ", "Tir_Set")
                .Query.AddResultExpression("(COALESCE(SetViabilidade.MTir_Set, 0)) * 100 ", "MTir_Set")
                .Query.AddResultExpression("(SetViabilidade.TxFinanciamento_Set) * 100 ", "TxFinanciamento_Set")
                .Query.AddResultExpression("(SetViabilidade.TxAtratividade_Set) * 100 ", "TxAtratividade_Set")
                .Query.AddResultExpression("(SetViabilidade.TxReinvestimento_Set) * 100 ", "TxReinvestimento_Set")
                .Query.AddResultExpression("COALESCE(SetViabilidade.MargemLiq_Set, 0) * 100 ", "MargemLiq_Set")
                .Query.AddResultExpression("COALESCE(SetViabilidade.ExpMax_Set, 0) ", "ExpMax_Set")
                .Query.AddResultExpression("COALESCE(SetViabilidade.VPL_Set, 0) ", "VPL_Set")
                .Query.AddResultExpression("COALESCE(SetViabilidade.VGV_Set, 0) ", "VGV_Set")
                .Query.AddResultExpression("COALESCE(SetViabilidade.VGVLiq_Set, 0) ", "VGVLiq_Set")
                .Query.AddResultExpression("COALESCE(TirAno_set, 0) * 100 ", "TirAno_set")
                .Query.AddResultExpression("COALESCE(MTirAno_set, 0) * 100 ", "MTirAno_set")
                ' Sales total per scenario, summed over the units of the categories joined through
                ' CategSet. For example, 10 units of 50 m² at 5000 per m² add 10 * 50 * 5000 =
                ' 2,500,000. COALESCE returns 0 when no unit matches.
                .Query.AddResultExpression("COALESCE(SUM(UndCategReceita.QtdeUn_UnE * UndCategReceita.Area_UnE * UndCategReceita.ValorVenda_UnE ), 0 ) ", "Total_Venda")
                .Query.AddResultExpression("COALESCE(SUM(UndCategReceita.QtdeUn_UnE * UndCategReceita.Area_UnE * UndCategReceita.ValorCusto_UnE ), 0 ) ", "Total_Custo")
                ' Saldo is VGV minus the summed unit cost. For example, a VGV of 3,000,000 less
                ' units costing 10 * 50 * 4000 = 2,000,000 gives 1,000,000. Each side defaults to
                ' 0, so a scenario with no units shows its whole VGV.
                .Query.AddResultExpression("COALESCE(SetViabilidade.VGV_Set, 0) - COALESCE( SUM(UndCategReceita.QtdeUn_UnE * UndCategReceita.Area_UnE * UndCategReceita.ValorCusto_UnE), 0) ", "Saldo")

                ' The joins must be in place before the filters and group keys below, because
                ' those refer to the join aliases.
                MontarJoinSet(oSetViab)

                .Where.Emp_Set.Value = codEmpresa
                .Where.NumContEmpree_Set.Value = numContEmpreend
                ' The filter is added with the table-qualified name, as in the select list, and
                ' not through the typed Where property.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "SetViabilidade.CodEmpree_Set", System.Data.SqlDbType.VarChar, WhereParameter.Operand.EQUAL, codEmpreend)

                ' A numSet of zero or less drops this filter and returns every scenario of the
                ' contract, ordered by number.
                If numSet > 0 Then
                    .Where.Num_Set.Value = numSet
                End If

                ' Total_Venda, Total_Custo and Saldo use SUM, so every other result column must
                ' also be a group key. A column added to the select list above without a matching
                ' AddGroupBy here makes the query fail.
                .Query.AddGroupBy("Num_Set")
                .Query.AddGroupBy("Status_Set")
                .Query.AddGroupBy("DataAprov_Set")
                .Query.AddGroupBy("DtInicio_Set")
                .Query.AddGroupBy("DtFim_Set")
                .Query.AddGroupBy("UsrAprov_Set")
                .Query.AddGroupBy("DataCad_Set")
                .Query.AddGroupBy("UsrCad_Set")
                .Query.AddGroupBy("NumContEmpree_Set")
                .Query.AddGroupBy("Emp_Set")
                .Query.AddGroupBy("Anexos_Set")
                .Query.AddGroupBy("PorcPerm_set")
                .Query.AddGroupBy("Tir_Set")
                .Query.AddGroupBy("MTir_Set")
                .Query.AddGroupBy("TxAtratividade_Set")
                .Query.AddGroupBy("TxReinvestimento_Set")
                .Query.AddGroupBy("TxFinanciamento_Set")
                .Query.AddGroupBy("MargemLiq_Set")
                .Query.AddGroupBy("ExpMax_Set")
                .Query.AddGroupBy("VPL_Set")
                .Query.AddGroupBy("VGV_Set")
                .Query.AddGroupBy("VGVLiq_Set")
                ' The "].[" form yields a table-qualified column once the name is bracketed, so
                ' this group key names the same column as the qualified select item
                ' "SetViabilidade.CodEmpree_Set". Change the two together.
                .Query.AddGroupBy("SetViabilidade].[CodEmpree_Set")
                .Query.AddGroupBy("TirAno_Set")
                .Query.AddGroupBy("MTirAno_Set")
                .Query.AddGroupBy("TxInadimplencia_Set")
                .Query.AddGroupBy("NumMesRecup_Set")
                .Query.AddGroupBy("CategRecInad_Set")
                .Query.AddGroupBy("CategDespInad_Set")
                .Query.AddGroupBy("ModVendaInad_Set")
                .Query.AddGroupBy("CategPermuta_Set")
                .Query.AddGroupBy("BasCalcPermuta_Set")
                .Query.AddGroupBy("InicioPermPayBack_Set")
                .Query.AddGroupBy("LimitePermuta_Set")
                .Query.AddGroupBy("MesInicioPermuta_Set")
                .Query.AddGroupBy("NumParcPermuta_Set")
                .Query.AddGroupBy("NumParcPermuta_Set")
                .Query.AddGroupBy("BCalcPermInicioPagto_Set")
                .Query.AddGroupBy("TaxaAdmPerFisica_Set")
                .Query.AddGroupBy("CategPerFisica_Set")
                .Query.AddGroupBy("CategAdmPerFisica_Set")
                .Query.AddGroupBy("Descricao_Mven")
                ' Desc_cviab and CodCatViab_cviab exist under both aliases of
                ' CategoriasViabilidade (CatViabReceita and CatViabDespesa). Each group key must
                ' name its alias, or the column is ambiguous and the select items for that alias
                ' fall outside the GROUP BY.
                .Query.AddGroupBy("CatViabReceita].[Desc_cviab")
                .Query.AddGroupBy("CatViabDespesa].[Desc_cviab")
                .Query.AddGroupBy("CatViabReceita].[CodCatViab_cviab")
                .Query.AddGroupBy("CatViabDespesa].[CodCatViab_cviab")

                .Query.AddOrderBy("Num_Set", WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oSetViab
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Monta os joins necessário para a consulta do set para resumo dos valores
    ''' </summary>
    ''' <param name="repSetViabilidade">Repositório de setViabilidade</param>
    ''' <remarks></remarks>
    Private Sub MontarJoinSet(ByRef repSetViabilidade As SetViabilidade)
        With repSetViabilidade
            ' CATEGORIAS SET
            Dim strCampos As String = "SELECT CategSet.Emp_CatSet, " &
                    "CategSet.CodEmpree_Set AS CodEmpree_CatSet, " &
                    "CategSet.NumContEmpree_CatSet, " &
                    "CategSet.NumSet_CatSet, " &
                    "CategSet.Num_CatSet " &
                    "FROM CategSet "
            ' CategSet is joined through a subquery that renames CodEmpree_Set to
            ' CodEmpree_CatSet, so the name does not clash with SetViabilidade.CodEmpree_Set. The
            ' join matches on all four keys of the scenario: company, development, contract and
            ' set number.
            .Joins.Add(strCampos, "CategSet", JoinParameter.enumJoinType.LeftJoin, True)
            .Joins("CategSet").Num_Set.JoinColumn = "NumSet_CatSet"
            .Joins("CategSet").NumContEmpree_Set.JoinColumn = "NumContEmpree_CatSet"
            .Joins("CategSet").CodEmpree_Set.JoinColumn = "CodEmpree_CatSet"
            .Joins("CategSet").Emp_Set.JoinColumn = "Emp_CatSet"

            ' CATEGORIA SET DESPESA
            .Joins.Add("CategSet", "CatSetDespesa", JoinParameter.enumJoinType.LeftJoin, False)
            .Joins("CatSetDespesa").CategDespInad_Set.JoinColumn = "Num_CatSet"

            ' CATEGORIA SET RECEITA
            .Joins.Add("CategSet", "CatSetReceita", JoinParameter.enumJoinType.LeftJoin, False)
            .Joins("CatSetReceita").CategRecInad_Set.JoinColumn = "Num_CatSet"

            ' CATEGORIA VIABILIDADE - DESPESA
            .Joins.Add("CategoriasViabilidade", "CatViabDespesa", JoinParameter.enumJoinType.LeftJoin, False)
            ' The category description is taken from CategoriasViabilidade through the
            ' CodCatViab_CatSet of the matching CatSetDespesa row.
            .Joins("CatViabDespesa").AddJoinCondition(.Joins("CatSetDespesa"), _CategSet.Parameters.CodCatViab_CatSet, WhereParameter.Operand.EQUAL).JoinColumn = "CodCatViab_cviab"

            ' CATEGORIA VIABILIDADE - RECEITA
            .Joins.Add("CategoriasViabilidade", "CatViabReceita", JoinParameter.enumJoinType.LeftJoin, False)
            .Joins("CatViabReceita").AddJoinCondition(.Joins("CatSetReceita"), _CategSet.Parameters.CodCatViab_CatSet, WhereParameter.Operand.EQUAL).JoinColumn = "CodCatViab_cviab"

            ' MODELO VENDA
            .Joins.Add("ModeloVenda", JoinParameter.enumJoinType.LeftJoin)
            .Joins("ModeloVenda").ModVendaInad_Set.JoinColumn = "Num_Mven"

            ' UNIDADES EMPREND
            .Joins.Add("UnidadeEmpreend", "UndCategReceita", JoinParameter.enumJoinType.LeftJoin, False)
            ' Units are tied to a category by their revenue category (NumCatSetR_UnE). These are
            ' the rows that feed Total_Venda and Total_Custo.
            .Joins("UndCategReceita").AddJoinCondition(.Joins("CategSet"), _CategSet.Parameters.Num_CatSet, WhereParameter.Operand.EQUAL).JoinColumn = "NumCatSetR_UnE"

            'UNIDADES RECEITAS
            .Joins.Add("UnidadeEmpreend", "UndCategDespesa", JoinParameter.enumJoinType.LeftJoin, False)
            ' This second alias ties units to a category by their expense category
            ' (NumCatSetD_UnE).
            .Joins("UndCategDespesa").AddJoinCondition(.Joins("CategSet"), _CategSet.Parameters.Num_CatSet, WhereParameter.Operand.EQUAL).JoinColumn = "NumCatSetD_UnE"

            'BLOCO EMPREEND
            .Joins.Add("BlocoEmpreend", JoinParameter.enumJoinType.LeftJoin)
            ' Blocks are reached through the units joined by revenue category.
            .Joins("BlocoEmpreend").AddJoinCondition(.Joins("UndCategReceita"), _UnidadeEmpreend.Parameters.NumBloco_UnE, WhereParameter.Operand.EQUAL).JoinColumn = "Num_Bloco"

        End With

    End Sub


    ''' <summary>
    ''' Consulta um determinado cenário
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do empreendimento</param>
    ''' <param name="numSet">Numero so set de viabilidade</param>
    ''' <returns>Um objeto do tipo SetViabilidade</returns>
    ''' <remarks>
    ''' Data: 20/05/2014
    ''' Modificado: 23/02/2015
    ''' </remarks>
    Public Function ConsultaCenarioViabilidade(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            Optional ByVal numSet As Integer = 0) As SetViabilidade

        Try
            Dim oSetViab As New SetViabilidade

            With oSetViab
                .Where.Emp_Set.Value = codEmpresa
                .Where.NumContEmpree_Set.Value = numContEmpreend
                .Where.CodEmpree_Set.Value = codEmpreend

                If numSet > 0 Then
                    .Where.Num_Set.Value = numSet
                End If

                ' There are no joins here, so the typed Where properties filter SetViabilidade
                ' directly. A numSet of zero or less returns every scenario of the contract.
                .Query.AddOrderBy("Num_Set", WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oSetViab
        Catch ex As Exception
            Throw
        End Try
    End Function

    '''<summary>
    ''' Retorna o objeto com valores do set consultado
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do empreendimento</param>
    ''' <param name="numSet">Numero so set de viabilidade</param>
    ''' <returns>Um objeto de cenário de viabilidade</returns>
    ''' <remarks>
    ''' Data: 01/05/2014
    ''' </remarks>
    Public Function RetornaCenarioViabilidade(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer) As SetViabilidadeInfo

        Try
            ' GetInfoData reads the current row of the loaded repository. With a positive numSet,
            ' that row is the requested scenario.
            Return ConsultaCenarioViabilidade(codEmpresa, codEmpreend, numContEmpreend, numSet).GetInfoData
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se o cenário de viabilidade informado está aprovado
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do empreendimento</param>
    ''' <param name="numSet">Numero so set de viabilidade</param>
    ''' <returns>Um boolean </returns>
    ''' <remarks>
    ''' Data: 11/06/2014
    ''' </remarks>
    Public Function CenarioEstaAprovado(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer) As Boolean

        Try
            ' Only a Status_Set of exactly 1 counts as approved.
            Return RetornaCenarioViabilidade(codEmpresa, codEmpreend, numContEmpreend, numSet).Status_Set = 1
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region " Gravação Cenários "

    ''' <summary>
    ''' Grava o cenário de viabilidade e executa as validações antes de gravar o cenário
    ''' </summary>
    ''' <param name="oSetViab">Objeto de negócios de set de viabilidade</param>
    ''' <param name="usuarioLogado">Login do usuário logado</param>
    ''' <returns>Objeto de resultado de execução</returns>
    ''' <remarks>
    ''' Data: 07/05/2014
    ''' </remarks>
    Public Function GravaSetViabilidadeInfo(
            ByVal oSetViab As SetViabilidadeInfo,
            ByVal usuarioLogado As String) As ResultadoExecucao

        Try
            Dim mensErro As New ResultadoExecucao
            Dim repSetViab As New SetViabilidade
            Dim validaSet As ValidadePermissao = Nothing
            Dim oGerPermissoes As New GerPermissoes()
            ' The scenario is treated as new when no row matches its company, development,
            ' contract and number. A Num_Set of zero or less drops the number filter, so the count
            ' then covers every scenario of the contract.
            Dim novo As Boolean = ConsultaCenarioViabilidade(oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, oSetViab.Num_Set).RowCount = 0

            ' Validation runs before the permission check. A validation failure is returned
            ' without consulting permissions, and nothing is written.
            mensErro = validaDadosSetViabilidade(oSetViab, novo)

            If mensErro.Sucesso Then
                If novo Then
                    ' Inserting requires the Inclusao permission on "VBSETVIABILIDADE", and
                    ' updating requires Alteracao. Without it, the denial message is added and
                    ' Sucesso becomes False.
                    validaSet = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Inclusao)

                    If validaSet.TemPermissao Then
                        ' The registration date and user are stamped only on insert. An update
                        ' keeps whatever values the caller's object carries.
                        oSetViab.DataCad_Set = Date.Now
                        oSetViab.UsrCad_Set = usuarioLogado
                        InserirSetViabilidade(oSetViab)
                    Else
                        mensErro.AddMensagem(validaSet.MensValidacao)
                        mensErro.Sucesso = False
                    End If
                Else
                    validaSet = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Alteracao)
                    If validaSet.TemPermissao Then
                        AlterarSetViabilidade(oSetViab)
                    Else
                        mensErro.AddMensagem(validaSet.MensValidacao)
                        mensErro.Sucesso = False
                    End If
                End If

            End If
            Return mensErro

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Inserir novo SetViabilidade
    ''' </summary>
    ''' <param name="oSetViab">Objeto de set de viabilidade</param>
    ''' <remarks>
    ''' Data: 01/05/2014
    ''' </remarks>
    Private Sub InserirSetViabilidade(ByVal oSetViab As SetViabilidadeInfo)
        Try
            Using re As New SetViabilidade
                re.Insert(oSetViab)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Alteração do set de viabilidade
    ''' </summary>
    ''' <param name="oSetViab">Objeto de SetViabilidade</param>
    ''' <remarks>
    ''' Data: 01/05/2014
    ''' </remarks>
    Private Sub AlterarSetViabilidade(ByVal oSetViab As SetViabilidadeInfo)
        Try
            Using re As New SetViabilidade
                re.Alter(oSetViab)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Blocos "

    ''' <summary>
    ''' Consulta da tabela de blocos
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do empreendimento</param>
    ''' <param name="numSet">Numero so set de viabilidade</param>
    ''' <returns>Um objeto do tipo BlocoEmpreend</returns>
    ''' <remarks>
    ''' Data: 20/05/2014
    ''' Modificado: 23/02/2015 
    ''' </remarks>
    Public Function ConsultaBlocosSet(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer,
            Optional ByVal numBloco As Integer = 0) As BlocoEmpreend
        Try
            Dim repBlocoEmpreend As New BlocoEmpreend

            With repBlocoEmpreend
                .Query.AddResultColumn("Anexos_Bloco")
                .Query.AddResultColumn("Cod_Bloco")
                .Query.AddResultColumn("CodEmpree_Bloco")
                .Query.AddResultColumn("DataEntrega_Bloco")
                .Query.AddResultColumn("DataFim_Bloco")
                .Query.AddResultColumn("DataInicio_Bloco")
                .Query.AddResultColumn("Descricao_Bloco")
                .Query.AddResultColumn("DtAlt_Bloco")
                .Query.AddResultColumn("Emp_Bloco")
                .Query.AddResultColumn("Num_Bloco")
                .Query.AddResultColumn("NumContEmpree_Bloco")
                .Query.AddResultColumn("NumSet_Bloco")
                .Query.AddResultColumn("UsrAlt_Bloco")

                .Where.Emp_Bloco.Value = codEmpresa
                .Where.CodEmpree_Bloco.Value = codEmpreend
                .Where.NumContEmpree_Bloco.Value = numContEmpreend
                ' A numBloco of zero or less returns every block of the scenario.
                .Where.NumSet_Bloco.Value = numSet

                If numBloco > 0 Then
                    .Where.Num_Bloco.Value = numBloco
                End If

                .Query.Load()

            End With

            Return repBlocoEmpreend

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Recupera o bloco selecionado
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do empreendimento</param>
    ''' <param name="numSet">Número do Cenário</param>
    ''' <param name="numBloco">Número do Bloco</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornaBlocoSet(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer,
            ByVal numBloco As Integer) As BlocoEmpreendInfo
        Try
            ' GetInfoData takes the current row. With numBloco 0 that is the first block the query
            ' returns.
            Return ConsultaBlocosSet(codEmpresa,
                                     codEmpreend,
                                     numContEmpreend,
                                     numSet,
                                     numBloco).GetInfoData
        Catch ex As Exception
            Throw
        End Try
    End Function


    Protected Friend Function RetornaListaBlocos(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer,
            Optional ByVal numBloco As Integer = 0) As List(Of Integer)
        Try
            Dim repBloco As New BlocoEmpreend
            Dim lista As New List(Of Integer)
            repBloco = ConsultaBlocosSet(codEmpresa,
                                         codEmpreend,
                                         numContEmpreend,
                                         numSet,
                                         numBloco)

            If repBloco.RowCount > 0 Then
                ' The repository is a cursor. Each pass reads Num_Bloco from the current row and
                ' then advances, so RowCount passes read every row once.
                For y = 1 To repBloco.RowCount

                    lista.Add(repBloco.Num_Bloco)
                    repBloco.MoveNext()

                Next
            Else
                ' With no blocks, the list holds a single -1 and is never empty. Callers pass it
                ' straight into an IN filter, and an empty IN list would not be valid SQL.
                lista.Add(-1)
            End If

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Unidades Empreendimento "

    ''' <summary>
    ''' Consulta as unidades do empreendimento para o set em questão
    ''' </summary>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="numEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreendimento">Número do contrato do empreendimento</param>
    ''' <param name="codUnidade">Código da unidade</param>
    ''' <param name="numBloco">Número do bloco</param>
    ''' <returns>Um objeto do tipo UnidadeEmpreend</returns>
    ''' <remarks>
    ''' Data: 20/05/2014
    ''' Modificado: 23/02/2015
    ''' </remarks>
    Public Function ConsultaUnidadesSet(
            ByVal numSet As Integer,
            ByVal numEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreendimento As String,
            Optional ByVal codUnidade As String = "",
            Optional ByVal numBloco As Integer = 0,
            Optional ByVal tipo As EnTipoUnidadeEmpreend = EnTipoUnidadeEmpreend.Todas) As UnidadeEmpreend

        Try
            Dim repUndEmpr As New UnidadeEmpreend
            Dim lista As New List(Of Integer)

            lista = RetornaListaBlocos(numEmpresa, codEmpreend, numContEmpreendimento, numSet, numBloco)
            If lista.Count > 0 Then
                With repUndEmpr
                    .Query.AddResultColumn("Anexos_UnE")
                    .Query.AddResultColumn("Area_UnE")
                    .Query.AddResultColumn("CodTipoUnid_UnE")
                    .Query.AddResultColumn("DataAlt_UnE")
                    .Query.AddResultColumn("DataCad_UnE")
                    .Query.AddResultColumn("NumBloco_UnE")
                    .Query.AddResultColumn("NumCatSetD_UnE")
                    .Query.AddResultColumn("NumCatSetR_UnE")
                    .Query.AddResultColumn("NumMesesAluguel_UnE")
                    .Query.AddResultColumn("NumMven_UnE")
                    .Query.AddResultColumn("QtdePerm_UnE")
                    .Query.AddResultColumn("QtdeUn_UnE")
                    .Query.AddResultColumn("RotatividadeEst_UnE")
                    .Query.AddResultColumn("Tipo_UnE")
                    .Query.AddResultColumn("UsrAlt_UnE")
                    .Query.AddResultColumn("UsrCad_UnE")
                    .Query.AddResultColumn("ValorCusto_UnE")
                    .Query.AddResultColumn("ValorVenda_UnE")


                    .Where.NumBloco_UnE.Operator = WhereParameter.Operand.IN
                    ' The IN operator takes its value as one comma-separated string. For example,
                    ' blocks 3, 7 and 9 become "3,7,9".
                    .Where.NumBloco_UnE.Value = String.Join(",", lista.ToArray)


                    ' An empty codUnidade leaves the unit-type filter off, and Todas leaves the
                    ' Tipo_UnE filter off.
                    If codUnidade <> String.Empty Then
                        .Where.CodTipoUnid_UnE.Value = codUnidade
                    End If

                    If tipo <> EnTipoUnidadeEmpreend.Todas Then
                        .Where.Tipo_UnE.Value = tipo
                    End If

                    .Query.AddOrderBy("NumBloco_UnE", WhereParameter.Dir.ASC)
                    .Query.Load()

                End With

                Return repUndEmpr
            End If

            Return repUndEmpr
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma unidadeInfo consultada
    ''' </summary>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="numEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreendimento">Número do contrato do empreendimento</param>
    '''<param name="numBloco">Número do bloco</param>
    '''<param name="codUnidade">Código da Unidade</param>
    ''' <returns>Um objeto do tipo unidadeInfo</returns>
    ''' <remarks>
    ''' Data: 04/05/2014
    ''' </remarks>
    Public Function RetornaUnidadeSet(
            ByVal numSet As Integer,
            ByVal numEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreendimento As String,
            Optional ByVal codUnidade As String = "",
            Optional ByVal numBloco As Integer = 0) As UnidadeEmpreendInfo

        ' GetInfoData returns the current row. With no code or block filter, that is the first
        ' unit of the scenario's blocks in block order.
        Return ConsultaUnidadesSet(numSet,
                                   numEmpresa,
                                   codEmpreend,
                                   numContEmpreendimento,
                                   codUnidade,
                                   numBloco, EnTipoUnidadeEmpreend.Todas).GetInfoData
    End Function

    ''' <summary>
    ''' Retorna as categorias das receitas existentes nas unidades
    ''' </summary>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="numEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreendimento">Número do contrato do empreendimento</param>
    ''' <returns>Um repositório de categorias set com as categorias</returns>
    ''' <remarks>
    ''' Data: 22/09/2014
    ''' </remarks>
    Public Function RetornaCatsReceitaUnidadesSet(
            ByVal numSet As Integer,
            ByVal numEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreendimento As String) As CategSet
        Try
            Return RetornaCagetoriasDasUnidadesSet(numSet, numEmpresa, codEmpreend, numContEmpreendimento, 1)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna as categorias das despesas existentes nas unidades
    ''' </summary>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="numEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreendimento">Número do contrato do empreendimento</param>
    ''' <returns>Um repositório de categorias set com as categorias</returns>
    ''' <remarks>
    ''' Data: 22/09/2014
    ''' </remarks>
    Public Function RetornaCatsDespesaUnidadesSet(
            ByVal numSet As Integer,
            ByVal numEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreendimento As String) As CategSet
        Try
            Return RetornaCagetoriasDasUnidadesSet(numSet, numEmpresa, codEmpreend, numContEmpreendimento, 0)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna as categorias existentes nas unidades
    ''' </summary>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="numEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreendimento">Número do contrato do empreendimento</param>
    ''' <param name="bytTipo">Tipo de categoria 1 = Receita ; 0 = Despesa</param>
    ''' <returns>Um repositório de categorias set com as categorias</returns>
    ''' <remarks>
    ''' Data: 21/09/2014
    ''' </remarks>
    Private Function RetornaCagetoriasDasUnidadesSet(
            ByVal numSet As Integer,
            ByVal numEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreendimento As String,
            ByVal bytTipo As Byte) As CategSet

        Try
            Dim repCatSet As New CategSet
            Dim repUnidadeEmp As New UnidadeEmpreend
            Dim oGerCategs As New GerCategoriasViabilidade

            'Consulta com base nas unidades
            With repUnidadeEmp
                ' Distinct returns each category code once, even when many units share it.
                .Query.Distinct = True
                ' bytTipo 1 reads the revenue category and 0 the expense category. Any other value
                ' adds no result column.
                If bytTipo = 1 Then
                    .Query.AddResultColumn("NumCatSetR_UnE", "Categoria")
                Else
                    If bytTipo = 0 Then
                        .Query.AddResultColumn("NumCatSetD_UnE", "Categoria")
                    End If
                End If

                .Where.NumBloco_UnE.Operator = WhereParameter.Operand.IN
                .Where.NumBloco_UnE.Value = String.Join(",", RetornaListaBlocos(numEmpresa, codEmpreend, numContEmpreendimento, numSet).ToArray)

                .Query.Load()
            End With

            ' se têm categorias então alimento o set com todas as categorias encontradas
            If repUnidadeEmp.RowCount > 0 Then

                For y = 1 To repUnidadeEmp.RowCount
                    ' Each distinct code is loaded as a full CategSet row and appended to the
                    ' result, in the order the query returned the codes.
                    repCatSet.AddNew(oGerCategs.RetornarCategoriaSetPorCodigo(repUnidadeEmp.DefaultView.Fields("Categoria").Value))
                    repUnidadeEmp.MoveNext()
                Next
            End If

            'Retornar ao primeiro registro
            repUnidadeEmp.DefaultView.MoveFirst()

            ' When no unit matches, an empty CategSet is returned.
            Return repCatSet

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a lista de unidades do repositório
    ''' </summary>
    ''' <param name="repUnidade">Repositório de unidades</param>
    ''' <returns>Uma lista de unidades info</returns>
    ''' <remarks>
    ''' Data: 05/05/2014
    ''' </remarks>
    Public Function RetornaListaUnidades(ByVal repUnidade As UnidadeEmpreend) As List(Of UnidadeEmpreendInfo)
        Try
            Dim listaUnidades As New List(Of UnidadeEmpreendInfo)

            If repUnidade.RowCount > 0 Then

                ' Reading starts at the repository's current row. A repository that has already
                ' been walked must be rewound before it is passed here.
                For x = 1 To repUnidade.RowCount

                    listaUnidades.Add(repUnidade.GetInfoData)
                    repUnidade.MoveNext()

                Next

            End If

            Return listaUnidades
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Velocidade de Venda "

    ''' <summary>
    ''' Consulta da velocidade de venda de uma unidade
    ''' </summary>
    ''' <param name="numBloco">Número do Bloco</param>
    ''' <param name="codUnidade">Código da unidade</param>
    ''' <param name="somenteComPermFisica">Se será filtrado somente as velocidades com perm. Física</param>
    ''' <returns>Um repositório de velocidade de venda</returns>
    ''' <remarks>
    ''' Data: 09/05/2014
    ''' </remarks>
    Public Function ConsultaVelocidadeVendaUnidade(
            ByVal numBloco As Integer,
            ByVal codUnidade As String,
            Optional ByVal somenteComPermFisica As Boolean = False) As VelocidadeVenda

        Try
            Dim repVelocidadeVenda As New VelocidadeVenda

            With repVelocidadeVenda
                .Where.NumBloco_VV.Value = numBloco
                .Where.CodTipoUnid_VV.Value = codUnidade

                If somenteComPermFisica Then
                    ' Comparing with >= 0 also drops rows where QtdePerFisica_VV is null, because
                    ' a SQL comparison with null is never true.
                    .Where.QtdePerFisica_VV.Operator = WhereParameter.Operand.GREATER_OR_EQUAL
                    .Where.QtdePerFisica_VV.Value = 0
                End If

                .Query.AddOrderBy("Mes_VV", WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return repVelocidadeVenda
        Catch ex As Exception
            Throw
        End Try
    End Function

    '''<summary>
    ''' Retorna um repositório com o periodo (data) e os valores somados do VGV por periodo
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Número do contrato do empreendimento</param>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="codBloco">Número do bloco</param>
    ''' <returns>Um obejto de VelovidadeVenda</returns>
    ''' <remarks>
    ''' Data: 16/09/2014
    ''' </remarks>
    Protected Friend Function BuscarValoresVGV(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer,
            Optional ByVal codBloco As Integer = 0,
            Optional ByVal calculoPermuta As Boolean = False) As VelocidadeVenda
        Try
            Dim repVelocidadeVenda As New VelocidadeVenda

            With repVelocidadeVenda
                ' In permuta mode, the values of each month are summed into Valor_VGV, which
                ' defaults to 0 when a month sums to null.
                If calculoPermuta Then
                    .Query.AddResultColumn("Mes_VV")
                    .Query.AddResultExpression("COALESCE(SUM(valor_vv),0)", "Valor_VGV")
                    .Query.AddGroupBy("Mes_VV")
                Else
                    .Query.AddResultExpression("*")
                End If
                .Joins.Add("UnidadeEmpreend", JoinParameter.enumJoinType.InnerJoin)
                .Joins("UnidadeEmpreend").CodTipoUnid_VV.JoinColumn = "CodTipoUnid_UnE"
                .Joins("UnidadeEmpreend").NumBloco_VV.JoinColumn = "NumBloco_UnE"

                ' A codBloco of 0 covers every block of the scenario through the block list, which
                ' is -1 when there are none.
                If codBloco > 0 Then
                    .Where.NumBloco_VV.Value = codBloco
                Else
                    .Where.NumBloco_VV.Operator = WhereParameter.Operand.IN
                    .Where.NumBloco_VV.Value = String.Join(",", RetornaListaBlocos(codEmpresa, codEmpreend, numContEmpreend, numSet).ToArray)
                End If

                ' Only sales-pace rows whose unit has Tipo_UnE equal to 0 are included.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_UnE", System.Data.SqlDbType.Int, WhereParameter.Operand.EQUAL, 0)
                .Query.Load()

            End With

            Return repVelocidadeVenda
        Catch ex As Exception
            Throw
        End Try
    End Function

    '''<summary>
    ''' Retorna uma lista com valores do VGV por periodo
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Número do contrato do empreendimento</param>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="codBloco">Número do bloco</param>
    ''' <returns>Um obejto de VelovidadeVenda</returns>
    ''' <remarks>
    ''' Data: 16/09/2014
    ''' </remarks>
    Protected Friend Function RetornaListaValoresVGV(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer,
            Optional ByVal codBloco As Integer = 0) As List(Of Double)

        Try
            Dim repVelocidadeVenda As New VelocidadeVenda
            Dim lstValores As New List(Of Double)

            repVelocidadeVenda = BuscarValoresVGV(codEmpresa, codEmpreend, numContEmpreend, numSet, codBloco, True)

            If repVelocidadeVenda.RowCount > 0 Then
                For y = 1 To repVelocidadeVenda.RowCount
                    ' The value is read by the name Valor_VGV, and the cursor is advanced through
                    ' DefaultView.
                    lstValores.Add(repVelocidadeVenda.DefaultView.Fields("Valor_VGV").Value)
                    repVelocidadeVenda.DefaultView.MoveNext()
                Next
            End If

            Return lstValores
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna uma lista com valores do VGV por periodo
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Número do contrato do empreendimento</param>
    ''' <param name="numSet">Numero do set</param>
    ''' <param name="codBloco">Número do bloco</param>
    ''' <returns>Um obejto de VelovidadeVenda</returns>
    ''' <remarks>
    ''' Data: 21/04/2015
    ''' </remarks>
    Protected Friend Function RetornarListaValoresVelVenda(
            ByVal codEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer,
            Optional ByVal codBloco As Integer = 0) As List(Of VelocidadeVendaInfo)

        Try
            Dim repVelocidadeVenda As New VelocidadeVenda
            Dim lstValores As New List(Of VelocidadeVendaInfo)

            repVelocidadeVenda = BuscarValoresVGV(codEmpresa, codEmpreend, numContEmpreend, numSet, codBloco, True)

            If repVelocidadeVenda.RowCount > 0 Then
                For y = 1 To repVelocidadeVenda.RowCount
                    Dim oInfo As New VelocidadeVendaInfo

                    oInfo.Valor_VV = repVelocidadeVenda.DefaultView.Fields("Valor_VGV").Value
                    oInfo.Mes_VV = repVelocidadeVenda.DefaultView.Fields("Mes_VV").Value

                    lstValores.Add(oInfo)
                    repVelocidadeVenda.MoveNext()
                Next
            End If

            ' The query has no ORDER BY, so the months are sorted here before returning.
            Return lstValores.OrderBy(Function(o) o.Mes_VV).ToList
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna a lista de velocidade de vendas
    ''' </summary>
    ''' <param name="repVelVenda">Repositório para consulta da lista</param>
    ''' <returns>Uma lista de velocidade de vendas</returns>
    ''' <remarks>
    ''' Data: 09/05/2014
    ''' </remarks>
    Public Function RetornaListaVelVendaInfo(ByVal repVelVenda As VelocidadeVenda) As List(Of VelocidadeVendaInfo)
        Try
            Dim lista As New List(Of VelocidadeVendaInfo)
            If repVelVenda.RowCount > 0 Then
                ' The repository is rewound first, so it can be passed in after another routine
                ' has already walked it.
                repVelVenda.DefaultView.MoveFirst()
                For x = 0 To repVelVenda.RowCount - 1
                    lista.Add(repVelVenda.GetInfoData)
                    repVelVenda.MoveNext()
                Next
            End If

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta da velocidade de venda de um determinado set de viabilidade
    ''' </summary>
    ''' <param name="oSetViab">Objeto de set de permuta</param>
    ''' <param name="somentePermFisica">Se será filtrado somente as velocidades com perm. Física</param>
    ''' <returns>Um repositório de velocidade de venda</returns>
    ''' <remarks>
    ''' Data: 09/05/2014
    ''' </remarks>
    Public Function ConsultaVelocidadeVendaSet(
            ByVal oSetViab As SetViabilidadeInfo,
            Optional ByVal somentePermFisica As Boolean = False,
            Optional ByVal bloco As Integer = 0) As VelocidadeVenda

        Try
            Dim repVelocidadeVenda As New VelocidadeVenda

            With repVelocidadeVenda
                ' A bloco of 0 covers every block of the scenario. Any other value filters by that
                ' block alone.
                If bloco = 0 Then
                    .Where.NumBloco_VV.Operator = WhereParameter.Operand.IN
                    .Where.NumBloco_VV.Value = String.Join(",", RetornaListaBlocos(oSetViab.Emp_Set, oSetViab.CodEmpree_Set, oSetViab.NumContEmpree_Set, oSetViab.Num_Set).ToArray)
                Else
                    .Where.NumBloco_VV.Value = bloco
                End If
                If somentePermFisica Then
                    .Where.QtdePerFisica_VV.Operator = WhereParameter.Operand.GREATER_OR_EQUAL
                    .Where.QtdePerFisica_VV.Value = 0
                End If

                .Query.Load()

            End With

            Return repVelocidadeVenda
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Excluir velocidade de venda
    ''' </summary>
    ''' <param name="numBloco">Número do bloco</param>
    ''' <param name="codUnidade">Código da unidade</param>
    ''' <param name="usuarioLogin">Nome do usuário logado</param>
    ''' <returns>Resultado de execução</returns>
    ''' <remarks>
    ''' Data: 09/05/2014
    ''' </remarks>
    Public Function ExcluiVelocidadeVendaUnidade(
            ByVal numBloco As Integer,
            ByVal codUnidade As String,
            ByVal usuarioLogin As String) As ResultadoExecucao
        Try
            Dim repVelocidade As New VelocidadeVenda
            Dim mensErro As New ResultadoExecucao

            mensErro.Sucesso = True

            repVelocidade = ConsultaVelocidadeVendaUnidade(numBloco, codUnidade)


            If repVelocidade.RowCount > 0 Then

                For Each oVelVenda As VelocidadeVendaInfo In RetornaListaVelVendaInfo(repVelocidade)
                    ' Each deletion's result replaces the previous one, so the returned result is
                    ' that of the last row. With no rows the result is a success.
                    mensErro = ExcluiVelocidadeVenda(oVelVenda, usuarioLogin)
                Next
            End If

            Return mensErro

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Realiza validação de segurança e exclui a velocidade de venda
    ''' </summary>
    ''' <param name="oVelVenda">Velocidade de vendas</param>
    ''' <param name="usuarioLogin">Nome do usuário logado</param>
    ''' <returns>Resultado de execução</returns>
    ''' <remarks>
    ''' Data: 09/05/2014
    ''' </remarks>
    Public Function ExcluiVelocidadeVenda(
            ByVal oVelVenda As VelocidadeVendaInfo,
            ByVal usuarioLogin As String) As ResultadoExecucao

        Try
            Dim validarSeg As New ValidadePermissao
            Dim mensErro As New ResultadoExecucao
            Dim oGerPermissoes As New GerPermissoes()

            mensErro.Sucesso = True

            ' The delete permission is checked separately for every row removed.
            validarSeg = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogin,
                                                 "VBCATEGORIA",
                                                 EnumPermissaoUAU.Exclusao)


            If validarSeg.TemPermissao Then
                ExcluiVelVenda(oVelVenda)
            Else
                mensErro.AddMensagem(validarSeg.MensValidacao)
                mensErro.Sucesso = False
            End If

            Return mensErro

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui a velocidade de venda sem validação de segurança
    ''' </summary>
    ''' <param name="oVelVenda">Velocidade de vendas</param>
    ''' <remarks>
    ''' Data: 09/05/2014
    ''' </remarks>
    Private Sub ExcluiVelVenda(ByVal oVelVenda As VelocidadeVendaInfo)
        Try
            Using re As New VelocidadeVenda
                re.Delete(oVelVenda)
            End Using
        Catch ex As Exception
            ' The deletion here does no permission check. Callers must go through
            ' ExcluiVelocidadeVenda for the check.
            Throw
        End Try

    End Sub

#End Region

#Region " Período Set "

    ''' <summary>
    ''' Consulta os periodos do set para as categorias informadas
    ''' </summary>
    ''' <param name="catSet">Número da categória do Set</param>
    ''' <param name="numBloco">Numero do bloco</param>
    ''' <param name="mesPeriodo">Datas para consultar o preiodo</param>
    ''' <returns>Uma lista de períodos</returns>
    ''' <remarks>
    ''' Data: 13/05/2014
    ''' </remarks>
    Public Function ConsultarPeriodoSet(
            catSet As Integer,
            numBloco As Integer,
            Optional mesPeriodo As Date = Nothing) As PeriodoSet
        Try
            Dim repPeriodo As New PeriodoSet

            With repPeriodo
                .Where.NumCatSet_Per.Value = catSet
                .Where.NumBloco_Per.Value = numBloco

                ' An omitted mesPeriodo is Date's default value, and this comparison then skips
                ' the month filter. In that case every month of the category and block is
                ' returned.
                If mesPeriodo <> Nothing Then
                    .Where.Mes_Per.Value = mesPeriodo
                End If

                .Query.Load()
            End With

            Return repPeriodo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os periodos do de todos os blocos referente a categoria informada
    ''' </summary>
    ''' <param name="catSet">Número da categória do Set</param>
    ''' <returns>Uma lista de períodos</returns>
    ''' <remarks>
    ''' Data: 13/05/2014
    ''' </remarks>
    Public Function ConsultarPeriodoSetPorCategoria(
            catSet As Integer) As PeriodoSet
        Try
            Dim repPeriodo As New PeriodoSet
            With repPeriodo
                .Where.NumCatSet_Per.Value = catSet
                .Query.Load()
            End With

            Return repPeriodo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma lista de períodos informados
    ''' </summary>
    ''' <param name="repPeriodoSet">Repositório de período</param>
    ''' <param name="PeriodoInicioMes">Se vai realizar o tratamento de converter a data para somente mes e ano</param>
    ''' <returns>Uma lista com os periodosInfo consultados</returns>
    ''' <remarks>
    ''' Data: 14/05/2014
    ''' </remarks>
    Protected Friend Function RetornaListaPeriodos(
            ByVal repPeriodoSet As PeriodoSet,
            Optional ByVal PeriodoInicioMes As Boolean = False) As List(Of PeriodoSetInfo)
        Try
            Dim listaPeriodos As New List(Of PeriodoSetInfo)
            Dim oPeriodoSetInfo As PeriodoSetInfo

            If repPeriodoSet.RowCount > 0 Then
                For i = 1 To repPeriodoSet.RowCount
                    oPeriodoSetInfo = New PeriodoSetInfo
                    oPeriodoSetInfo = repPeriodoSet.GetInfoData
                    If PeriodoInicioMes Then
                        ' This cuts the date to the first day of its month and drops the time. For
                        ' example, day 17 at 14:30 becomes day 1 at midnight. The text round trip
                        ' depends on the current culture, which must parse "MM/yyyy".
                        oPeriodoSetInfo.Mes_Per = CDate(Format(oPeriodoSetInfo.Mes_Per, "MM/yyyy"))
                    End If
                    listaPeriodos.Add(oPeriodoSetInfo)
                    repPeriodoSet.MoveNext()
                Next
            End If

            Return listaPeriodos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os período criados na tela de cenários de viabilidade para todos as categorias de receita ou despesas existentes 
    ''' entre as unidades 
    ''' </summary>
    ''' <param name="oSetViab">Objeto de set de viabilidade</param>
    ''' <param name="bytTipo">Tipo de categoria 1 = Receita ; 0 = Despesa</param>
    ''' <returns>Um repositório de período</returns>
    ''' <remarks>
    ''' Data: 20/05/2014
    ''' </remarks>
    Public Function ConsultaPeriodosDasCategoriasUnidades(ByVal oSetViab As SetViabilidadeInfo, bytTipo As Byte) As PeriodoSet
        Try
            Dim repPeriodo As New PeriodoSet
            Dim repCatSet As New CategSet

            ' bytTipo 1 selects revenue categories and 0 expense categories. Any other value
            ' leaves the category repository empty.
            If bytTipo = 1 Then
                repCatSet = RetornaCatsReceitaUnidadesSet(oSetViab.Num_Set,
                                                    oSetViab.Emp_Set,
                                                    oSetViab.CodEmpree_Set,
                                                    oSetViab.NumContEmpree_Set)
            Else
                If bytTipo = 0 Then
                    repCatSet = RetornaCatsDespesaUnidadesSet(oSetViab.Num_Set,
                                                            oSetViab.Emp_Set,
                                                            oSetViab.CodEmpree_Set,
                                                            oSetViab.NumContEmpree_Set)
                End If
            End If

            With repPeriodo
                .Where.NumCatSet_Per.Operator = WhereParameter.Operand.IN
                ' The category codes become a comma-separated IN list for the period query.
                .Where.NumCatSet_Per.Value = String.Join(",", New GerCategoriasViabilidade().RetornaListaCodigosCategSet(repCatSet).ToArray)
                .Query.Load()
            End With

            Return repPeriodo

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Valores dos Períodos "

    ''' <summary>
    ''' Grava um valor de período
    ''' </summary>
    ''' <param name="periodoSetInfo">Objeto de informação do PeriodoSet</param>
    ''' <returns>Objeto de resultado de execução</returns>
    ''' <remarks>
    ''' Data: 13/05/2014
    ''' </remarks>
    Public Function GravarValorPeriodoSet(periodoSetInfo As PeriodoSetInfo) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            Dim repPeriodoSet As New PeriodoSet
            ' This is an insert-or-update keyed by category, block and month. A row already stored
            ' for that month is overwritten with the new value.
            If ConsultarPeriodoSet(periodoSetInfo.NumCatSet_Per, periodoSetInfo.NumBloco_Per, periodoSetInfo.Mes_Per).RowCount = 0 Then
                InserirValorPeriodoSet(periodoSetInfo)
            Else
                AtualizarValorPeriodoSet(periodoSetInfo)
            End If
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            resultadoExecucao.AddMensagem("Falha ao executar a gravação dos dados")
            resultadoExecucao.Sucesso = False
            Return resultadoExecucao
        End Try
    End Function

    ''' <summary>
    ''' Inserir novo Periodo Set
    ''' </summary>
    ''' <param name="oPeriodoSetInfo">Objeto de Periodo Set</param>
    ''' <remarks>
    ''' Data: 13/05/2014
    ''' </remarks>
    Private Sub InserirValorPeriodoSet(ByVal oPeriodoSetInfo As PeriodoSetInfo)
        Try
            Using re As New PeriodoSet
                re.Insert(oPeriodoSetInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Preenche o objeto info do periodo set
    ''' </summary>
    ''' <param name="numCatSet">Número da categória do set</param>
    ''' <param name="mes">Data do mês</param>
    ''' <param name="valor">Valor da moeda</param>
    ''' <param name="numBloco">Número so bloco</param>
    ''' <param name="porc">Valor em porcentagem</param>
    ''' <returns>Objeto de periodo set</returns>
    ''' <remarks>
    ''' Data: 26/05/2014
    ''' </remarks>
    Public Function PreencheInfoPeriodoSet(
            numCatSet As Integer,
            mes As Date,
            valor As Double,
            numBloco As Integer,
            porc As Double) As PeriodoSetInfo

        ' porc is passed through as given. The same fraction-versus-percentage convention as the
        ' scenario rates is not enforced here.
        Return New PeriodoSetInfo(numCatSet, mes, valor, numBloco, porc)
    End Function


    ''' <summary>
    ''' Altera uma entidade de valor de um Periodo Set
    ''' </summary>
    ''' <param name="oPeriodoSetInfo">Objeto de Periodo Set</param>
    ''' <remarks>
    ''' Data: 13/05/2014
    ''' </remarks>
    Private Sub AtualizarValorPeriodoSet(ByVal oPeriodoSetInfo As PeriodoSetInfo)
        Try
            Using re As New PeriodoSet
                re.Alter(oPeriodoSetInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Limpa os valores do bloco informado
    ''' </summary>
    ''' <param name="numCatSet">Número da categória do set</param>
    ''' <param name="NumBloco">Número do bloco</param>
    ''' <remarks>
    ''' Data: 15/05/2014
    ''' </remarks>
    Public Sub LimpaValoresPeriodo(numCatSet As Integer, NumBloco As Integer)
        Try
            Dim lstPeriodos As New List(Of PeriodoSetInfo)
            ' Rows are deleted one at a time. A failure partway stops the loop and leaves the
            ' earlier rows already deleted.
            lstPeriodos = RetornaListaPeriodos(ConsultarPeriodoSet(numCatSet, NumBloco))
            ExcluiListaPeriodoSet(lstPeriodos)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Limpa os valores de uma categoria
    ''' </summary>
    ''' <param name="numCatSet">Número da categória do set</param>
    ''' <remarks>
    ''' Data: 15/05/2014
    ''' </remarks>
    Public Sub LimpaValoresPeriodoPorCategoria(numCatSet As Integer)
        Try
            Dim lstPeriodos As New List(Of PeriodoSetInfo)
            ' The period query for a category has no block filter, so every block's values for the
            ' category are removed.
            lstPeriodos = RetornaListaPeriodos(ConsultarPeriodoSetPorCategoria(numCatSet))
            ExcluiListaPeriodoSet(lstPeriodos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Excluir uma lista de periodos set
    ''' </summary>
    ''' <param name="listaPeriodos">Lista de Periodo Set</param>
    ''' <remarks>
    ''' Data: 15/05/2014
    ''' </remarks>
    Private Sub ExcluiListaPeriodoSet(ByVal listaPeriodos As List(Of PeriodoSetInfo))
        Try

            If listaPeriodos.Count > 0 Then
                For Each oPeriodoSet As PeriodoSetInfo In listaPeriodos
                    ExcluirPeriodoSet(oPeriodoSet)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Excluir Periodo Set
    ''' </summary>
    ''' <param name="oPeriodoSetInfo">Objeto de Periodo Set</param>
    ''' <remarks>
    ''' Data: 15/05/2014
    ''' </remarks>
    Private Sub ExcluirPeriodoSet(ByVal oPeriodoSetInfo As PeriodoSetInfo)
        Try
            Using re As New PeriodoSet
                re.Delete(oPeriodoSetInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Excluir todos os itens da categoria de receita
    ''' </summary>
    ''' <param name="oSetViab">Objeto de set de viabilidade</param>
    ''' <remarks>
    ''' Data: 08/11/2014
    ''' </remarks>
    Public Sub ExcluiValoresReceitaSet(oSetViab As SetViabilidadeInfo)
        Try
            Dim lista As New List(Of Integer)
            ' The revenue categories come from the units of the scenario's blocks. Each one then
            ' loses all its period values.
            lista = New GerCategoriasViabilidade().RetornaListaCodigosCategSet(
                        RetornaCatsReceitaUnidadesSet(
                            oSetViab.Num_Set,
                            oSetViab.Emp_Set,
                            oSetViab.CodEmpree_Set,
                            oSetViab.NumContEmpree_Set))

            If lista.Count > 0 Then
                For Each idCategSet In lista
                    LimpaValoresPeriodoPorCategoria(idCategSet)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Financiamento e Securitização "

    ''' <summary>
    ''' Consulta repositório de financiamentos
    ''' </summary>
    ''' <param name="numEmpresa">Número da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do emprendimento</param>
    ''' <param name="numSet">Número do set</param>
    ''' <returns>Um repositório de financiamentos</returns>
    ''' <remarks>
    ''' Data: 13/08/2014
    ''' </remarks>
    Public Function ConsultaFinanciamentoSet(
            ByVal numEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer) As FinanciamentoEtapa

        Try
            Dim repFinanciamento As New FinanciamentoEtapa

            With repFinanciamento

                .Query.AddResultColumn("DataAlt_FinEt")
                .Query.AddResultColumn("DataCad_FinEt")
                .Query.AddResultColumn("DataPgtoFin_FinEt")
                .Query.AddResultColumn("NumBloco_FinEt")
                .Query.AddResultColumn("NumCatFin_FinEt")
                .Query.AddResultColumn("NumCatFinPgto_FinEt")
                .Query.AddResultColumn("NumCatJuros_FinEt")
                .Query.AddResultColumn("NumCatTAC_FinEt")
                .Query.AddResultColumn("NumMven_FinEt")
                .Query.AddResultColumn("NumParcPgtoFin_FinEt")
                .Query.AddResultColumn("PorcExec_FinEt")
                .Query.AddResultColumn("PorcFin_FinEt")
                .Query.AddResultColumn("PorcTAC_FinEt")
                .Query.AddResultColumn("Tipo_FinEt")
                .Query.AddResultColumn("TxJuros_FinEt")
                .Query.AddResultColumn("TxJurosAno_FinEt")
                .Query.AddResultColumn("UsrAlt_FinEt")
                .Query.AddResultColumn("UsrCad_FinEt")
                .Query.AddResultColumn("ValorPrincipal_FinEt")
                .Query.AddResultColumn("ValorTAC_FinEt")

                ' Financing rows are limited to the scenario's blocks. The block list is -1 when
                ' the scenario has none.
                .Where.NumBloco_FinEt.Operator = WhereParameter.Operand.IN
                .Where.NumBloco_FinEt.Value = String.Join(",", RetornaListaBlocos(numEmpresa,
                                                                        codEmpreend,
                                                                        numContEmpreend,
                                                                        numSet).ToArray)

                .Query.AddOrderBy("NumBloco_FinEt", WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return repFinanciamento
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Consulta repositório de securitização
    ''' </summary>
    ''' <param name="numEmpresa">Número da empresa</param>
    ''' <param name="codEmpreend">Código do empreendimento</param>
    ''' <param name="numContEmpreend">Código do contrato do empreendimento</param>
    ''' <param name="numSet">Número do set</param>
    ''' <returns>Um repositório de securitização</returns>
    ''' <remarks>
    ''' Data: 13/08/2014
    ''' </remarks>
    Public Function ConsultaSecuritizacaoSet(
            ByVal numEmpresa As Integer,
            ByVal codEmpreend As String,
            ByVal numContEmpreend As String,
            ByVal numSet As Integer) As SecuritizacaoEtapa

        Try
            Dim repSecuritizaao As New SecuritizacaoEtapa

            With repSecuritizaao

                .Query.AddResultColumn("DataAlt_SecET")
                .Query.AddResultColumn("DataCad_SecEt")
                .Query.AddResultColumn("DataDesconto_SecEt")
                .Query.AddResultColumn("NumBloco_SecEt")
                .Query.AddResultColumn("NumCat_SecEt")
                .Query.AddResultColumn("NumCatTAC_SecEt")
                .Query.AddResultColumn("PorcRecebivel_SecEt")
                .Query.AddResultColumn("PorcTAC_SecEt")
                .Query.AddResultColumn("TxBanco_SecEt")
                .Query.AddResultColumn("UsrAlt_SecEt")
                .Query.AddResultColumn("UsrCad_SecEt")
                .Query.AddResultColumn("ValorTAC_SecEt")
                .Query.AddResultColumn("VPLCarteira_SecEt")

                ' Securitization rows are limited to the scenario's blocks in the same way as
                ' financing.
                .Where.NumBloco_SecEt.Operator = WhereParameter.Operand.IN
                .Where.NumBloco_SecEt.Value = String.Join(",", RetornaListaBlocos(numEmpresa,
                                                                        codEmpreend,
                                                                        numContEmpreend,
                                                                        numSet).ToArray)

                .Query.AddOrderBy("NumBloco_SecEt", WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return repSecuritizaao
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region " Validações "

    ''' <summary>
    ''' Validação de campos obrigatórios do set de viabilidade
    ''' </summary>
    ''' <param name="oSetViab">Objeto de SetViabilidade</param>
    ''' <returns>Objeto de resultado de execução</returns>
    ''' <remarks>
    ''' Data: 01/05/2014
    ''' </remarks>
    Public Function validaDadosSetViabilidade(
            ByVal oSetViab As SetViabilidadeInfo,
            ByVal isNovo As Boolean) As ResultadoExecucao

        Try
            Dim erro As New ResultadoExecucao

            ' Sucesso starts False, so every early return reports failure. Only a run that passes
            ' every check reaches the True below.
            erro.Sucesso = False

            ' Início da validação
            If oSetViab.IsColumnNull("DtInicio_Set") Then
                erro.AddMensagem("O campo Data ínicio é um campo obrigátorio.")
                Return erro
            End If

            ' Fim da validação
            If oSetViab.IsColumnNull("DtFim_Set") Then
                erro.AddMensagem("O campo Data fim é um campo obrigátorio.")
                Return erro
            End If

            ' Equal start and end dates are accepted. Only a start later than the end is rejected.
            If oSetViab.DtInicio_Set > oSetViab.DtFim_Set Then
                erro.AddMensagem("O campo Data ínicio não deve ser superior ao campo Data fim.")
                Return erro
            End If

            ' Taxa de atratividade
            If oSetViab.IsColumnNull("TxAtratividade_Set") Then
                erro.AddMensagem("O campo Tx. Atratividade é um campo obrigátorio.")
                Return erro
            End If

            ' Rates are fractions, so 1 means 100%. For example, 1.05 is rejected and 1 passes. No
            ' lower bound is checked.
            If oSetViab.TxAtratividade_Set > 1 Then
                erro.AddMensagem("A taxa de Atratividade não pode ser maior que 100%.")
                Return erro
            End If

            ' Taxa de reinvestimento
            If oSetViab.IsColumnNull("TxReinvestimento_Set") Then
                erro.AddMensagem("O campo Tx. Reinvest. (%) é um campo obrigátorio.")
                Return erro
            End If

            If oSetViab.TxReinvestimento_Set > 1 Then
                erro.AddMensagem("A taxa de reinvestimento não pode ser maior que 100%.")
                Return erro
            End If

            ' Taxa de financiamento
            If oSetViab.IsColumnNull("TxFinanciamento_Set") Then
                erro.AddMensagem("O campo Tx. Financ. (%) é um campo obrigátorio.")
                Return erro
            End If

            If oSetViab.TxFinanciamento_Set > 1 Then
                erro.AddMensagem("A taxa de financiamento não pode ser maior que 100%.")
                Return erro
            End If

            'Categorias inadimplencia
            If Not oSetViab.IsColumnNull("CategDespInad_Set") Or Not oSetViab.IsColumnNull("CategRecInad_Set") Or Not oSetViab.IsColumnNull("ModVendaInad_Set") Then
                If oSetViab.IsColumnNull("TxInadimplencia_Set") Then
                    erro.AddMensagem("Informe a taxa de Inadimplência.")
                    Return erro
                End If

                If oSetViab.IsColumnNull("NumMesRecup_Set") Then
                    erro.AddMensagem("Informe o numero de meses para a recuperação da inadimplência.")
                    Return erro
                End If

                If oSetViab.IsColumnNull("CategDespInad_Set") Then
                    erro.AddMensagem("Informe a categoria de despesa inadimplência.")
                    Return erro
                End If
                If oSetViab.IsColumnNull("CategRecInad_Set") Then
                    erro.AddMensagem("Informe uma categoria de receita para a recuperaçao da inadimplência.")
                    Return erro
                End If
                If oSetViab.IsColumnNull("ModVendaInad_Set") Then
                    erro.AddMensagem("Informe um Modelo de venda para inadimplência.")
                    Return erro
                End If
            End If

            'Validação para mês de inicio da permuta para ser menor que a data final setviab
            If Not oSetViab.IsColumnNull("MesInicioPermuta_Set") AndAlso
                DateAdd(DateInterval.Month, oSetViab.MesInicioPermuta_Set, oSetViab.DtInicio_Set) > oSetViab.DtFim_Set Then

                erro.AddMensagem("O mês de início da permuta não deve passar da data final do cenário.")
                Return erro
            End If

            ' The permuta checks apply only to updates. A new scenario is saved without them.
            If Not isNovo Then
                ' Unless BasCalcPermuta_Set is 2, a positive permuta percentage or limit requires
                ' a permuta category.
                If oSetViab.IsColumnNull("CategPermuta_Set") AndAlso oSetViab.BasCalcPermuta_Set <> 2 Then
                    If oSetViab.PorcPerm_set > 0 _
                    Or (Not oSetViab.IsColumnNull("LimitePermuta_Set") AndAlso oSetViab.LimitePermuta_Set > 0) _
                    Then

                        erro.AddMensagem("Necessário informar a categoria de permuta para que seja possível realizar os cálculos dos valores de permuta.")
                        Return erro
                    End If
                End If

                ' Filling in any one of the three physical-permuta fields makes all three
                ' mandatory.
                If Not oSetViab.IsColumnNull("TaxaAdmPerFisica_Set") Or Not oSetViab.IsColumnNull("CategAdmPerFisica_Set") Or Not oSetViab.IsColumnNull("CategPerFisica_Set") Then
                    If oSetViab.IsColumnNull("TaxaAdmPerFisica_Set") Then
                        erro.AddMensagem("O campo: Taxa de administração, da configuração de permuta física deve ser preenchido, para quer seja gerado os valores de permuta.")
                        Return erro
                    End If
                    If oSetViab.IsColumnNull("CategAdmPerFisica_Set") Then
                        erro.AddMensagem("O campo: Categoria de adm. permuta, da configuração de permuta física deve ser preenchido, para quer seja gerado os valores de permuta.")
                        Return erro
                    End If
                    If oSetViab.IsColumnNull("CategPerFisica_Set") Then
                        erro.AddMensagem("O campo: Categoria permuta física, da configuração de permuta física deve ser preenchido, para quer seja gerado os valores de permuta.")
                        Return erro
                    End If
                End If

            End If
            erro.Sucesso = True

            Return erro
        Catch ex As Exception

            Throw

        End Try

    End Function


#End Region


End Class
