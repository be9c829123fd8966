' Builds and runs the lookups behind the sales-proposal screen, and saves proposal insurance
' records. One lookup lists plan products for a company and construction site that the given user
' may see, filtered by contract type. Another lists the units of one product that can still be
' offered, leaving out units already tied to confirmed proposals (and to active ones, when a
' company setting asks for it), and prices them from the latest price category in effect at the
' proposal date. Each query is assembled on a DAL entity object by adding result columns, joins
' and WHERE fragments in order. It is then run by Load, and the loaded entity is returned as the
' result set.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Talledex.UAU.Repositorio.Exceptions
Imports System.Math
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.CommandLineGenerators
Imports Talledex.UAU.Repositorio.ProcParameters
Imports Talledex.UAU.Dal.Entities
Imports Talledex.UAU.Dal.EntitiesCollections
Imports System.Transactions

Partial Public Class GerPropostaVenda

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region "ROTINAS DA VISAO DE PLANO DE PRODUTOS PARA A PROPOSTA"
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function ConsultarPlanProdPorEmpresaObraVendedor(ByVal Empresa_ppl As Int16, _
                                                            ByVal Obra_ppl As String, _
                                                            ByVal nomePes As String, _
                                                            ByVal tipoContrato As Integer) As PlanProd
        ' Returns the loaded PlanProd collection itself. It holds one row per distinct plan item
        ' that has a nonzero sold quantity and a nonzero product, and that belongs to a work open
        ' to nomePes or to no specific user. The product must be active, and the unit must match
        ' the requested contract type.
        Try
            Dim oPlanProdCOL As New PlanProd
            Dim oObrUsr As New ObrUsr


            '######configurar para trazer os itens de descricao unica############

            With oPlanProdCOL

                ' The UnidadePer inner join below can match several unit rows per plan product,
                ' and the ObrUsr join can match several users. None of their columns is selected,
                ' so Distinct collapses those repeats into one row per plan item.
                .Query.Distinct = True

                .Query.AddResultColumn(oPlanProdCOL.Parameters.Empresa_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Obra_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Descricao_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Prod_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.QtdeVen_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Unid_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Tipo_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Contrato_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.CodPes_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Nome_pes.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Item_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Controle_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.PorcentComissao_ppl.ColumnName)
                .Query.AddResultColumn(oPlanProdCOL.Parameters.Atividade_psc.ColumnName)

                ' oObrUsr is also the source of the Usr_uo column name used in the user filter
                ' below, so it must exist before that filter is added.
                oObrUsr = New ObrUsr

                ' This is a left join, so works with no user-permission row still come through
                ' with Usr_uo as NULL. The IS NULL branch of the user filter relies on this.
                .Joins.Add(oObrUsr.Esquema, DAL.JoinParameter.enumJoinType.Left)
                .Joins(oObrUsr.Esquema).Empresa_ppl.JoinColumn = oObrUsr.Parameters.Emp_uo.ColumnName
                .Joins(oObrUsr.Esquema).Obra_ppl.JoinColumn = oObrUsr.Parameters.Obr_uo.ColumnName

                ' An inner join: plan items whose product has no unit row in UnidadePer for the
                ' same company and work are dropped.
                .Joins.Add("UnidadePer", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("UnidadePer").Empresa_ppl.JoinColumn = "Empresa_unid"
                .Joins("UnidadePer").Obra_ppl.JoinColumn = "Obra_unid"
                .Joins("UnidadePer").Prod_ppl.JoinColumn = "Prod_unid"

                Dim oUnidadeDetalherCol As UnidadeDetalhe

                ' UnidadeDetalhe is joined through UnidadePer's columns, not PlanProd's, so it
                ' must be added after the UnidadePer join. Being a left join, units without a
                ' detail row give a NULL TipoContrato_udt.
                .Joins.Add(oUnidadeDetalherCol.Esquema, DAL.JoinParameter.enumJoinType.Left)
                .Joins(oUnidadeDetalherCol.Esquema).AddJoinCondition(.Joins("UnidadePer"), UnidadePer.Parameters.Empresa_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = oUnidadeDetalherCol.Parameters.Empresa_udt.ColumnName
                .Joins(oUnidadeDetalherCol.Esquema).AddJoinCondition(.Joins("UnidadePer"), UnidadePer.Parameters.Prod_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = oUnidadeDetalherCol.Parameters.Prod_udt.ColumnName
                .Joins(oUnidadeDetalherCol.Esquema).AddJoinCondition(.Joins("UnidadePer"), UnidadePer.Parameters.NumPer_unid, DAL.WhereParameter.Operand.Equal).JoinColumn = oUnidadeDetalherCol.Parameters.NumPer_udt.ColumnName

                ' Pessoas supplies Nome_pes for the result, matched on the plan item's person
                ' code.
                .Joins.Add("Pessoas")
                .Joins("Pessoas").CodPes_ppl.JoinColumn = "Cod_pes"

                ' PrdSrv supplies Atividade_psc for the result and the AtInat_psc column used by
                ' the active-product filter.
                Dim oPrdSrv As New PrdSrv
                .Joins.Add(oPrdSrv.Esquema)
                .Joins(oPrdSrv.Esquema).Prod_ppl.JoinColumn = oPrdSrv.Parameters.NumProd_psc.ColumnName



                ' These typed Where values are combined with the fragments added through Query
                ' using the "AND" passed to Load.
                .Where.Empresa_ppl.Value = Empresa_ppl
                .Where.Obra_ppl.Value = Obra_ppl
                ' Both QtdeVen_ppl and Prod_ppl use the Different operator against 0, which
                ' excludes items with no sold quantity and items with product 0.
                .Where.QtdeVen_ppl.Operator = WhereParameter.Operand.Different
                .Where.QtdeVen_ppl.Value = 0
                .Where.Prod_ppl.Value = 0
                .Where.Prod_ppl.Operator = WhereParameter.Operand.Different
                ' Adds the group (Usr_uo = nomePes OR Usr_uo IS NULL). A work with explicit
                ' permissions shows only for that user, and a work with none shows for everyone.
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oObrUsr.Parameters.Usr_uo.ColumnName, System.Data.SqlDbType.VarChar, WhereParameter.Operand.Equal, nomePes)
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oObrUsr.Parameters.Usr_uo.ColumnName, System.Data.SqlDbType.VarChar, WhereParameter.Operand.IsNull, Nothing)
                .Query.CloseParenthesis()
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                Dim oUnidadeDetalhe2 As New UnidadeDetalhe
                .Query.OpenParenthesis()
                ' With tipoContrato 0 the group becomes (TipoContrato_udt IS NULL OR
                ' TipoContrato_udt = 0), so units without a detail row are kept. For any other
                ' value, only units with exactly that contract type pass. For example, 2 excludes
                ' both NULL and 0.
                If tipoContrato = 0 Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oUnidadeDetalhe2.Parameters.TipoContrato_udt.ColumnName, System.Data.SqlDbType.Int, WhereParameter.Operand.IsNull, Nothing)
                End If
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oUnidadeDetalhe2.Parameters.TipoContrato_udt.ColumnName, System.Data.SqlDbType.Int, WhereParameter.Operand.Equal, tipoContrato)
                .Query.CloseParenthesis()
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ' The value is passed as the string "0" while declared as SqlDbType.Int. It keeps
                ' only products whose AtInat_psc equals 0.
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oPrdSrv.Parameters.AtInat_psc.ColumnName, System.Data.SqlDbType.Int, WhereParameter.Operand.Equal, "0")
                .Query.CloseParenthesis()
                ' Rows are sorted by description so callers receive them in alphabetical order.
                .Query.AddOrderBy(oPlanProdCOL.Parameters.Descricao_ppl.ColumnName, WhereParameter.Dir.ASC)

                ' Load runs the query assembled above, so every column, join and condition has to
                ' be registered before this call.
                .Query.Load("AND")
            End With

            Return oPlanProdCOL

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its original stack trace; the handler
            ' adds nothing.
            Throw

        End Try
    End Function
#End Region


    Public Function ConsultarPlanProdPerson(ByVal statusPer As String, ByVal empresa As Integer, ByVal obra As String, ByVal nomePes As String, ByVal numProp As Integer, ByVal codProd As Integer, ByVal dataProp As String, ByVal tipoContrato As Integer) As UnidadePer
        ' Collects the product and unit numbers of items already in proposals, then queries the
        ' product's units with those unit numbers excluded. For example, confirmed items (product
        ' 10, unit 3) and (10, 5) build strItens "10,10," and strPers "3,5,". These are trimmed to
        ' "10,10" and "3,5", and MontaConsultaPerson then filters NumPer_unid NOT IN 3,5.
        Try
            Dim info As UnidadePer
            Dim strItens As String = ""
            Dim strPers As String = ""
            Dim oProposta As New PropostaItens
            Dim oPar As New GerConfiguracoesUAU
            Dim dsDados As New DataSet

            'verifica se existe proposta dentro da opção selecionada no combo, caso exista traz as pessoas que já estão em proposta.
            'proposta diferente de desistência ou reprovada.
            oProposta = Me.ConsultarPropostaItens(empresa, EnumStatusProposta.Confirmada, codProd, 0)
            ' The loop walks the result with MoveNext until EOF, appending each value followed by
            ' a comma. A trailing comma is therefore always left for the trimming step below.
            While Not oProposta.DefaultView.EOF
                strItens = strItens & oProposta.Prod_pit.ToString & ","
                strPers = strPers & oProposta.NumPer_pit.ToString & ","
                oProposta.MoveNext()
            End While
            ' verificar parametro para ver quais pessoas que ele já pode gerar proposta no grid, a partir de proposta ativa. Só pode gerar proposta de uma pessoa por proposta ativa.
            If Val(oPar.ConsultaConfigEmpresa(empresa, "WUmaPropostaAtiva", "")) = 1 Then
                ' This second call passes numProp as the last argument where the confirmed lookup
                ' passes 0. Its items are appended to the same two lists.
                oProposta = Me.ConsultarPropostaItens(empresa, EnumStatusProposta.Ativa, codProd, numProp)
                While Not oProposta.DefaultView.EOF
                    strItens = strItens & oProposta.Prod_pit.ToString & ","
                    strPers = strPers & oProposta.NumPer_pit.ToString & ","
                    oProposta.MoveNext()
                End While
            End If
            ' The lists are trimmed only when both are non-empty; with no proposal items, strPers
            ' stays "" and no unit exclusion is applied.
            If Trim(strPers) <> "" And Trim(strItens) <> "" Then
                ' Left with Len - 1 drops the single trailing comma left by the loops.
                strItens = Left(strItens, Len(strItens) - 1)
                strPers = Left(strPers, Len(strPers) - 1)
                MontaWhereDoisCampos(strItens, strPers, "Prod_unid", "NumPer_unid")
            End If
            ' strPers is passed as naoBuscarPer; codProd is an Integer here but the parameter is a
            ' String, so Visual Basic converts it implicitly.
            info = Me.MontaConsultaPerson(empresa, obra, nomePes, codProd, dataProp, statusPer, strPers, tipoContrato)
            Return info
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''''''''''''''''''''''''''''''''''''''''
    'monta campos excluindo os que entraram na consulta
    ''''''''''''''''''''''''''''''''''''''''
    Public Function MontaWhereDoisCampos(ByVal strValor1 As String, ByVal strValor2 As String, ByVal strCampo1 As String, ByVal strCampo2 As String) As String
        ' Pairs two comma-separated lists by position into one OR-joined filter on two columns.
        ' For example, "10,12" and "3,5" with Prod_unid and NumPer_unid give "((Prod_unid = 10 AND
        ' NumPer_unid = 3) OR (Prod_unid = 12 AND NumPer_unid = 5) )". Values are inserted as raw
        ' text, so they must already be valid SQL literals.
        Try
            Dim strValor3 As String = ""  ' armazena os valores do strValor 1 passado como parametro
            Dim strValor4 As String = ""  ' armazena os valores do strValor 2 passado como parametro
            Dim strAux As String = ""  ' é o valor strValor1 passado para tratamento para montar o valor3
            Dim strAux2 As String = "" ' é o valor strValor2 passado para tratamento para montar o valor4
            Dim strValorWhere As String = ""  ' valor retornado para ser usado no Where

            MontaWhereDoisCampos = ""  ' função retorna uma string, que será usada no Where depois, já pronta para ser usada nele.
            ' Returns an empty string only when both lists are blank. If only one is blank, the
            ' loop still runs.
            If Trim(strValor1) = "" And Trim(strValor2) = "" Then Exit Function
            ' A comma is appended to each list so that every item, including the last, is
            ' terminated and the same InStr-based extraction works for all of them.
            strAux = strValor1 + ","
            strAux2 = strValor2 + ","
            ' The loop is driven by the first list alone. The second must hold at least as many
            ' items, otherwise InStr returns 0 and Mid receives a length of -1.
            While strAux <> ""
                ' Takes the text before the first comma as the current item of the first list.
                strValor3 = Mid(strAux, 1, InStr(1, strAux, ",") - 1)
                ' Replace with start 1 and count 1 removes only the first occurrence of the
                ' "item," prefix. That occurrence is the one at the start, so a later identical
                ' item is left for the next iteration.
                strAux = Trim(Replace(strAux, Mid(strAux, 1, InStr(1, strAux, ",")), "", 1, 1))
                strValor4 = Mid(strAux2, 1, InStr(1, strAux2, ",") - 1)
                strAux2 = Trim(Replace(strAux2, Mid(strAux2, 1, InStr(1, strAux2, ",")), "", 1, 1))
                ' Each pair becomes "(campo1 = v1 AND campo2 = v2) OR ", and the trailing "OR " is
                ' stripped after the loop.
                strValorWhere = strValorWhere & "(" & strCampo1 & " = " & strValor3 & " AND " & strCampo2 & " = " & strValor4 & ") OR "
            End While
            ' Removing three characters strips "OR " and leaves a trailing space before the
            ' closing parenthesis.
            strValorWhere = Left(strValorWhere, Len(strValorWhere) - 3)
            ' The whole OR chain is wrapped in parentheses so it can be ANDed with other
            ' conditions without precedence problems.
            MontaWhereDoisCampos = "(" & strValorWhere & ")"

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''
    'verifica se existe proposta da unidade 
    ''''''''''''''''''''''''''''''''''''''''
    Private Function MontaConsultaPerson(ByVal empresa As Integer, _
                                   ByVal obra As String, _
                                   ByVal nomePes As String, _
                                   ByVal codProd As String, _
                                   ByVal dataProp As String, _
                                   ByVal statusPer As String, _
                                   ByVal naoBuscarPer As String, _
                                   ByVal tipoContrato As Integer) As UnidadePer
        ' Builds a UnidadePer query for one product, company and work. It adds computed prices,
        ' user permissions, contract type, a sale-status NOT LIKE filter and an optional list of
        ' unit numbers to skip, and returns the loaded UnidadePer.
        Try
            Dim oUnid As New UnidadePer
            Dim oCategoria As New CategoriasPrecoProd

            With oUnid
                .Query.AddResultColumn(oUnid.Parameters.Anexos_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Prod_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Empresa_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Prod_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.NumPer_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Obra_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.NumObe_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Cod_obe.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.FracaoIdeal_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Identificador_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Qtde_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Codigo_Unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.PorcentPr_Unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.Vendido_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.TipoContrato_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.ReterPrimAluguel_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.PorcTaxaAdm_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.QtdeParcPrimAluguel_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.PorcPrimAluguel_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.DataCad_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.UsrCad_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.C1_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.TipoUnidShop_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.NumFatorLocal_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.NumLojaShop_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.FrenteShop_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.LarguraShop_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.ProfundShop_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.AreaUtilConstruida_udt.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.ValorM2_udt.ColumnName)

                ' For contract types 1, 2, 4 and 5, PrecoMin is the unit's own ValPreco_unid. For
                ' any other type, including NULL from a missing detail row, it is PorcentPr_Unid
                ' percent of the category price. For example, 110 and 1000.00 give 1100.00, and
                ' ValorTotal multiplies by Qtde_Unid, so 2 units give 2200.00.
                Dim sqlstr As String = _
                    "CASE " & _
                          "WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2, 4, 5) THEN " & _
                                "UnidadePer.ValPreco_unid " & _
                          "ELSE " & _
                                "ROUND((UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp), 2) " & _
                        "END " & _
                    "AS PrecoMin, " & _
                    "CASE " & _
                          "WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2, 4, 5) THEN " & _
                                "(UnidadePer.Qtde_Unid * UnidadePer.ValPreco_unid) " & _
                          "ELSE " & _
                                "(" & _
                                "UnidadePer.Qtde_Unid * (ROUND(UnidadePer.PorcentPr_Unid / " & _
                                "100 * TabValMin.Valor_cpp, 2) " & _
                                ")" & _
                                ") " & _
                    "END as ValorTotal  "

                .Query.AddResultExpression(sqlstr)

                .Query.AddResultColumn(oUnid.Parameters.ObjEspelhoTop_unid.ColumnName)
                .Query.AddResultColumn(oUnid.Parameters.ObjEspelhoLeft_unid.ColumnName)

                '2 - trazer as pessoas permitidas de acordo com a obra da proposta
                Dim oObraUsr As New ObrUsr
                ' A left join, so works without user-permission rows reach the Usr_uo IS NULL
                ' branch of the filter below.
                .Joins.Add(oObraUsr.Esquema, DAL.JoinParameter.enumJoinType.Left)
                .Joins(oObraUsr.Esquema).Empresa_unid.JoinColumn = oObraUsr.Parameters.Emp_uo.ColumnName
                .Joins(oObraUsr.Esquema).Obra_unid.JoinColumn = oObraUsr.Parameters.Obr_uo.ColumnName

                'JOIN COM TABELA DE CATEGORIA DE PREÇO 2###############################################################
                Dim numProd As String = Integer.Parse(codProd, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
                ' numProd is codProd parsed as an integer and formatted again with the invariant
                ' culture, so only integer digits reach the SQL text; non-numeric input raises a
                ' FormatException. The derived table keeps, for each price category of the
                ' product, the row whose Data_cpp is the latest date on or before dataProp, with
                ' quotes in dataProp doubled.
                Dim sqlString As String = _
                "SELECT Empresa_cpp, " & _
                "       Codigo_cpp, " & _
                "       Valor_cpp, " & _
                "       Data_cpp " & _
                "FROM CategoriasPrecoProd " & _
                "WHERE (NumProd_cpp = " & numProd & ") " & _
                "     AND EXISTS ( " & _
                "           Select Codigo_cpp " & _
                "            FROM   CategoriasPrecoProd AS CatPre " & _
                "            WHERE  (CatPre.NumProd_cpp = " & numProd & ") " & _
                "                AND (CatPre.Data_cpp <= '" & Replace(dataProp, "'", "''") & "') " & _
                "                AND CategoriasPrecoProd.Codigo_cpp = CatPre.Codigo_cpp " & _
                "                AND CategoriasPrecoProd.Empresa_cpp = CatPre.Empresa_cpp " & _
                "            GROUP BY Codigo_cpp " & _
                "            HAVING MAX(Data_cpp) = CategoriasPrecoProd.Data_cpp  " & _
                "                 )  "
                ' Left join of the derived table as TabValMin. Units with no category price in
                ' effect get NULL Valor_cpp, and therefore a NULL PrecoMin in the ELSE branch.
                .Joins.Add(sqlString, "TabValMin", DAL.JoinParameter.enumJoinType.Left, True)
                .Joins("TabValMin").Codigo_Unid.JoinColumn = "codigo_cpp"
                .Joins("TabValMin").Empresa_unid.JoinColumn = "Empresa_cpp"

                Dim oUnidadeDetalherCol As UnidadeDetalhe
                ' Detail rows are matched on company, product and unit number; this join must come
                ' before the location-factor join, which refers to "UnidadeDetalhe" by name.
                .Joins.Add(oUnidadeDetalherCol.Esquema, DAL.JoinParameter.enumJoinType.Left)
                .Joins(oUnidadeDetalherCol.Esquema).Empresa_unid.JoinColumn = oUnidadeDetalherCol.Parameters.Empresa_udt.ColumnName
                .Joins(oUnidadeDetalherCol.Esquema).Prod_unid.JoinColumn = oUnidadeDetalherCol.Parameters.Prod_udt.ColumnName
                .Joins(oUnidadeDetalherCol.Esquema).NumPer_unid.JoinColumn = oUnidadeDetalherCol.Parameters.NumPer_udt.ColumnName

                Dim oObraBlocoEtapa As New ObraBlocoEtapa
                ' The block/stage row is matched on company, work and block number, left joined so
                ' units without one are kept.
                .Joins.Add(oObraBlocoEtapa.Esquema, DAL.JoinParameter.enumJoinType.Left)
                .Joins(oObraBlocoEtapa.Esquema).Empresa_unid.JoinColumn = oObraBlocoEtapa.Parameters.Empresa_obe.ColumnName
                .Joins(oObraBlocoEtapa.Esquema).Obra_unid.JoinColumn = oObraBlocoEtapa.Parameters.Obra_obe.ColumnName
                .Joins(oObraBlocoEtapa.Esquema).NumObe_unid.JoinColumn = oObraBlocoEtapa.Parameters.Num_obe.ColumnName

                ' Primeiro achar o valor da configuracao dos fatores de localizacao.
                Dim oFatorLocalizacao As New FatorLocalizacaoCrd
                ' The location factor is matched through UnidadeDetalhe's NumFatorLocal_udt and
                ' Empresa_udt, and its description Desc_flc is added to the result columns.
                .Joins.Add(oFatorLocalizacao.Esquema, DAL.JoinParameter.enumJoinType.Left)
                .Joins(oFatorLocalizacao.Esquema).AddJoinCondition(.Joins("UnidadeDetalhe"), UnidadeDetalhe.Parameters.NumFatorLocal_udt, DAL.WhereParameter.Operand.Equal).JoinColumn = FatorLocalizacaoCrd.Parameters.Num_flc.ColumnName
                .Joins(oFatorLocalizacao.Esquema).AddJoinCondition(.Joins("UnidadeDetalhe"), UnidadeDetalhe.Parameters.Empresa_udt, DAL.WhereParameter.Operand.Equal).JoinColumn = FatorLocalizacaoCrd.Parameters.Empresa_flc.ColumnName
                .Query.Joins(oFatorLocalizacao.Esquema).AddResultColumnFromJoinedTable(FatorLocalizacaoCrd.Parameters.Desc_flc.ColumnName)

                ' traz somente o produto posto no combo.
                .Where.Prod_unid.Value = codProd
                ' Limits the result to the product and company chosen on the screen.
                .Where.Prod_unid.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_unid.Value = empresa
                .Where.Empresa_unid.Operator = WhereParameter.Operand.Equal

                ' Adds ((Usr_uo = nomePes) OR (Usr_uo IS NULL)), reusing the IsNull operator set
                ' on oObraUsr's own Where parameter for the second branch.
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                .Query.OpenParenthesis()
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oObraUsr.Parameters.Usr_uo.ColumnName, System.Data.SqlDbType.VarChar, WhereParameter.Operand.Equal, nomePes)
                .Query.CloseParenthesis()
                .Query.AddConjunction(WhereParameter.Conj.OR_)
                .Query.OpenParenthesis()
                oObraUsr.Where.Usr_uo.Operator = WhereParameter.Operand.IsNull
                .Query.AddWhereParemeter(oObraUsr.Where.Usr_uo)
                .Query.CloseParenthesis()
                .Query.CloseParenthesis()
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ' Units whose Vendido_unid matches statusPer under LIKE are excluded.
                .Where.Vendido_unid.Operator = WhereParameter.Operand.NotLike
                .Where.Vendido_unid.Value = statusPer
                .Query.CloseParenthesis()


                ' naoBuscarPer is the comma list of unit numbers already in proposals; when empty,
                ' no unit is excluded by number.
                If naoBuscarPer <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, oUnid.Parameters.NumPer_unid.ColumnName, SqlDbType.VarChar, WhereParameter.Operand.NotIn, naoBuscarPer)
                End If
                ' traz somente a obra postra no combo
                .Where.Obra_unid.Value = obra
                ' Limits the result to the work chosen on the screen.
                .Where.Obra_unid.Operator = WhereParameter.Operand.Equal

                Dim oUnidadeDetalhe As New UnidadeDetalhe
                ' traz somente o tipo de contrato do formalario
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ' Keeps units with exactly tipoContrato.
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oUnidadeDetalhe.Parameters.TipoContrato_udt.ColumnName, System.Data.SqlDbType.Int, WhereParameter.Operand.Equal, tipoContrato)
                ' With tipoContrato 0, units with NULL TipoContrato_udt are also kept, which
                ' includes units whose left-joined detail row is missing.
                If tipoContrato = 0 Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.OR_, oUnidadeDetalhe.Parameters.TipoContrato_udt.ColumnName, System.Data.SqlDbType.Int, WhereParameter.Operand.IsNull, "")
                End If
                .Query.CloseParenthesis()
                ' Load executes the assembled query, so every join, column and filter above has to
                ' be registered before this line.
                .Query.Load("AND")

            End With

            ' The same UnidadePer object that built the query is returned, now holding the loaded
            ' rows.
            Return oUnid
        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "RetornosSeguros"

    ''''''''''''''''''''''''''''''''''''''''''
    'Inserir Seguro da Proposta
    ''''''''''''''''''''''''''''''''''''''''''
    Public Sub InserirPropostaVendaSeguro(ByVal Info As PropostaVendaSeguroInfo)
        ' Persists a new insurance record for a proposal by passing the info object to
        ' PropostaVendaSeguro.Insert; any failure is rethrown unchanged.
        Try
            Dim oPropostaVendaSeguro As New PropostaVendaSeguro()
            oPropostaVendaSeguro.Insert(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''
    'Alterar Seguro da Proposta
    ''''''''''''''''''''''''''''''''''''''''''
    Public Sub AlterarPropostaVendaSeguro(ByVal Info As PropostaVendaSeguroInfo)
        ' Updates an existing proposal insurance record through PropostaVendaSeguro.Alter with the
        ' given info; errors propagate unchanged.
        Try
            Dim oPropostaVendaSeguro As New PropostaVendaSeguro()
            oPropostaVendaSeguro.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region


End Class
