' Business logic for the insumo catalogue: it creates, updates and deletes insumos and answers
' lookups that return InsumosGeral entities. Those entities are loaded either through the DAL
' query builder (Where, Joins, Query.Load) or from hand-built SQL passed to loadDefaultView,
' LoadFromSql or LoadFromSqlRepository. Most lookups attach the insumo's default unit by joining
' UnidInsumoGeral with Padrao_UnIns = 1. Larger queries are assembled from SQL fragments returned
' by methods here (agreement by UF, physical-financial list, date filter, code parameters), and
' the price queries collect every ADO parameter in one ListDictionary handed to the loader. The
' revision-plan methods share a per-instance list that AdicionarPlanoRevisaoEmLista fills and
' AtualizarPlanoRevisaoInsumo reconciles with the database inside a thread transaction.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerInsumosGeral

#Region " Properties "

    Private WithEvents mensagemLogEventos As New Text.StringBuilder
    ''' <summary>
    ''' Revision pairs (insumo code, revision code) gathered by AdicionarPlanoRevisaoEmLista;
    ''' AtualizarPlanoRevisaoInsumo treats this list as the wanted plan. It lives as long as this
    ''' instance, and the methods here only add to it.
    ''' </summary>
    Private _planoRevisao As New List(Of RevisaoInsumoInfo)

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Inserts one row from Info through a new InsumosGeral entity; the catch only rethrows, so
    ''' insert errors reach the caller. No default unit or SGQ row is created here;
    ''' GravarInsumosGeral (code, description, unit, user) adds those after calling this.
    ''' </summary>
    Public Function InserirInsumosGeral(ByVal Info As InsumosGeralInfo) As Boolean
        Try
            Dim mInsumo As New InsumosGeral
            mInsumo.Insert(Info)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes Info to Alter on a fresh entity; the catch rethrows, so errors propagate to the
    ''' caller with their original stack.
    ''' </summary>
    Public Function AtualizarInsumosGeral(ByVal Info As InsumosGeralInfo) As Boolean
        Try
            Dim mInsumo As New InsumosGeral
            mInsumo.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes by insumo code through a fresh entity. Rows that other tables keep for the same code
    ''' (unit, SGQ, revisions, standards) are not touched here.
    ''' </summary>
    Public Function ExcluirInsumosGeral(ByVal Cod_ins As String) As Boolean
        Try
            Dim mInsumo As New InsumosGeral
            mInsumo.Delete(Cod_ins)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Key lookup that also brings the default unit columns, and the InsumosSGQ columns when
    ''' blnComInsSGQ is True.
    ''' </summary>
    Public Function ConsultarInsumosGeralPorChave(ByVal Cod_ins As String, Optional ByVal blnComInsSGQ As Boolean = False) As InsumosGeral
        Try
            Dim mInsumo As New InsumosGeral

            ' The SGQ join matches InsumosGeral.Cod_ins to InsumosSGQ.CodInsumo_ins and adds all
            ' of its columns to the result.
            If blnComInsSGQ Then
                With mInsumo.Joins
                    .Add("InsumosSGQ")
                    .Item("InsumosSGQ").Cod_ins.JoinColumn = "CodInsumo_ins"
                    .Item("InsumosSGQ").AddResultColumn("*")
                End With
            End If

            ' Combined with the Padrao_UnIns = 1 condition below, only insumos that have a default
            ' unit row are returned, whatever join type the builder uses.
            With mInsumo.Joins
                .Add("UnidInsumoGeral")
                .Item("UnidInsumoGeral").Cod_ins.JoinColumn = "CodIns_UnIns"
                .Item("UnidInsumoGeral").AddResultColumn("*")
            End With

            ' A throwaway UnidInsumoGeral entity supplies a where parameter bound to its own
            ' Padrao_UnIns column; attaching it to the insumo query makes the filter apply to the
            ' joined unit table.
            Dim mUnid As New UnidInsumoGeral
            mUnid.Where.Padrao_UnIns.Value = 1
            mInsumo.Query.AddWhereParemeter(mUnid.Where.Padrao_UnIns)

            ' Load("AND") joins the key filter and the unit filter with AND.
            mInsumo.Where.Cod_ins.Value = Cod_ins
            mInsumo.Query.Load("AND")

            Return mInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Plain key lookup with no joins. RowCount is 0 for an unknown code, which GravarInsumosGeral
    ''' uses to choose between alter and insert and ValidarDadosInsumosGeral uses to reject a
    ''' duplicate code.
    ''' </summary>
    Public Function ConsultarInsumosGeralPorChave(ByVal Cod_ins As String) As InsumosGeral
        Try
            Dim mInsumo As New InsumosGeral
            mInsumo.Where.Cod_ins.Value = Cod_ins
            mInsumo.Query.Load("AND")

            Return mInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Bulk lookup for a comma-separated code list: Fn_SplitForTable turns the string into rows and
    ''' the inner join keeps only the listed codes, so "A1,B2" returns those two insumos if they
    ''' exist. Unid_ins in the result is replaced by the default unit from UnidInsumoGeral when one
    ''' exists, otherwise it keeps the insumo's own Unid_ins.
    ''' </summary>
    Public Function ConsultarInsumosGeralUnidadePadraoPorChaves(codigosInsumos As String) As InsumosGeral
        Dim insumo As New InsumosGeral

        Try
            ' Single quotes are doubled before the list is placed inside the quoted literal, so it
            ' reaches the split function as one string value. A code that itself contains a comma
            ' would be split in two.
            Dim query As String = String.Format(
                "SELECT ISNULL(UnidInsumoGeral.CodUn_UnIns, Unid_ins) AS Unid_ins,
                    Cod_ins, Descr_ins, Conf_ins, QuemCad_ins, AtInat_ins, Tvenc_ins, Compra_ins, Antec_ins, Util_ins, Est_ins, TPagto_ins, 
                    Categ_ins, G1G2_ins, Cap_ins, Mao_ins, Encargo_ins, Tcompra_ins, NTVenc_ins, Tipo_ins, NCompra_ins, DtVenc_ins, DataCad_ins, 
                    DataAlt_ins, UsrAlt_ins, Anexos_ins, CodTipoNet_ins, CodDeprec_ins, CodGrupo_Ins, Patrimonio_Ins, preco_ins, dtcot_ins, moeda_ins, 
                    precoImProd_ins, PorServ_Ins, CapAplic_Ins, QtdeEstMin_Ins, QtdeEstMax_Ins, CodLocArm_Ins, NCM_Ins, IndUtilizacaoBem_ins, 
                    CapEstorno_ins, ControlaPrecoMeta_Ins, CapacTrabEquip_ins, CodMarcPat_Ins, ItemManutPat_Ins, CodSubGrPat_Ins, NumApi_ins, CEST_ins, 
                    CapTransacaoFin_ins, CategMovFin_ins, PorcTolEntrega_ins, PorcTotPrecoUnit_ins, PorcTotPrecoUnitReducao_ins
                    FROM InsumosGeral  
                    INNER JOIN dbo.Fn_SplitForTable('{0}', ',') ins
						ON ins.Item = InsumosGeral.Cod_ins
                    LEFT JOIN UnidInsumoGeral
                        ON UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins
                        AND UnidInsumoGeral.Padrao_UnIns = 1",
                Replace(codigosInsumos, "'", "''")
                )

            insumo.loadDefaultView(query)

            Return insumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads insumos with an extra UnidadePadrao column (default unit, or Unid_ins when none). With
    ''' blnFrmParInsumos True, codigosInsumos is read as a list such as 'A','B' or A,B, and each
    ''' code becomes its own ADO parameter through ParametrosDosInsumos. With it False the whole
    ''' string becomes one quoted literal, so "A,B" matches only a code literally equal to A,B.
    ''' </summary>
    Public Function ConsultarInsumosGeralPorChaves(ByVal codigosInsumos As String, Optional ByVal blnFrmParInsumos As Boolean = False) As InsumosGeral
        Dim insumo As New InsumosGeral
        Dim parametros As New System.Collections.Specialized.ListDictionary

        Try
            ' The IN list is chosen while the string is built; ParametrosDosInsumos fills
            ' parametros as a side effect, so the same dictionary must reach LoadFromSql below for
            ' the @Insumo names in the text to resolve.
            Dim query As String =
                "SELECT ISNULL(UnidInsumoGeral.CodUn_UnIns, Unid_ins) AS UnidadePadrao, InsumosGeral.*
                    FROM InsumosGeral  
                    LEFT JOIN UnidInsumoGeral
                    ON UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins
                    AND UnidInsumoGeral.Padrao_UnIns = 1
                    WHERE Cod_ins IN (" & If(blnFrmParInsumos, ParametrosDosInsumos(codigosInsumos, parametros), "'" & Replace(codigosInsumos, "'", "''") & "'") & ")"

            insumo.LoadFromSql(query, parametros)

            Return insumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' List overload: codes are joined with a pipe and split back by Fn_SplitForTable on the same
    ''' separator, so {"A","B"} becomes 'A|B'. A code containing a pipe would be split in two.
    ''' </summary>
    Public Function ConsultarInsumosGeralPorChaves(ByVal codigosInsumos As System.Collections.Generic.List(Of String)) As InsumosGeral
        Dim insumo As New InsumosGeral

        Try
            Dim mCodigos As String = String.Join("|", codigosInsumos.ToArray)
            Dim query As String = String.Format(
                "SELECT ISNULL(UnidInsumoGeral.CodUn_UnIns, Unid_ins) AS UnidadePadrao, InsumosGeral.*
                    FROM InsumosGeral
                    INNER JOIN dbo.Fn_SplitForTable('{0}', '|') AS fsft
                    ON fsft.item = InsumosGeral.Cod_ins
                    LEFT JOIN UnidInsumoGeral
                    ON UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins
                    AND UnidInsumoGeral.Padrao_UnIns = 1", Replace(mCodigos, "'", "''"))

            insumo.loadDefaultView(query)

            Return insumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns which of the given codes exist, leaving batching and set-building to
    ''' MetodosGerais.PreCarregarCodigos. The callback it gets wraps the key string it receives in
    ''' single quotes, runs the parametrized ConsultarInsumosGeralPorChaves overload and returns the
    ''' loaded rows as a DataTable; "Cod_ins" names the column to read.
    ''' </summary>
    Public Function ConsultarCodigosExistentes(codigos As IEnumerable(Of String)) As HashSet(Of String)
        Return MetodosGerais.PreCarregarCodigos(codigos,
            Function(chaves As String) ConsultarInsumosGeralPorChaves("'" & chaves & "'", True).GetDataTable(""),
            "Cod_ins"
        )
    End Function

    ''' <summary>
    ''' Key lookup restricted to AtInat_ins = enumSimNao.Nao; an unknown code, or one whose
    ''' AtInat_ins holds another value, gives an empty entity.
    ''' </summary>
    Public Function ConsultarInsumosGeralAtivoPorChave(ByVal Cod_ins As String) As InsumosGeral
        Try
            Dim mInsumo As New InsumosGeral
            mInsumo.Where.Cod_ins.Value = Cod_ins
            mInsumo.Where.AtInat_ins.Value = enumSimNao.Nao
            mInsumo.Query.Load("AND")

            Return mInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' All insumos whose AtInat_ins equals enumSimNao.Nao, with no joins and no ordering.
    ''' </summary>
    Public Function ConsultarInsumosGeralAtivo() As InsumosGeral
        Try
            Dim mInsumo As New InsumosGeral
            mInsumo.Where.AtInat_ins.Value = enumSimNao.Nao
            mInsumo.Query.Load("AND")

            Return mInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same key lookup as ConsultarInsumosGeralPorChave but through literal SQL text; the code is
    ''' embedded as a quoted literal with single quotes doubled, so O'B becomes 'O''B'.
    ''' </summary>
    Public Function ConsultarInsumosGeralPorChaveComando(codigo As String) As InsumosGeral
        Dim insumos As New InsumosGeral
        Dim strSql As String = ""

        Try
            strSql = String.Format(
                "SELECT * FROM InsumosGeral WHERE Cod_ins = '{0}'",
                Replace(codigo, "'", "''")
            )

            insumos.loadDefaultView(strSql)

            Return insumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Searches by description fragment through a LIKE parameter wrapped in % on both sides, so
    ''' "aço" matches any description containing it. Unid_ins in the result holds the default unit
    ''' when the insumo has one. A Nothing descricao fails at ToString before any query runs.
    ''' </summary>
    Public Function ConsultarInsumosGeralPorDescricao(descricao As String) As InsumosGeral
        Dim insumos As New InsumosGeral
        Dim strSql As String = ""

        Try
            Dim parms As New System.Collections.Specialized.ListDictionary
            parms.Add(InsumosGeral.Parameters.Descr_ins, "%" & descricao.ToString & "%")
            ' The command starts with the text CriaDeclaracaoParametros builds from parms,
            ' followed by the SELECT that refers to @Descr_ins; both strings go to
            ' LoadFromSqlRepository together with parms.
            strSql = UAUADODBUtil.CriaDeclaracaoParametros(parms)

            strSql = strSql & " SELECT Cod_ins,
		                    Descr_ins,
		                    ISNULL(UnidInsumoGeral.CodUn_UnIns,Unid_ins) AS Unid_ins,
		                    Conf_ins,
		                    QuemCad_ins,
		                    AtInat_ins,
		                    Tvenc_ins,
		                    Compra_ins,
		                    Antec_ins,
		                    Util_ins,
		                    Est_ins,
		                    TPagto_ins,
		                    Categ_ins,
		                    G1G2_ins,
		                    Cap_ins,
		                    Mao_ins,
		                    Encargo_ins,
		                    Tcompra_ins,
		                    NTVenc_ins,
		                    Tipo_ins,
		                    NCompra_ins,
		                    DtVenc_ins,
		                    DataCad_ins,
		                    DataAlt_ins,
		                    UsrAlt_ins,
		                    Anexos_ins,
		                    CodTipoNet_ins,
		                    CodDeprec_ins,
		                    CodGrupo_Ins,
		                    Patrimonio_Ins,
		                    preco_ins,
		                    dtcot_ins,
		                    moeda_ins,
		                    precoImProd_ins,
		                    PorServ_Ins,
		                    CapAplic_Ins,
		                    QtdeEstMin_Ins,
		                    QtdeEstMax_Ins,
		                    CodLocArm_Ins,
		                    NCM_Ins,
		                    IndUtilizacaoBem_ins,
		                    CapEstorno_ins,
		                    ControlaPrecoMeta_Ins,
		                    CapacTrabEquip_ins,
		                    CodMarcPat_Ins,
		                    ItemManutPat_Ins,
		                    CodSubGrPat_Ins,
		                    NumApi_ins,
		                    CEST_ins,
		                    CapTransacaoFin_ins,
		                    CategMovFin_ins
                       FROM InsumosGeral
                  LEFT JOIN UnidInsumoGeral
                         ON UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins
                        AND UnidInsumoGeral.Padrao_UnIns = 1 
                      WHERE Descr_ins LIKE @Descr_ins"

            insumos.LoadFromSqlRepository(strSql, parms)

            Return insumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Main filtered listing, built with the DAL query builder and then run as text: the
    ''' GenerateSQL output is wrapped as a derived table and loaded through loadDefaultView, which
    ''' receives no parameter list, so each where condition below sets UseParameter = False.
    ''' UtilizaEmAcordo and UtilizaEmLFF are present in every result, as 0 when strUF or obra is not
    ''' given.
    ''' </summary>
    Public Function ConsultarInsumosGeral(cStatus As EnumStatus, Optional ByVal blnComInsSGQ As Boolean = False, Optional ByVal blnConfins As Boolean = False, Optional ByVal blnPatrimonio As Boolean = False, Optional OrigemManutencao As Boolean = False, Optional strUF As String = "", Optional empresa As Integer = 0, Optional obra As String = "", Optional codInsumos As String = "") As InsumosGeral
        Try
            Dim oInsumo As New InsumosGeral

            If blnComInsSGQ Then
                With oInsumo.Joins
                    .Add("InsumosSGQ")
                    .Item("InsumosSGQ").Cod_ins.JoinColumn = "CodInsumo_ins"
                    .Item("InsumosSGQ").AddResultColumn("*")
                End With
            End If
            ' With OrigemManutencao the unit table is left-joined, so insumos without a unit row
            ' survive the join; the IS NULL alternative added further down keeps them through the
            ' where clause too.
            If OrigemManutencao Then
                With oInsumo.Joins
                    .Add("UnidInsumoGeral", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                End With
            Else
                With oInsumo.Joins
                    .Add("UnidInsumoGeral")
                End With
            End If

            ' The join column and result columns are set once, after whichever Add ran above,
            ' because both branches register the join under the same name, UnidInsumoGeral.
            With oInsumo.Joins
                .Item("UnidInsumoGeral").Cod_ins.JoinColumn = "CodIns_UnIns"
                .Item("UnidInsumoGeral").AddResultColumn("*")
            End With

            ' With an obra, the SQL from MontarSQLInsumosEmListaFisicoFinanceiro (distinct insumo
            ' codes in that obra's physical control) is passed as text with the alias EmLFF and
            ' left-joined on CodIns_icfo.
            If Not String.IsNullOrEmpty(obra) Then
                With oInsumo.Joins
                    Dim sqlQuery As String = MontarSQLInsumosEmListaFisicoFinanceiro(empresa, obra)
                    .Add(sqlQuery, "EmLFF", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin, True)
                    .Item("EmLFF").Cod_ins.JoinColumn = "CodIns_icfo"
                End With
            End If

            ' With a UF, the agreement-by-UF derived table is left-joined and UtilizaEmAcordo
            ' takes its EmAcordo_aciuf, with 0 for insumos absent from it. That table also depends
            ' on empresa and obra through the excluded-works check in
            ' MontaSQLAcordoCorporativoInsumosUFInsGeral.
            If strUF <> "" Then
                With oInsumo.Joins
                    .Add(MontaSQLAcordoCorporativoInsumosUFInsGeral(empresa, obra, strUF), "AcordoCorporativoInsumosUF", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin, True)
                    .Item("AcordoCorporativoInsumosUF").Cod_ins.JoinColumn = "CodIns_aciuf"
                    oInsumo.Query.AddResultExpression("COALESCE(AcordoCorporativoInsumosUF.EmAcordo_aciuf, 0)", "UtilizaEmAcordo")
                End With
            Else
                oInsumo.Query.AddResultExpression("0", "UtilizaEmAcordo")
            End If

            ' UtilizaEmLFF is 1 when the left join found the insumo in EmLFF and 0 otherwise; this
            ' expression needs the EmLFF join, which is added above under the same obra condition.
            If Not String.IsNullOrEmpty(obra) Then
                oInsumo.Query.AddResultExpression("CASE
				                                    WHEN EmLFF.CodIns_icfo IS NULL THEN 0
				                                    ELSE 1
			                                     END", "UtilizaEmLFF")
            Else
                oInsumo.Query.AddResultExpression("0", "UtilizaEmLFF")
            End If


            ' The parentheses keep the default-unit condition and its optional IS NULL alternative
            ' together, so the OR stays inside them and the later AND filters apply to every row,
            ' e.g. (Padrao_UnIns = 1 OR Padrao_UnIns IS NULL) AND AtInat_ins = 0.
            oInsumo.Query.OpenParenthesis()
            Dim mUnid As New UnidInsumoGeral
            Dim undparam As Talledex.UAU.DAL.WhereParameter

            mUnid.Where.Padrao_UnIns.Value = 1
            mUnid.Where.Padrao_UnIns.UseParameter = False
            oInsumo.Query.AddWhereParemeter(mUnid.Where.Padrao_UnIns)

            ' TearOff gives a second parameter on the same column, so it can carry its own OR
            ' conjunction and IS NULL operator without changing the = 1 parameter already added.
            If OrigemManutencao Then
                mUnid.Where.Padrao_UnIns.UseParameter = False
                undparam = mUnid.Where.TearOff.Padrao_UnIns
                undparam.Conjuction = WhereParameter.Conj.Or
                undparam.Operator = WhereParameter.Operand.IsNull
                oInsumo.Query.AddWhereParemeter(undparam)
            End If

            oInsumo.Query.CloseParenthesis()

            ' EnumStatus.Ambos skips the status filter; any other value is written into AtInat_ins
            ' as it is.
            If cStatus <> EnumStatus.Ambos Then
                oInsumo.Where.AtInat_ins.Value = cStatus
                oInsumo.Where.AtInat_ins.UseParameter = False
            End If

            ' The confirmation and patrimony filters are added only when requested; False means no
            ' filter, not a filter for 0.
            If blnConfins Then
                oInsumo.Where.Conf_ins.Value = 1
                oInsumo.Where.Conf_ins.UseParameter = False
            End If

            If blnPatrimonio Then
                oInsumo.Where.Patrimonio_Ins.Value = 1
                oInsumo.Where.Patrimonio_Ins.UseParameter = False
            End If

            ' codInsumos must already be an SQL list such as 'A','B' with inner quotes doubled,
            ' because it is used for IN without parameters; ConsultaInsumosGeralItensManutencao
            ' builds it in that form.
            If Not String.IsNullOrEmpty(codInsumos) Then
                oInsumo.Where.Cod_ins.Operator = Talledex.UAU.DAL.WhereParameter.Operand.__IN
                oInsumo.Where.Cod_ins.Value = codInsumos
                oInsumo.Where.Cod_ins.UseParameter = False
            End If

            ' GenerateSQL joins the where parameters with AND, and the outer SELECT * FROM (...)
            ' InsumosGeral gives the result the entity's table name as its alias.
            oInsumo.loadDefaultView(String.Format("SELECT * FROM ({0}) InsumosGeral", oInsumo.Query.GenerateSQL("AND")))

            Return oInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists insumos used in the budgets of one empresa/obra whose ControleFisico_orc is 1, limited
    ''' to the given AtInat_ins value, to confirmed insumos and to the default unit. strCamposRet is
    ''' pasted into both SELECT and GROUP BY, so it must be a plain column list valid in both places
    ''' (no aliases or aggregates); the grouping removes repeats coming from several budgets.
    ''' </summary>
    Public Function ConsultarInsumosGeraisOrcamento(ByVal status As Byte,
                                                 empresa As Short,
                                                 obra As String,
                                                 strCamposRet As String,
                                                 Optional ByVal strFiltroDescIns As String = "") As InsumosGeral
        Dim oInsumos As New InsumosGeral
        Dim strComando As New Text.StringBuilder

        Try
            strComando.Append(
                $"   SELECT {strCamposRet}
                            FROM InsumosGeral
                            INNER JOIN [UnidInsumoGeral] AS [UnidInsumoGeral] ON [InsumosGeral].[Cod_ins] = [UnidInsumoGeral].[CodIns_UnIns]
                            INNER join CInsOrca ON CInsOrca.Ins_cio = InsumosGeral.Cod_ins
                            INNER join orcamento ON Orcamento.Empresa_orc = CInsOrca.Empresa_cio 
                                AND Orcamento.Obra_orc = CInsOrca.Obra_cio
                                AND Orcamento.Cod_orc = CInsOrca.NumOrca_cio
                            WHERE [UnidInsumoGeral].[Padrao_UnIns] = 1
                              AND [InsumosGeral].[AtInat_ins] = {status}
                              AND [InsumosGeral].[Conf_ins] = 1
                              AND CInsOrca.Empresa_cio = {empresa}
                              AND CInsOrca.Obra_cio = '{Replace(obra, "'", "''")}'
                              AND Orcamento.ControleFisico_orc = 1
                              "
            )

            ' strFiltroDescIns is used as a LIKE pattern as given, so the caller supplies any %
            ' wildcards. The line goes after the WHERE block and before GROUP BY, which keeps the
            ' clause order valid.
            If strFiltroDescIns.Trim <> "" Then
                strComando.AppendLine(
                    $"  AND InsumosGeral.Descr_ins LIKE '{Replace(strFiltroDescIns, "'", "''")}'"
                )
            End If

            strComando.AppendLine(
                $" GROUP BY {strCamposRet}"
            )

            oInsumos.LoadFromSqlRepository(strComando.ToString)

            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts one price-history row. Sucesso becomes True after the insert; an insert error is
    ''' rethrown instead of being reported in the result.
    ''' </summary>
    Public Function GravarHistoricoPrecoInsGeral(ByVal Info As HistoricoPrecoInsGeralInfo) As ResultadoExecucao
        Dim mHistInsGeral As New HistoricoPrecoInsGeral
        Dim Resultado As New ResultadoExecucao

        Try
            Resultado.Sucesso = False

            mHistInsGeral.Insert(Info)
            Resultado.Sucesso = True

            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Text-built search listing. Each filter is appended to mFiltro, which starts with the
    ''' default-unit condition and serves as the WHERE of the main branch and, when present, of the
    ''' maintenance branch. strCamposRet holds one or two column lists separated by |: the first
    ''' feeds the plain insumo SELECT, the second a UNION ALL branch that adds insumos from open
    ''' maintenance items with their quantities.
    ''' </summary>
    Public Function ConsultarInsumosGeral(Optional ByVal strFiltroCodIns As String = "",
                                          Optional ByVal strFiltroDescIns As String = "",
                                          Optional ByVal strCamposRet As String = "",
                                          Optional ByVal intStatus As Integer = -1,
                                          Optional ByVal intConfIns As Integer = -1,
                                          Optional ByVal blnConfins1 As Boolean = False,
                                          Optional ByVal blnPatrimonio As Boolean = False,
                                          Optional ByVal CodCategoriaPadrao As String = "",
                                          Optional optFilterCodDescIns As Boolean = False,
                                          Optional codEmpresa As Short = 0,
                                          Optional codObra As String = "",
                                          Optional strUFObra As String = "") As InsumosGeral

        Dim oInsumos As New InsumosGeral

        Try
            Dim mSQL As New System.Text.StringBuilder
            Dim mFiltro As String = String.Empty

            mFiltro &= "WHERE UnidInsumoGeral.Padrao_UnIns = 1"

            ' With optFilterCodDescIns False, code and description filters apply separately and
            ' both must match. With True they are combined with OR, but only when both are filled,
            ' so True with a single filter applies neither. Both are LIKE patterns as supplied.
            If strFiltroCodIns.Trim() <> "" And optFilterCodDescIns = False Then
                mFiltro &= String.Format("AND InsumosGeral.Cod_ins LIKE '{0}'", Replace(strFiltroCodIns, "'", "''"))
            End If

            If strFiltroDescIns.Trim() <> "" And optFilterCodDescIns = False Then
                mFiltro &= String.Format("AND InsumosGeral.Descr_ins LIKE '{0}'", Replace(strFiltroDescIns, "'", "''"))
            End If

            If strFiltroCodIns.Trim() <> "" And strFiltroDescIns.Trim() <> "" And optFilterCodDescIns = True Then
                mFiltro &= String.Format("AND (InsumosGeral.Descr_ins LIKE '{0}' OR InsumosGeral.Cod_ins LIKE '{1}')", Replace(strFiltroDescIns, "'", "''"), Replace(strFiltroCodIns, "'", "''"))
            End If

            ' -1 means no status filter; any other value is written as a number.
            If intStatus <> -1 Then
                mFiltro &= String.Format("AND InsumosGeral.AtInat_ins = {0}", intStatus)
            End If

            If blnConfins1 Then
                mFiltro &= "AND InsumosGeral.Conf_ins = 1"
            End If

            If blnPatrimonio Then
                mFiltro &= "AND InsumosGeral.Patrimonio_Ins = 1"
            End If

            ' The category is compared for equality after trimming, with quotes doubled.
            If CodCategoriaPadrao.Trim <> "" Then
                mFiltro &= String.Format("AND InsumosGeral.Categ_ins = '{0}'", Replace(CodCategoriaPadrao.Trim, "'", "''"))
            End If

            ' The fixed 0 Qdade_ins and the UtilizaEmAcordo column give this branch the same
            ' trailing columns as the maintenance branch. The agreement table and the
            ' physical-financial list are left-joined as derived tables, and obras is joined on
            ' the given empresa and obra, which makes obra columns available to the column list.
            mSQL.AppendLine(String.Format("SELECT {0}, UnidInsumoGeral.*, 0 Qdade_ins , COALESCE(AcordoCorporativoInsumosUF.EmAcordo_aciuf, 0) As UtilizaEmAcordo
                               FROM InsumosGeral
                              INNER JOIN UnidInsumoGeral
                                 ON InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns
                              LEFT JOIN ({1}) As AcordoCorporativoInsumosUF ON AcordoCorporativoInsumosUF.CodIns_aciuf = InsumosGeral.Cod_ins
                              LEFT JOIN ({2}) EmLFF ON EmLFF.CodIns_icfo = InsumosGeral.Cod_ins
                              LEFT JOIN obras on obras.Empresa_obr = {3} and obras.cod_obr = '{4}'
                              {5}",
                                          Split(strCamposRet, "|")(0),
                                          MontaSQLAcordoCorporativoInsumosUFInsGeral(codEmpresa, codObra, strUFObra),
                                          MontarSQLInsumosEmListaFisicoFinanceiro(codEmpresa, codObra),
                                          codEmpresa, Replace(codObra, "'", "''"),
                                          mFiltro))
            ' UBound above 0 means strCamposRet contained a |, e.g.
            ' "Cod_ins,Descr_ins|Cod_ins,Descr_ins". UNION ALL needs the same number of compatible
            ' columns in both branches, and the rest of each SELECT (UnidInsumoGeral.*, quantity,
            ' UtilizaEmAcordo) already matches, so both column lists must match each other.
            If UBound(Split(strCamposRet, "|")) > 0 Then
                ' The CROSS APPLY keeps only insumos found in a maintenance item with
                ' Cotar_ItensMnt = 1 and no order number, under a maintenance with Tipo_mnt = 1
                ' and Status_Mnt = 0. Its inner columns (numPatrimonio, numManutPatrimonio,
                ' numItemManutPatrimonio, Qdade_ins, EmAcordo_aciuf) are exposed through the alias
                ' Patrimonio for use by the second column list.
                mSQL.AppendLine(String.Format("UNION ALL
                                SELECT {0}, UnidInsumoGeral.*, Qdade_ins , COALESCE(EmAcordo_aciuf, 0) As UtilizaEmAcordo
                                  FROM InsumosGeral
                                 CROSS APPLY (SELECT p.Num_Pat numPatrimonio, manutencao.Num_Mnt numManutPatrimonio, ItensManut.Num_ItensMnt numItemManutPatrimonio, ItensManut.Qtde_ItensMnt Qdade_ins, EmAcordo_aciuf
                                                FROM Patrimonio p
                                                INNER JOIN Manutencao 
				                                  ON manutencao.NumPat_Mnt = p.Num_Pat
				                                 AND Tipo_mnt = 1
				                                 AND Status_Mnt = 0
                                               CROSS APPLY (SELECT ItensManut.Num_ItensMnt, ItensManut.Qtde_ItensMnt
                                                              FROM ItensManut
                                                             WHERE ItensManut.NumMnt_ItensMnt = Manutencao.Num_Mnt
                                                               AND ItensManut.NumPat_ItensMnt = Manutencao.NumPat_Mnt
                                                               AND ItensManut.CodIns_ItensMnt = InsumosGeral.Cod_ins
                                                               AND ItensManut.Cotar_ItensMnt  = 1
                                                               AND ItensManut.NumPedido_ItensMnt IS NULL) ItensManut 

                                LEFT JOIN ({1}) As AcordoCorporativoInsumosUF ON AcordoCorporativoInsumosUF.CodIns_aciuf = InsumosGeral.Cod_ins 
                                LEFT JOIN ({2}) EmLFF ON EmLFF.CodIns_icfo = InsumosGeral.Cod_ins 
                                LEFT JOIN obras on obras.Empresa_obr = {3} and obras.cod_obr = '{4}' ",
                                           Split(strCamposRet, "|")(1),
                                           MontaSQLAcordoCorporativoInsumosUFInsGeral(codEmpresa, codObra, strUFObra),
                                           MontarSQLInsumosEmListaFisicoFinanceiro(codEmpresa, codObra),
                                           codEmpresa, Replace(codObra, "'", "''")))

                ' This WHERE belongs to the subquery inside the CROSS APPLY, which is still open
                ' here; it limits patrimonies to the given empresa and obra and is left out when
                ' either is missing.
                If codEmpresa > 0 And codObra.Trim <> "" Then
                    mSQL.AppendLine(String.Format(
                                    " where p.Empresa_Pat = {0} And p.Obra_Pat = '{1}'",
                                    codEmpresa, Replace(codObra, "'", "''")))
                End If
                ' Closes the CROSS APPLY as Patrimonio, joins the unit table and reuses mFiltro,
                ' so the second branch obeys the same filters as the first.
                mSQL.AppendLine(String.Format("            ) Patrimonio
                                 INNER JOIN UnidInsumoGeral
                                    ON InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns {0}", mFiltro))
            End If


            oInsumos.loadDefaultView(mSQL.ToString())

            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the description of the insumo with that key, or an empty string when
    ''' LoadByPrimaryKey finds no row.
    ''' </summary>
    Public Function BuscarDescrInsumosGeral(ByVal Cod_ins As String) As String
        Try
            Dim mInsumos As New InsumosGeral
            mInsumos.LoadByPrimaryKey(Cod_ins)

            If mInsumos.RowCount > 0 Then
                Return mInsumos.Descr_ins
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets ordering by Descr_ins ascending on the query and then loads all rows.
    ''' </summary>
    Public Function ConsultarTodosInsumos() As InsumosGeral
        Try
            Dim mInsumo As New InsumosGeral
            mInsumo.Query.AddOrderBy(InsumosGeral.ColumnNames.Descr_ins, WhereParameter.Dir.ASC)
            mInsumo.LoadAll()

            Return mInsumo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' All insumos whose ControlaPrecoMeta_Ins equals 1.
    ''' </summary>
    Public Function ConsultaInsumosControlaPrecoMeta() As InsumosGeral
        Dim mInsumo As New InsumosGeral
        Try
            With mInsumo
                .Where.ControlaPrecoMeta_Ins.Value = 1
                .Query.Load("AND")
            End With

            Return mInsumo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads by code and returns ControlaPrecoMeta_Ins from the entity's current row.
    ''' </summary>
    Public Function VerificaInsumoControlaPrecoMeta(ByVal Insumo As String) As Boolean
        Dim mInsumos As New InsumosGeral
        Try
            With mInsumos
                .Where.Cod_ins.Value = Insumo
                .Query.Load("AND")
            End With
            Return mInsumos.ControlaPrecoMeta_Ins

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects the CodIns_ItensMnt values of the given maintenance items into a quoted SQL list
    ''' and returns the matching insumos through ConsultarInsumosGeral. With no items, the new
    ''' unloaded entity is returned.
    ''' </summary>
    Public Function ConsultaInsumosGeralItensManutencao(ByVal ItensManutencao As ItensManut) As InsumosGeral
        Try
            Dim mInsGeral As New InsumosGeral
            Dim mGerManut As New GerManutencaoPat
            Dim mTabela As New DataTable
            Dim mDataSet As New DataSet

            Dim mCodInsumos As String = String.Empty
            If ItensManutencao.RowCount > 0 Then
                ' The entity's recordset is cloned and copied into a DataSet table named
                ' ItensManut, and the loop reads that table rather than the entity.
                Dim rsItensManut As UAUADODB.Recordset = ItensManutencao.DefaultView.Clone(UAUADODB.LockTypeEnum.adLockUnspecified)
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(mDataSet, rsItensManut, "ItensManut")
                mTabela = mDataSet.Tables.Item(0)

                For Each mLinha As DataRow In mTabela.Rows
                    ' Each code is quoted with inner quotes doubled and followed by a comma, so X1
                    ' and O'B give 'X1','O''B', with a trailing comma removed below. Repeated
                    ' codes stay repeated, which an IN list tolerates.
                    mCodInsumos &= String.Format("'{0}',", Replace(mLinha.Item("CodIns_ItensMnt").ToString, "'", "''"))
                Next

                If Not String.IsNullOrEmpty(mCodInsumos) Then
                    mCodInsumos = mCodInsumos.Substring(0, mCodInsumos.Length - 1) 'Removo a última vírgula
                    ' Positional arguments: status Ativos, blnConfins True (confirmed only),
                    ' OrigemManutencao True (insumos without a default unit kept), and the list as
                    ' codInsumos for the IN filter.
                    mInsGeral = ConsultarInsumosGeral(EnumStatus.Ativos, , True, , True, , , , mCodInsumos)
                End If
            End If

            Return mInsGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Narrows an InsumosGeral already in use to the codes in InsumosCodigo, an SQL list for IN
    ''' such as 'A','B'. Nothing changes when the list is empty or the entity has no rows; a Nothing
    ''' entity becomes a new empty one. AtInat_ins and Conf_ins keep any values set earlier and are
    ''' only switched to literal mode. With InvocarLoad False the filter is prepared but not run.
    ''' </summary>
    Public Function FiltrarInsumosGeralPorCodigo(ByVal Insumos As InsumosGeral, ByVal InsumosCodigo As String, Optional ByVal InvocarLoad As Boolean = True) As InsumosGeral
        Try
            Dim mInsumos As InsumosGeral

            If Insumos Is Nothing Then
                mInsumos = New InsumosGeral
            Else
                mInsumos = Insumos
            End If

            If (Not String.IsNullOrEmpty(InsumosCodigo)) AndAlso mInsumos.RowCount > 0 Then
                With mInsumos
                    .Where.Cod_ins.Operator = Talledex.UAU.DAL.WhereParameter.Operand.__IN
                    .Where.Cod_ins.Value = InsumosCodigo
                    .Where.Cod_ins.UseParameter = False
                    .Where.AtInat_ins.UseParameter = False
                    .Where.Conf_ins.UseParameter = False
                    If InvocarLoad Then
                        .Query.Load("AND")
                    End If
                End With
            End If

            Return mInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert: looks the code up with the plain key overload, then alters when a row exists or
    ''' inserts otherwise, on the entity the lookup returned. Only the InsumosGeral row is written;
    ''' unit and SGQ rows are not.
    ''' </summary>
    Public Function GravarInsumosGeral(ByVal Info As InsumosGeralInfo) As ResultadoExecucao
        Dim mInsumos As New InsumosGeral
        Dim Resultado As New ResultadoExecucao

        Try
            Resultado.Sucesso = False

            mInsumos = Me.ConsultarInsumosGeralPorChave(Info.Cod_ins)

            If mInsumos.RowCount > 0 Then
                mInsumos.Alter(Info)
            Else
                mInsumos.Insert(Info)
            End If
            Resultado.Sucesso = True

            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks a requested delivery date against the material lead time: the UF lead time of the
    ''' obra from GerLeadTime, or the general setting WDiasEntregaPedido when that returns 0.
    ''' Emergency orders skip the check.
    ''' </summary>
    Public Function VerificaPermissaoDataEntrega(data As Date, pedidoEmergencial As Boolean, empresa As Short, obra As String) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim mConfig As New GerConfiguracoesUAU
        Dim mUF As New CadastroUFInfo
        Dim mUDiasEntrega As Long
        Dim GerenciadorLeadTime As New GerLeadTime
        Try
            oResultadoExecucao.Sucesso = False

            mUDiasEntrega = GerenciadorLeadTime.ConsultarDiasLeadTimeUFPorObra(empresa, obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterial)

            If mUDiasEntrega = 0 Then
                ' The setting comes back as "-1" when it is absent, and the > 0 test below treats
                ' that, like 0, as no minimum.
                mUDiasEntrega = mConfig.ConsultarConfigGerais("ConfGeral", "WDiasEntregaPedido", "-1")
            End If

            If mUDiasEntrega > 0 And Not pedidoEmergencial Then
                ' DateAdd gives the earliest allowed date and DateDiff counts the days from it to
                ' the requested date; a negative count means too early. With a lead time of 5
                ' days, a date 3 days from today gives 3 - 5 = -2 and fails, while 5 or more days
                ' passes. Only the date part is compared.
                If DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, mUDiasEntrega, Date.Today), data.Date) < 0 Then
                    ' The message carries the lead time, and the method returns at once with
                    ' Sucesso False.
                    oResultadoExecucao.AddMensagem("Prezado Solicitante, o prazo mínimo para aprovação, negociação e entrega de seu pedido é de " & mUDiasEntrega & " dias.")
                    oResultadoExecucao.Sucesso = False
                    Return oResultadoExecucao
                End If
            End If
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same check for service orders, using the service lead-time type and the WDiasInicioServico
    ''' setting, with no emergency bypass. empresa arrives as a string and goes through CShort,
    ''' which throws for text that is not a short integer.
    ''' </summary>
    Public Function VerificaPrazoInicioServico(data As Date, empresa As String, obra As String) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim mConfig As New GerConfiguracoesUAU
        Dim mUDiasEntrega As Long
        Dim GerenciadorLeadTime As New GerLeadTime
        Try
            oResultadoExecucao.Sucesso = False

            mUDiasEntrega = GerenciadorLeadTime.ConsultarDiasLeadTimeUFPorObra(CShort(empresa), obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeServico)

            If mUDiasEntrega = 0 Then
                mUDiasEntrega = mConfig.ConsultarConfigGerais("ConfGeral", "WDiasInicioServico", "-1")
            End If

            If mUDiasEntrega > 0 Then
                If DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, mUDiasEntrega, Date.Today), data.Date) < 0 Then
                    oResultadoExecucao.AddMensagem("Prezado Solicitante, o prazo mínimo para início do serviço é de " & mUDiasEntrega & " dias.")
                    oResultadoExecucao.Sucesso = False
                    Return oResultadoExecucao
                End If
            End If
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Confirmed insumos with AtInat_ins = Nao and their default unit code, optionally of one
    ''' category. The inner join with insumossgq drops insumos without that row and supplies
    ''' Especi_ins. With retornaSqlParaFiltro True the entity comes back configured but not loaded,
    ''' so the caller can use its query.
    ''' </summary>
    Public Function ConsultarInsumosGeraisPorCategoria(Optional ByVal categoriaInsumo As String = "", Optional ByVal retornaSqlParaFiltro As Boolean = False) As InsumosGeral
        Try
            Dim oInsumos As New InsumosGeral
            Dim unidInsumos As New UnidInsumoGeral
            Dim param As Talledex.UAU.DAL.WhereParameter

            With oInsumos
                .Query.AddResultExpression("InsumosGeral.* ")
                .Query.AddResultColumn("CodUn_UnIns")
                .Query.AddResultColumn("Especi_ins")

                .Joins.Add("UnidInsumoGeral", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("UnidInsumoGeral").Cod_ins.JoinColumn = "CodIns_UnIns"
                .Joins.Add("insumossgq", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("insumossgq").Cod_ins.JoinColumn = "CodInsumo_ins"

                ' Categ_ins is used without a parameter, so the value is wrapped in quotes here
                ' with inner quotes doubled: A'B becomes 'A''B'.
                If categoriaInsumo <> "" Then
                    .Where.Categ_ins.Value = String.Concat("'", Replace(categoriaInsumo, "'", "''"), "'")
                    .Where.Categ_ins.UseParameter = False
                End If

                With .Where
                    .Conf_ins.Value = enumSimNao.Sim
                    .Conf_ins.UseParameter = False
                    .AtInat_ins.Value = enumSimNao.Nao
                    .AtInat_ins.UseParameter = False
                End With

                ' A torn-off parameter from a separate UnidInsumoGeral entity adds Padrao_UnIns =
                ' Sim on the joined unit table; although the unit join is a left join, this
                ' condition still removes insumos without a default unit.
                param = unidInsumos.Where.TearOff.Padrao_UnIns
                param.UseParameter = False
                param.Operator = WhereParameter.Operand.Equal
                param.Value = enumSimNao.Sim
                .Query.AddWhereParemeter(param)

                If Not retornaSqlParaFiltro Then .Query.Load("AND")
            End With

            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Distinct insumos found in process items of the companies in empresaObra, optionally within a
    ''' ContasPagas process-date range. Itens_Proc is full-joined on the insumo code, InsumoOrca is
    ''' inner-joined on the item's code, and Dados_Proc and ContasPagas are left-joined on the
    ''' item's process number, company and obra. Distinct removes repeats caused by several items
    ''' per insumo.
    ''' </summary>
    Public Function ConsultarItensComprados(empresaObra As String, Optional ByVal dataInicio As String = "", Optional ByVal dataFim As String = "", Optional ByVal retornaSqlParaFiltro As Boolean = False) As InsumosGeral
        Try
            Dim oInsumos As New InsumosGeral
            Dim contasPagas As New ContasPagas
            Dim unidInsumos As New UnidInsumoGeral
            Dim param As Talledex.UAU.DAL.WhereParameter

            With oInsumos
                .Query.Distinct = True
                .Query.AddResultExpression("InsumosGeral.* ")
                .Query.AddResultColumn("CodUn_UnIns")
                .Query.AddResultColumn("Especi_ins")

                .Joins.Add("insumossgq", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("insumossgq").Cod_ins.JoinColumn = "CodInsumo_ins"
                .Joins.Add("UnidInsumoGeral", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("UnidInsumoGeral").Cod_ins.JoinColumn = "CodIns_UnIns"
                .Joins.Add("Itens_Proc", Talledex.UAU.DAL.JoinParameter.enumJoinType.FullJoin)
                .Joins("Itens_Proc").Cod_ins.JoinColumn = "CodInsProc_Item"


                .Joins.Add("InsumoOrca", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumoOrca").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.CodInsProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "CodIns_InsO"

                .Joins.Add("Dados_Proc", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                With .Joins("Dados_Proc").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.NumProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    .UseParameter = False
                    .JoinColumn = "Num_Proc"
                End With
                With .Joins("Dados_Proc").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.Empresa_item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    .UseParameter = False
                    .JoinColumn = "Empresa_proc"
                End With
                With .Joins("Dados_Proc").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.ObraProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    .UseParameter = False
                    .JoinColumn = "Obra_Proc"
                End With

                .Joins.Add("ContasPagas", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                With .Joins("ContasPagas").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.NumProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    .UseParameter = False
                    .JoinColumn = "NumProc_Pag"
                End With
                With .Joins("ContasPagas").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.Empresa_item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    .UseParameter = False
                    .JoinColumn = "Empresa_pag"
                End With
                With .Joins("ContasPagas").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.ObraProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    .UseParameter = False
                    .JoinColumn = "ObraProc_Pag"
                End With

                ' empresaObra goes to fn_ListEmpObr as comma-separated text with quotes doubled;
                ' only the function's Empresa column is joined, against Empresa_item.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("Itens_Proc"), Talledex.UAU.Repositorio.Itens_Proc.Parameters.Empresa_item, Talledex.UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa"

                param = unidInsumos.Where.TearOff.Padrao_UnIns
                param.UseParameter = False
                param.Operator = WhereParameter.Operand.Equal
                param.Value = enumSimNao.Sim
                .Query.AddWhereParemeter(param)

                ' The date range applies only when both bounds are given. Each bound is a separate
                ' torn-off parameter on DataProc_Pag written as a literal, so the strings are
                ' compared as they arrive.
                If dataInicio <> "" And dataFim <> "" Then
                    param = contasPagas.Where.TearOff.DataProc_Pag
                    param.UseParameter = False
                    param.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    param.Value = dataInicio
                    .Query.AddWhereParemeter(param)

                    param = contasPagas.Where.TearOff.DataProc_Pag
                    param.UseParameter = False
                    param.Operator = WhereParameter.Operand.LessThanOrEqual
                    param.Value = dataFim
                    .Query.AddWhereParemeter(param)
                End If

                If Not retornaSqlParaFiltro Then .Query.Load("AND")
            End With

            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gathers price sources for a list of insumos in one query: base price, budget price and date
    ''' (CinsOrca), reference list price, process values, target price (PrecoMeta) and active
    ''' corporate agreement price for the UF of the budget's obra. Codes and budget numbers go as
    ''' ADO parameters in parametros; obra codes are embedded as quoted literals. There is one row
    ''' per matching process, ordered by code and process number.
    ''' </summary>
    Public Function ConsultarPrecosParaInsumosGerais(codInsumos As String, Optional ByVal empresaObra As String = "", Optional ByVal numeroOrcamento As String = "", Optional ByVal empresaOrcamento As String = "", Optional ByVal obraOrcamento As String = "", Optional ByVal numeroOrcamentoPreco As String = "", Optional ByVal empresaOrcamentoPreco As String = "", Optional ByVal obraOrcamentoPreco As String = "", Optional ByVal dataInicioProc As String = "", Optional ByVal dataFimProc As String = "", Optional ByVal numListaReferencia As String = "") As InsumosGeral
        Try
            Dim oInsumos As New InsumosGeral
            Dim sqlComando As New Text.StringBuilder
            ' Missing budget and list numbers become "-1", so the joins below keep the same shape.
            ' @NumeroOrcamentoPreco and @EmpresaOrcamentoPreco fall back to the main budget values
            ' when no separate price budget is given: numeroOrcamento 12 with no price budget sets
            ' both @NumeroOrcamento and @NumeroOrcamentoPreco to 12.
            Dim parametros As New System.Collections.Specialized.ListDictionary From {
                {UAUADODBUtil.CriaADODBAParameter("@NumeroOrcamento", SqlDbType.NText), If(String.IsNullOrEmpty(numeroOrcamento), "-1", numeroOrcamento)},
                {UAUADODBUtil.CriaADODBAParameter("@EmpresaOrcamento", SqlDbType.NText), If(String.IsNullOrEmpty(empresaOrcamento), "-1", empresaOrcamento)},
                {UAUADODBUtil.CriaADODBAParameter("@NumeroOrcamentoPreco", SqlDbType.NText), If(Not String.IsNullOrEmpty(numeroOrcamentoPreco), numeroOrcamentoPreco, numeroOrcamento)},
                {UAUADODBUtil.CriaADODBAParameter("@EmpresaOrcamentoPreco", SqlDbType.NText), If(Not String.IsNullOrEmpty(empresaOrcamentoPreco), empresaOrcamentoPreco, empresaOrcamento)},
                {UAUADODBUtil.CriaADODBAParameter("@NumListaReferencia", SqlDbType.NText), If(String.IsNullOrEmpty(numListaReferencia), "-1", numListaReferencia)}}
            ' insumos holds names such as "@Insumo0, @Insumo1" and appears in two IN lists below;
            ' the values are added to parametros once and both lists reuse the same names.
            Dim insumos As String = ParametrosDosInsumos(codInsumos, parametros)

            sqlComando.Append(
            $"SELECT DISTINCT [Cod_ins],
                                        [Preco_ins],
                                        CinsOrca.Preco_cio,
                                        [DtCot_cio],
                                        [Descr_ins],
                                        [CodUn_UnIns],
                                        COALESCE(valor_item, 0)          AS [valor_item],
                                        [Preco_ilpr],
                                        [DataCot_ilpr],
                                        [Unidade_ilpr],
                                        CodIns_Proc,
                                        NumProc_Item                     AS [NumProc],
                                        DataProc,
                                        ISNULL(UnidProc_Item, CodUn_UnIns) AS [UN_Proc],
                                        ISNULL(CodUn_insO, CodUn_UnIns)  AS [UN_PADRAO_ORCA],
	                                    PRECO_META.PrecoMeta_PrecoMeta,
                                        AcordoCorporativo.Preco_aci      AS PrecoAcordo,
                                        AcordoCorporativo.Objeto_ac      AS DescAcordo,
                                        ObraOrcamento.uf_obr
                                FROM   InsumosGeral
                                        LEFT JOIN [UnidInsumoGeral]      AS [UnidInsumoGeral]
                                            ON  [InsumosGeral].[Cod_ins] = [UnidInsumoGeral].[CodIns_UnIns]
                                            AND [UnidInsumoGeral].[Padrao_UnIns] = 1 
                                        LEFT JOIN Orcamento orca 
                                          ON orca.Empresa_orc = @EmpresaOrcamento 
                                          AND orca.Obra_orc = '{If(String.IsNullOrEmpty(obraOrcamento), -1, Replace(obraOrcamento, "'", "''"))}' 
                                          AND orca.Cod_orc = @NumeroOrcamento "
            )
            ' Without a budget number, InsumoOrca is joined on the fixed value -1. With one, the
            ' join uses the budget number, company and obra, so the budget's unit (CodUn_insO) can
            ' feed UN_PADRAO_ORCA.
            If String.IsNullOrEmpty(numeroOrcamento) Then
                sqlComando.Append(
                " LEFT JOIN [InsumoOrca]           AS [InsumoOrca]
                                  ON  [InsumosGeral].[Cod_ins] = [InsumoOrca].[CodIns_InsO]
                                  AND [InsumoOrca].[CodOrc_InsO] = -1 "
                )
            Else
                sqlComando.Append(
                $" LEFT JOIN [InsumoOrca]           AS [InsumoOrca]
                                  ON  [InsumosGeral].[Cod_ins] = [InsumoOrca].[CodIns_InsO]
                                  AND [InsumoOrca].[CodOrc_InsO] = @NumeroOrcamento
                                  AND [InsumoOrca].[Empresa_InsO] = @EmpresaOrcamento
                                  AND [InsumoOrca].[Obra_InsO] = '{Replace(obraOrcamento, "'", "''")}' "
                )
            End If

            ' CinsOrca uses -1 only when neither a price budget nor a main budget is given.
            ' Otherwise it uses the parameters above, and the obra follows the same fallback, so
            ' price budget 7 without its own obra reads obraOrcamento.
            If String.IsNullOrEmpty(numeroOrcamentoPreco) And String.IsNullOrEmpty(numeroOrcamento) Then
                sqlComando.Append(
                " LEFT JOIN [CinsOrca]             AS [CinsOrca]
                                  ON  [InsumosGeral].[Cod_ins] = [CinsOrca].[Ins_cio]
                                  AND [CinsOrca].[NumOrca_cio] = -1 "
                )
            Else
                sqlComando.Append(
                $" LEFT JOIN [CinsOrca]             AS [CinsOrca]
                                  ON  [InsumosGeral].[Cod_ins] = [CinsOrca].[Ins_cio]
                                  AND [CinsOrca].[NumOrca_cio] = @NumeroOrcamentoPreco
                                  AND [CinsOrca].[Empresa_cio] = @EmpresaOrcamentoPreco 
                                  AND [CinsOrca].[Obra_cio] = '{Replace(If(Not String.IsNullOrEmpty(obraOrcamentoPreco), obraOrcamentoPreco, obraOrcamento), "'", "''")}'"
                )
            End If

            ' ObraOrcamento comes from the joined CinsOrca row, so the UF used by the target-price
            ' and agreement lookups is known only when a budget price row matched.
            sqlComando.Append(" LEFT JOIN Obras ObraOrcamento
                                          ON ObraOrcamento.cod_obr = CinsOrca.Obra_cio
                                          AND ObraOrcamento.Empresa_obr = CinsOrca.Empresa_cio ")

            sqlComando.Append(
            $" LEFT JOIN [ItensListaPrecoReferencia] AS [ItensListaPrecoReferencia]
                                  ON  [InsumosGeral].[Cod_ins] = [ItensListaPrecoReferencia].[CodIns_ilpr]
                                  AND [ItensListaPrecoReferencia].[NumLista_ilpr] = @NumListaReferencia "
            )

            ' PRECO_META takes, for each insumo, target prices valid today from the highest
            ' Num_PrecoMeta of each group of DescUf, CodNacao, company, obra, unit and insumo.
            ' ConfigGerais WTipoCadastroPrecoMeta chooses the match: 0 or missing compares the UF
            ' with the obra's UF, 1 compares company and obra. AcordoCorporativo takes the highest
            ' Num_ac among active, confirmed, in-date agreements for the obra's UF that list the
            ' insumo and do not exclude this obra.
            sqlComando.Append(
            " OUTER APPLY (
                                SELECT PrecoMeta.PrecoMeta_PrecoMeta
                                FROM   PrecoMeta
                                       LEFT JOIN [Pessoas]   AS [Pessoas]
                                            ON  [PrecoMeta].[CodPes_PrecoMeta] = [Pessoas].[Cod_pes]
                                       LEFT JOIN [Empresas]  AS [Empresas]
                                            ON  [PrecoMeta].[Empresa_PrecoMeta] = [Empresas].[Codigo_emp]
                                       LEFT JOIN [Obras] ObraPrecoMeta
                                            ON  [PrecoMeta].[Obra_PrecoMeta] = ObraPrecoMeta.[Cod_obr]
                                            AND [Empresas].[Codigo_emp] = ObraPrecoMeta.[Empresa_obr]
                                       LEFT JOIN ConfigGerais
                                            ON  ConfigGerais.Configuracao_cfg = 'WTipoCadastroPrecoMeta'
                                            AND ISNULL(ConfigGerais.Valor_cfg, 0) = PrecoMeta.Tipo_PrecoMeta
                                       INNER JOIN (
                                                SELECT MAX([Num_PrecoMeta]) AS 'NumPreco'
                                                FROM   PrecoMeta
                                                GROUP BY
                                                       [DescUf_PrecoMeta],
                                                       [CodNacao_PrecoMeta],
                                                       [Empresa_PrecoMeta],
                                                       [Obra_PrecoMeta],
                                                       [Unid_PrecoMeta],
                                                       [Insumo_PrecoMeta]
                                            )                AS [SubPrecoMeta]
                                            ON  [PrecoMeta].[Num_PrecoMeta] = [SubPrecoMeta].[NumPreco]
                                WHERE  PrecoMeta.Insumo_PrecoMeta = InsumosGeral.Cod_ins
                                       AND GETDATE() BETWEEN PrecoMeta.DataInicio_PrecoMeta AND PrecoMeta.DataTermino_PrecoMeta
                                       AND (
                                               (
                                                   ISNULL(ConfigGerais.Valor_cfg, 0) = 0
                                                   AND PrecoMeta.DescUf_PrecoMeta = ObraOrcamento.uf_obr
                                               )
                                               OR (
                                                      ISNULL(ConfigGerais.Valor_cfg, 0) = 1
                                                      AND ObraPrecoMeta.cod_obr = ObraOrcamento.cod_obr
                                                      AND ObraPrecoMeta.Empresa_obr = ObraOrcamento.Empresa_obr
                                                  )
                                           )
                            ) PRECO_META 

                            OUTER APPLY (
                                SELECT TOP 1 aci.Preco_aci,
                                       ac.Objeto_ac
                                FROM   AcordoCorporativo ac
                                       INNER JOIN AcordoCorporativoInsumos aci
                                            ON  aci.NumAc_aci = ac.Num_ac
                                       LEFT JOIN AcordoCorporativoObrasExcluidas 
                                       ON AcordoCorporativoObrasExcluidas.NumAc_acoe = ac.Num_ac
                                       AND AcordoCorporativoObrasExcluidas.Empresa_acoe = ObraOrcamento.Empresa_obr
                                       AND AcordoCorporativoObrasExcluidas.Obra_acoe = ObraOrcamento.cod_obr
                                WHERE  aci.CodIns_aci = InsumosGeral.Cod_ins
                                       AND ac.UFEntrega_ac = ObraOrcamento.uf_obr
                                       AND ac.AtInat_ac = 0
                                       AND ac.Confirmado_ac = 1
                                       AND GETDATE() BETWEEN ac.DataInicio_ac AND ac.DataTermino_ac
                                       AND AcordoCorporativoObrasExcluidas.Empresa_acoe IS NULL
                                ORDER BY ac.Num_ac DESC
                            ) AcordoCorporativo  ")

            ' Itens_proc gathers process items of the listed companies, with process number and
            ' date from Dados_Proc, falling back to ContasPagas, and ValUnitProc_Item as
            ' valor_item. MontarFiltroDatasProc either adds the date parameters or returns 1 = 1.
            ' The same @Insumo names limit both this subquery and the outer WHERE.
            sqlComando.Append(
            $" LEFT JOIN (
                                        SELECT UnidProc_Item,
                                               CodInsProc_Item  AS CodIns_Proc,
                                               (ISNULL(Dados_Proc.num_Proc, ContasPagas.NumProc_Pag)) AS NumProc_Item,
                                               (ISNULL(Dados_Proc.Data_Proc, ContasPagas.DataProc_Pag)) AS DataProc,
                                               (ValUnitProc_Item) valor_item
                                        FROM   Itens_Proc
                                               LEFT JOIN Dados_Proc
                                                    ON  Num_Proc = NumProc_Item

                                                    AND Empresa_Proc = Empresa_Item
                                                    AND Obra_Proc = ObraProc_Item
                                               LEFT JOIN ContasPagas
                                                    ON  NumProc_Pag = NumProc_Item
                                                    AND empresa_pag = Empresa_Item
                                                    AND ObraProc_Pag = ObraProc_Item
                                               INNER JOIN (
                                                        SELECT *
                                                        FROM   Fn_ListEmpObr('{Replace(empresaObra, "'", "''")}', ',')
                                                    )           AS EmpObr
                                                    ON  Empresa_Item = EmpObr.Empresa
                                        WHERE  (
                                                   (
                                                       ({MontarFiltroDatasProc(dataInicioProc, dataFimProc, parametros)})
                                                   )
                                               )
                                               AND ITENS_PROC.CodInsProc_Item IN ({insumos})
                                    )                           AS [Itens_proc]
                                    ON  [InsumosGeral].[Cod_ins] = [Itens_proc].[CodIns_Proc]
                        WHERE  [InsumosGeral].[Cod_ins] IN ({insumos})

                        ORDER BY
                               [Cod_ins] ASC,
                               [NumProc_Item] ASC"
            )

            ' The text and parametros are built together because each helper both writes names
            ' into the SQL and adds their values, so LoadFromSql gets the budget, list, date and
            ' insumo parameters in one dictionary.
            oInsumos.LoadFromSql(sqlComando.ToString, parametros)

            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same price sources as ConsultarPrecosParaInsumosGerais, built with the DAL query builder:
    ''' table joins carry parametrized conditions and derived tables are passed as SQL text.
    ''' UnidInsumoGeral is left-joined with no default-unit filter, so an insumo with several units
    ''' gives a row per unit. Rows are ordered by code, unit and process number.
    ''' </summary>
    Public Function ConsultarPrecosParaPrecoMetaInsumos(codInsumos As String, Optional ByVal empresaObra As String = "", Optional ByVal numeroOrcamento As String = "", Optional ByVal empresaOrcamento As String = "", Optional ByVal obraOrcamento As String = "", Optional ByVal numeroOrcamentoPreco As String = "", Optional ByVal empresaOrcamentoPreco As String = "", Optional ByVal obraOrcamentoPreco As String = "", Optional ByVal dataInicioProc As String = "", Optional ByVal dataFimProc As String = "", Optional ByVal numListaReferencia As String = "") As InsumosGeral
        Try
            Dim oInsumos As New InsumosGeral
            Dim parametros As New System.Collections.Specialized.ListDictionary

            With oInsumos
                .Query.Distinct = True
                .Query.AddResultColumn("Cod_ins")
                .Query.AddResultColumn("Preco_ins")
                .Query.AddResultColumn("Preco_cio")
                .Query.AddResultColumn("DtCot_cio")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("CodUn_UnIns")
                .Query.AddResultExpression("CodInsProc_Item", "CodIns_Proc")
                .Query.AddResultExpression("NumProc_Item", "NumProc")
                .Query.AddResultExpression("DataProc")
                .Query.AddResultColumn("COALESCE(valor_item, 0)", "valor_item")
                .Query.AddResultColumn("Preco_ilpr")
                .Query.AddResultColumn("DataCot_ilpr")
                .Query.AddResultColumn("Unidade_ilpr")
                .Query.AddResultExpression("PrecoMeta.PrecoMeta_PrecoMeta")
                .Query.AddResultExpression("AcordoCorporativo.Preco_aci", "PrecoAcordo")
                .Query.AddResultExpression("AcordoCorporativo.Objeto_ac", "DescAcordo")

                .Joins.Add("UnidInsumoGeral", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("UnidInsumoGeral").Cod_ins.JoinColumn = "CodIns_UnIns"

                'Itens orçamento
                .Joins.Add("InsumoOrca", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("InsumoOrca").Cod_ins.JoinColumn = "CodIns_InsO"

                ' With no budget number (Trim makes a blank string count as missing), InsumoOrca
                ' is matched only with CodOrc_InsO = -1; otherwise number, company and obra of the
                ' budget are all added as parameters.
                If Trim(numeroOrcamento) = "" Then
                    With .Joins("InsumoOrca").AddJoinCondition(.Joins("InsumoOrca"), Talledex.UAU.Repositorio.InsumoOrca.Parameters.CodOrc_InsO, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = -1
                    End With
                Else
                    With .Joins("InsumoOrca").AddJoinCondition(.Joins("InsumoOrca"), Talledex.UAU.Repositorio.InsumoOrca.Parameters.CodOrc_InsO, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = numeroOrcamento
                    End With

                    With .Joins("InsumoOrca").AddJoinCondition(.Joins("InsumoOrca"), Talledex.UAU.Repositorio.InsumoOrca.Parameters.Empresa_InsO, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = empresaOrcamento
                    End With

                    With .Joins("InsumoOrca").AddJoinCondition(.Joins("InsumoOrca"), Talledex.UAU.Repositorio.InsumoOrca.Parameters.Obra_InsO, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = obraOrcamento
                    End With
                End If

                .Joins.Add("CinsOrca", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("CinsOrca").Cod_ins.JoinColumn = "Ins_cio"
                ' CinsOrca follows the same rule as the text version: -1 when neither budget is
                ' given, otherwise the price-budget values, each one falling back separately to
                ' its main-budget counterpart.
                If Trim(numeroOrcamentoPreco) = "" And Trim(numeroOrcamento) = "" Then
                    With .Joins("CinsOrca").AddJoinCondition(.Joins("CinsOrca"), Talledex.UAU.Repositorio.CInsOrca.Parameters.NumOrca_cio, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = -1
                    End With
                Else
                    With .Joins("CinsOrca").AddJoinCondition(.Joins("CinsOrca"), Talledex.UAU.Repositorio.CInsOrca.Parameters.NumOrca_cio, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = If(Trim(numeroOrcamentoPreco) <> "", numeroOrcamentoPreco, numeroOrcamento)
                    End With
                    With .Joins("CinsOrca").AddJoinCondition(.Joins("CinsOrca"), Talledex.UAU.Repositorio.CInsOrca.Parameters.Empresa_cio, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = If(Trim(empresaOrcamentoPreco) <> "", empresaOrcamentoPreco, empresaOrcamento)
                    End With
                    With .Joins("CinsOrca").AddJoinCondition(.Joins("CinsOrca"), Talledex.UAU.Repositorio.CInsOrca.Parameters.Obra_cio, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = If(Trim(obraOrcamentoPreco) <> "", obraOrcamentoPreco, obraOrcamento)
                    End With
                End If

                ' Its WHERE refers to CinsOrca columns, so it is added after the CinsOrca join;
                ' the PrecoMeta and AcordoCorporativo texts added later refer to ObraOrcamento in
                ' turn.
                .Joins.Add("SELECT cod_obr, Empresa_obr, uf_obr
                              FROM Obras ObraOrcamento
                             WHERE ObraOrcamento.cod_obr = CinsOrca.Obra_cio
                               AND ObraOrcamento.Empresa_obr = CinsOrca.Empresa_cio", "ObraOrcamento", Talledex.UAU.DAL.JoinParameter.enumJoinType.OuterJoin, True)

                'ListaReferencia
                .Joins.Add("ItensListaPrecoReferencia", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("ItensListaPrecoReferencia").Cod_ins.JoinColumn = "CodIns_ilpr"

                ' Reference list: -1 when no list number is given, otherwise the given number, as
                ' a parameter.
                If Trim(numListaReferencia) = "" Then
                    With .Joins("ItensListaPrecoReferencia").AddJoinCondition(.Joins("ItensListaPrecoReferencia"), Talledex.UAU.Repositorio.ItensListaPrecoReferencia.Parameters.NumLista_ilpr, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = -1
                    End With
                Else
                    With .Joins("ItensListaPrecoReferencia").AddJoinCondition(.Joins("ItensListaPrecoReferencia"), Talledex.UAU.Repositorio.ItensListaPrecoReferencia.Parameters.NumLista_ilpr, WhereParameter.Operand.Equal)
                        .UseParameter = True
                        .Value = numListaReferencia
                    End With
                End If

                .Joins.Add(" SELECT PrecoMeta.PrecoMeta_PrecoMeta
                                FROM   PrecoMeta
                                       LEFT JOIN [Pessoas]   AS [Pessoas]
                                            ON  [PrecoMeta].[CodPes_PrecoMeta] = [Pessoas].[Cod_pes]
                                       LEFT JOIN [Empresas]  AS [Empresas]
                                            ON  [PrecoMeta].[Empresa_PrecoMeta] = [Empresas].[Codigo_emp]
                                       LEFT JOIN [Obras] ObraPrecoMeta
                                            ON  [PrecoMeta].[Obra_PrecoMeta] = ObraPrecoMeta.[Cod_obr]
                                            AND [Empresas].[Codigo_emp] = ObraPrecoMeta.[Empresa_obr]
                                       LEFT JOIN ConfigGerais
                                            ON  ConfigGerais.Configuracao_cfg = 'WTipoCadastroPrecoMeta'
                                            AND ISNULL(ConfigGerais.Valor_cfg, 0) = PrecoMeta.Tipo_PrecoMeta
                                       INNER JOIN (
                                                SELECT MAX([Num_PrecoMeta]) AS 'NumPreco'
                                                FROM   PrecoMeta
                                                GROUP BY
                                                       [DescUf_PrecoMeta],
                                                       [CodNacao_PrecoMeta],
                                                       [Empresa_PrecoMeta],
                                                       [Obra_PrecoMeta],
                                                       [Unid_PrecoMeta],
                                                       [Insumo_PrecoMeta]
                                            )                AS [SubPrecoMeta]
                                            ON  [PrecoMeta].[Num_PrecoMeta] = [SubPrecoMeta].[NumPreco]
                                WHERE  PrecoMeta.Insumo_PrecoMeta = InsumosGeral.Cod_ins
                                       AND GETDATE() BETWEEN PrecoMeta.DataInicio_PrecoMeta AND PrecoMeta.DataTermino_PrecoMeta
                                       AND (
                                               (
                                                   ISNULL(ConfigGerais.Valor_cfg, 0) = 0
                                                   AND PrecoMeta.DescUf_PrecoMeta = ObraOrcamento.uf_obr
                                               )
                                               OR (
                                                      ISNULL(ConfigGerais.Valor_cfg, 0) = 1
                                                      AND ObraPrecoMeta.cod_obr = ObraOrcamento.cod_obr
                                                      AND ObraPrecoMeta.Empresa_obr = ObraOrcamento.Empresa_obr
                                                  )
                                           )", "PrecoMeta", Talledex.UAU.DAL.JoinParameter.enumJoinType.OuterJoin, True)

                .Joins.Add("SELECT TOP 1 aci.Preco_aci, ac.Objeto_ac
                              FROM AcordoCorporativo ac
                             INNER Join AcordoCorporativoInsumos aci
                                ON aci.NumAc_aci = ac.Num_ac
                         LEFT JOIN AcordoCorporativoObrasExcluidas 
                                ON AcordoCorporativoObrasExcluidas.NumAc_acoe = ac.Num_ac
                               AND AcordoCorporativoObrasExcluidas.Empresa_acoe = ObraOrcamento.Empresa_obr
                               AND AcordoCorporativoObrasExcluidas.Obra_acoe = ObraOrcamento.cod_obr
                             WHERE aci.CodIns_aci = InsumosGeral.Cod_ins
                               AND ac.UFEntrega_ac = ObraOrcamento.uf_obr
                               AND ac.AtInat_ac = 0
                               AND ac.Confirmado_ac = 1
                               AND GETDATE() BETWEEN ac.DataInicio_ac And ac.DataTermino_ac
                               AND AcordoCorporativoObrasExcluidas.Empresa_acoe Is NULL
                            ORDER BY ac.Num_ac DESC", "AcordoCorporativo", Talledex.UAU.DAL.JoinParameter.enumJoinType.OuterJoin, True)

                ' MontarFiltroDatasProc and ParametrosDosInsumos run while this string is
                ' concatenated and put their values into parametros, which is merged with the
                ' builder's own parameters before loading.
                .Joins.Add("SELECT UnidProc_Item 
      ,CodInsProc_Item 
      ,(ISNULL(Dados_Proc.num_Proc ,ContasPagas.NumProc_Pag)) AS NumProc_Item 
      ,(ISNULL(Dados_Proc.Data_Proc ,ContasPagas.DataProc_Pag)) AS DataProc 
      ,(ValUnitProc_Item)                    valor_item 
  FROM Itens_Proc 
 LEFT JOIN Dados_Proc  
	ON  Num_Proc = NumProc_Item 
   AND Empresa_Proc = Empresa_Item 
	AND Obra_Proc = ObraProc_Item 
 LEFT JOIN ContasPagas 
	ON  NumProc_Pag = NumProc_Item 
   AND empresa_pag = Empresa_Item 
	AND ObraProc_Pag = ObraProc_Item 
	INNER JOIN ( 
 SELECT * 
  FROM   Fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',') 
)                             AS EmpObr 
    ON  Empresa_Item = EmpObr.Empresa 
 WHERE ( 
( 
    (" & MontarFiltroDatasProc(dataInicioProc, dataFimProc, parametros) & ") 
 ) 
)     
AND ITENS_PROC.CodInsProc_Item IN (" & ParametrosDosInsumos(codInsumos, parametros) & ")", "Itens_proc", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin, True)
                ' Itens_proc is matched to a UnidInsumoGeral row on both insumo code and unit, so
                ' each process item attaches to the row of its own unit.
                .Joins("Itens_proc").AddJoinCondition(.Joins("UnidInsumoGeral"), Talledex.UAU.Repositorio.UnidInsumoGeral.Parameters.CodIns_UnIns, WhereParameter.Operand.Equal).JoinColumn = "CodInsProc_Item"
                .Joins("Itens_proc").AddJoinCondition(.Joins("UnidInsumoGeral"), Talledex.UAU.Repositorio.UnidInsumoGeral.Parameters.CodUn_UnIns, WhereParameter.Operand.Equal).JoinColumn = "UnidProc_Item"

                ' Cod_ins is filtered with IN using codInsumos as given, while the Itens_proc text
                ' above turns the same string into @Insumo parameters.
                .Where.Cod_ins.Operator = WhereParameter.Operand.__IN
                .Where.Cod_ins.Value = codInsumos

                .Query.AddOrderBy(InsumosGeral.ColumnNames.Cod_ins, WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodUn_UnIns", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumProc_Item", WhereParameter.Dir.ASC)
                ' The SQL is generated first and the builder's parameters are then copied into
                ' parametros, so a single LoadFromSql call receives both the builder's parameters
                ' and those added by the helper methods.
                Dim sql As String = .Query.GenerateSQL("AND")
                For Each parametro As UAUADODB.Parameter In .Query.QueryParameters
                    parametros.Add(parametro, parametro.Value)
                Next
                .LoadFromSql(sql, parametros)
            End With

            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarFiltroDatasProc(dataInicioProc As String, dataFimProc As String, parametros As System.Collections.Specialized.ListDictionary) As String
        If String.IsNullOrEmpty(dataInicioProc) OrElse String.IsNullOrEmpty(dataFimProc) Then Return "1 = 1"
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@DataInicioProc", SqlDbType.NText), dataInicioProc.Trim().Trim("'"c))
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@DataFimProc", SqlDbType.NText), dataFimProc.Trim().Trim("'"c))
        Return "(Data_Proc >= @DataInicioProc AND Data_Proc <= @DataFimProc)" &
               " OR (DataProc_Pag >= @DataInicioProc AND DataProc_Pag <= @DataFimProc)"
    End Function

    ''' <summary>
    ''' Each code of a list written as SQL text ('A','B' or A,B) goes into parametros as @Insumo0, @Insumo1, ...;
    ''' their names come back between commas, for IN ( ).
    ''' </summary>
    Private Function ParametrosDosInsumos(codInsumos As String, parametros As System.Collections.Specialized.ListDictionary) As String
        Dim nomes As New List(Of String)
        ' The pattern matches either a quoted code, where '' inside stands for one quote, or a run
        ' of characters other than comma, whitespace and quote. 'A','O''B' gives two matches, A
        ' and O'B; A, B gives A and B. Nothing or an empty string yields no matches and an empty
        ' result.
        For Each codigo As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(If(codInsumos, ""), "'((?:[^']|'')*)'|[^,\s']+")
            ' Names are numbered by the count before the add, so they run from @Insumo0 upward in
            ' the order the codes appear.
            nomes.Add("@Insumo" & nomes.Count)
            ' Group 1 succeeds only for the quoted form, and its doubled quotes are turned back
            ' into single ones; an unquoted match is used as it is.
            parametros.Add(UAUADODBUtil.CriaADODBAParameter(nomes.Last(), SqlDbType.NText), If(codigo.Groups(1).Success, codigo.Groups(1).Value.Replace("''", "'"), codigo.Value))
        Next
        Return String.Join(", ", nomes)
    End Function

    ''' <summary>
    ''' Validates each order line in place and returns the same list. TipoPedido 2 goes through the
    ''' service-start check and any other type through the delivery check, with
    ''' TipoPedidoEmergencial other than 0 treated as emergency. ResultadoValidacao and
    ''' MensagemValidacao receive each line's outcome.
    ''' </summary>
    Public Function ValidarListaDatasLeadTime(listaItemPedido As List(Of ItemPedidoValidacao), empresa As Short, obra As String) As List(Of ItemPedidoValidacao)
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim mConfig As New GerConfiguracoesUAU

        Try
            For Each item In listaItemPedido
                If item.TipoPedido <> 2 Then
                    oResultadoExecucao = VerificaPermissaoDataEntrega(item.DataEntrega, item.TipoPedidoEmergencial <> 0, empresa, obra)
                Else
                    ' empresa is a Short here and is converted to the String parameter of
                    ' VerificaPrazoInicioServico, which converts it back with CShort.
                    oResultadoExecucao = VerificaPrazoInicioServico(item.DataEntrega, empresa, obra)
                End If

                item.ResultadoValidacao = oResultadoExecucao.Sucesso
                item.MensagemValidacao = oResultadoExecucao.Mensagem
            Next

            Return listaItemPedido
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the default unit code of an insumo, or an empty string when it has no default unit
    ''' row; with no declared return type, callers receive an Object.
    ''' </summary>
    Public Function ConsultarUnidInsumoGeral(ByVal codInsumo As String)
        Try
            Dim mUnidInsumoGeral As New UnidInsumoGeral
            With mUnidInsumoGeral
                .Where.CodIns_UnIns.Value = codInsumo
                .Where.Padrao_UnIns.Value = enumSimNao.Sim
                .Query.Load("AND")

                If .RowCount = 0 Then Return ""
                Return CStr(.DefaultView.Fields("CodUn_UnIns").Value)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region " Plano Revisão Insumos "

    ''' <summary>
    ''' Adds one (insumo, revision) pair to the pending plan list without checking for duplicates.
    ''' </summary>
    Public Sub AdicionarPlanoRevisaoEmLista(CodigoInsumo As String, CodigoRevisao As Integer)
        Try
            Me._planoRevisao.Add(New RevisaoInsumoInfo() With {.CodIns_RevIns = CodigoInsumo, .CodRevGer_RevIns = CodigoRevisao})
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' RevisaoGeral rows linked to the insumo through RevisaoInsumo (inner join on revision code),
    ''' filtered by the insumo code on the joined table.
    ''' </summary>
    Public Function ConsultarPlanoRevisaoInsumo(CodigoInsumo As String) As RevisaoGeral
        Dim mRevisaoGeral As New RevisaoGeral
        Dim mRevisaoInsumo As New RevisaoInsumo
        Try
            With mRevisaoGeral
                .Joins.Add("RevisaoInsumo", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("RevisaoInsumo").Codigo_RevGer.JoinColumn = "CodRevGer_RevIns"
                mRevisaoInsumo.Where.CodIns_RevIns.Value = CodigoInsumo
                .Query.AddWhereParemeter(mRevisaoInsumo.Where.CodIns_RevIns)
                .Query.Load("AND")

                Return mRevisaoGeral
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Two modes. With a code, it returns that insumo's RevisaoInsumo rows. Without one, it returns
    ''' the rows of revision CodigoRevisao with the insumo description added through InsumosGeral.
    ''' CodigoRevisao defaults to Nothing, which is 0 for an Integer.
    ''' </summary>
    Public Function ConsultarRevisaoInsumo(Optional CodigoInsumo As String = "", Optional CodigoRevisao As Integer = Nothing) As RevisaoInsumo
        Dim mRevisaoInsumo As New RevisaoInsumo

        Try
            With mRevisaoInsumo
                If CodigoInsumo <> String.Empty Then
                    .Where.CodIns_RevIns.Operator = WhereParameter.Operand.Equal
                    .Where.CodIns_RevIns.Value = CodigoInsumo
                Else
                    .Joins.Add("InsumosGeral", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("InsumosGeral").CodIns_RevIns.JoinColumn = "Cod_ins"
                    .Query.AddResultColumn("Descr_ins")
                    .Where.CodRevGer_RevIns.Operator = WhereParameter.Operand.Equal
                    .Where.CodRevGer_RevIns.Value = CodigoRevisao
                End If

                .Query.Load("AND")

                Return mRevisaoInsumo
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts the pairs one by one through InserirRevisaoInsumo; any transaction comes from the
    ''' caller, as in AtualizarPlanoRevisaoInsumo.
    ''' </summary>
    Public Sub InserirPlanosRevisaoInsumo(ListaRevisoes As List(Of RevisaoInsumoInfo))
        Try
            If ListaRevisoes.Count > 0 Then
                For Each mRevisao In ListaRevisoes
                    InserirRevisaoInsumo(mRevisao)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the pairs one by one through ExcluirRevisaoInsumo.
    ''' </summary>
    Public Sub RemoverPlanosRevisaoInsumo(ListaRevisoes As List(Of RevisaoInsumoInfo))
        Try
            If ListaRevisoes.Count > 0 Then
                For Each mRevisao In ListaRevisoes
                    ExcluirRevisaoInsumo(mRevisao)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A new RevisaoInsumo entity per row, disposed by Using after the insert.
    ''' </summary>
    Public Sub InserirRevisaoInsumo(DadosRevisaoInsumo As RevisaoInsumoInfo)
        Try
            Using mRevInsumo As New RevisaoInsumo
                mRevInsumo.Insert(DadosRevisaoInsumo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirRevisaoInsumo(DadosRevisaoInsumo As RevisaoInsumoInfo)
        Try
            Using mRevInsumo As New RevisaoInsumo
                mRevInsumo.Delete(DadosRevisaoInsumo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of the recordset for a row with the same insumo and revision codes. It moves the
    ''' recordset's cursor: on return the cursor sits on the match or at EOF, and Not .EOF is the
    ''' answer. Stored (X,1),(X,2) searched for (X,2) stops on the second row and returns True.
    ''' </summary>
    Private Function RevisaoExisteNoPlanoRevisaoInsumo(CodigoInsumo As String, CodigoRevisao As Integer, RevisoesPlanoRevAtual As RevisaoInsumo) As Boolean
        Dim CodInsumo As String = String.Empty
        Dim CodigoRevAtual As Integer = 0

        Try
            ' An empty recordset answers False without touching the cursor.
            If RevisoesPlanoRevAtual.DefaultView.RecordCount = 0 Then Return False

            With RevisoesPlanoRevAtual.DefaultView
                .MoveFirst()

                While Not .EOF
                    CodInsumo = .Fields("CodIns_RevIns").Value
                    CodigoRevAtual = .Fields("CodRevGer_RevIns").Value
                    If CodInsumo = CodigoInsumo AndAlso CodigoRevAtual = CodigoRevisao Then
                        Exit While
                    Else
                        .MoveNext()
                    End If
                End While

                Return Not .EOF
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Pairs in the wanted list that are not yet stored. When nothing is stored, the wanted list
    ''' itself is returned, the same instance rather than a copy. An empty wanted list gives a new
    ''' empty list. Each pair costs one scan of the recordset.
    ''' </summary>
    Public Function ObterRevisoesAIncluir(ListaRevisoesAInserir As List(Of RevisaoInsumoInfo), RevisoesPlanoRevAtual As RevisaoInsumo) As List(Of RevisaoInsumoInfo)
        Dim RevisoesDoInsumoSelecionado As New List(Of RevisaoInsumoInfo)

        Try
            If ListaRevisoesAInserir.Count > 0 Then
                If RevisoesPlanoRevAtual.DefaultView.RecordCount = 0 Then
                    Return ListaRevisoesAInserir
                Else
                    For Each mRevisao In ListaRevisoesAInserir
                        If Not RevisaoExisteNoPlanoRevisaoInsumo(mRevisao.CodIns_RevIns, mRevisao.CodRevGer_RevIns, RevisoesPlanoRevAtual) Then
                            RevisoesDoInsumoSelecionado.Add(New RevisaoInsumoInfo() With {.CodIns_RevIns = mRevisao.CodIns_RevIns, .CodRevGer_RevIns = mRevisao.CodRevGer_RevIns})
                        End If
                    Next
                End If
            End If

            Return RevisoesDoInsumoSelecionado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stored pairs missing from the wanted list, which are to be deleted. With stored (X,1),(X,2)
    ''' and wanted (X,2),(X,3), this gives (X,1) while ObterRevisoesAIncluir gives (X,3). An empty
    ''' wanted list selects every stored row.
    ''' </summary>
    Public Function ObterRevisoesAExcluir(ListaRevisoesAInserir As List(Of RevisaoInsumoInfo), RevisoesPlanoRevAtual As RevisaoInsumo) As List(Of RevisaoInsumoInfo)
        Dim RevisoesNoPlanoParaExcluir As New List(Of RevisaoInsumoInfo)
        Dim CodInsumo As String = String.Empty
        Dim CodRevisao As Integer = 0

        Try
            With RevisoesPlanoRevAtual.DefaultView
                If .RecordCount > 0 Then
                    .MoveFirst()

                    While Not .EOF
                        CodInsumo = .Fields("CodIns_RevIns").Value
                        CodRevisao = .Fields("CodRevGer_RevIns").Value
                        ' A stored pair is selected when the wanted list is empty or holds no
                        ' entry with the same insumo and revision codes.
                        If ListaRevisoesAInserir.Count = 0 OrElse (ListaRevisoesAInserir.Where(Function(revisao) revisao.CodIns_RevIns = CodInsumo And revisao.CodRevGer_RevIns = CodRevisao).Count = 0) Then
                            RevisoesNoPlanoParaExcluir.Add(New RevisaoInsumoInfo() With {.CodIns_RevIns = CodInsumo, .CodRevGer_RevIns = CodRevisao})
                        End If

                        .MoveNext()
                    End While
                End If
            End With

            Return RevisoesNoPlanoParaExcluir
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes the stored plan of one insumo equal to _planoRevisao: it reads the stored rows,
    ''' computes inserts and deletes, and applies both inside the thread's transaction. The
    ''' differences are computed before BeginTransaction, so only the writes are inside it. Any
    ''' exception rolls back and is rethrown.
    ''' </summary>
    Public Sub AtualizarPlanoRevisaoInsumo(CodigoInsumo As String)
        Dim mRevisoesPlanoRevAtual As RevisaoInsumo
        Dim mListaRevisoesInserir As List(Of RevisaoInsumoInfo)
        Dim mListaRevisoesRemover As List(Of RevisaoInsumoInfo)
        Dim mListaRevisoesAInserir As List(Of RevisaoInsumoInfo)
        ' The manager is obtained before the Try so the Catch can roll it back.
        Dim _Transaction As Talledex.UAU.DAL.TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr()
        Try
            ' The pending list is used directly, not copied.
            mListaRevisoesAInserir = _planoRevisao
            mRevisoesPlanoRevAtual = ConsultarRevisaoInsumo(CodigoInsumo)
            ' Both Obter calls read the same recordset; ObterRevisoesAExcluir moves to its first
            ' row itself, so the cursor position left by the inclusion scan does not affect it.
            mListaRevisoesInserir = ObterRevisoesAIncluir(mListaRevisoesAInserir, mRevisoesPlanoRevAtual)
            mListaRevisoesRemover = ObterRevisoesAExcluir(mListaRevisoesAInserir, mRevisoesPlanoRevAtual)
            _Transaction.BeginTransaction()
            InserirPlanosRevisaoInsumo(mListaRevisoesInserir)
            RemoverPlanosRevisaoInsumo(mListaRevisoesRemover)
            _Transaction.CommitTransaction()
        Catch ex As Exception
            _Transaction.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True when every stored row from the current cursor position onward has a matching pair in
    ''' the list; pairs that are only in the list do not affect the result. With no declared return
    ''' type, the Boolean comes back as Object.
    ''' </summary>
    Private Function ListaRevisaoIdenticaAoPlanoRevisao(RevisoesPlanoRevAtual As RevisaoInsumo, ListaRevisoes As List(Of RevisaoInsumoInfo))
        Dim CodInsumo As String = String.Empty
        Dim CodRevAtual As Integer = 0

        Try
            With RevisoesPlanoRevAtual.DefaultView
                While Not .EOF
                    CodInsumo = .Fields("CodIns_RevIns").Value
                    CodRevAtual = .Fields("CodRevGer_RevIns").Value

                    If ListaRevisoes.Where(Function(revisao) revisao.CodIns_RevIns = CodInsumo And revisao.CodRevGer_RevIns = CodRevAtual).Count = 0 Then
                        Return False
                    End If

                    .MoveNext()
                End While

                Return True
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when RevisaoInsumo has a row for the code; with an empty code no filter is set, so any
    ''' row in the table counts.
    ''' </summary>
    Public Function ExisteVinculoEntreRevisaoEInsumo(CodigoInsumo As String) As Boolean
        Dim mRevisaoInsumo As New RevisaoInsumo

        Try
            With mRevisaoInsumo
                If CodigoInsumo <> String.Empty Then
                    .Where.CodIns_RevIns.Operator = WhereParameter.Operand.Equal
                    .Where.CodIns_RevIns.Value = CodigoInsumo
                End If

                .Query.Load("AND")

                Return mRevisaoInsumo.RowCount > 0
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Search for active, confirmed insumos with their default unit and the descriptions of unit,
    ''' SubGrupoPatrimonio, CategoriasDeMovFin, Depreciacao and CAP rows. Code and description use
    ''' LIKE, so callers supply wildcards. A subgroup of 0 or less, and NaoFiltrar on either enum,
    ''' skip those conditions. The unit joins are inner, so insumos without a unit row or a matching
    ''' Unidade are left out.
    ''' </summary>
    Public Function ConsultarInsumosGeral(CodigoInsumo As String, DescricaoInsumo As String, CodigoSubGrupo As Integer, ItemManutencao As FiltroPorItemManutencao, Patrimonio As FiltroPorPatrimonio) As InsumosGeral
        Dim mInsumosGeral As New InsumosGeral
        Try
            With mInsumosGeral
                .Joins.Add("UnidInsumoGeral", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("UnidInsumoGeral").Cod_ins.JoinColumn = "CodIns_UnIns"
                .Joins.Add("Unidade", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Unidade").AddJoinCondition(.Joins("UnidInsumoGeral"), Talledex.UAU.Repositorio.UnidInsumoGeral.Parameters.CodUn_UnIns, Talledex.UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_Un"
                .Joins.Add("SubGrupoPatrimonio", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("SubGrupoPatrimonio").CodSubGrPat_Ins.JoinColumn = "Codigo_SubGrPat"
                .Joins.Add("CategoriasDeMovFin", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("CategoriasDeMovFin").CategMovFin_ins.JoinColumn = "Codigo_cmf"
                .Joins.Add("Depreciacao", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Depreciacao").CodDeprec_ins.JoinColumn = "Cod_dep"
                .Joins.Add("CAP", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("CAP").Cap_ins.JoinColumn = "Codigo_cger"

                .Query.AddResultColumn("Cod_ins")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("CodUn_UnIns")
                .Query.AddResultColumn("Descricao_Un")
                .Query.AddResultColumn("CodSubGrPat_Ins")
                .Query.AddResultColumn("Descricao_SubGrPat")
                .Query.AddResultColumn("CategMovFin_ins")
                .Query.AddResultColumn("Desc_cmf", "DescrCategMovFin_ins")
                .Query.AddResultColumn("CodDeprec_ins")
                .Query.AddResultColumn("Desc_dep", "DescrDeprec_ins")
                .Query.AddResultColumn("Cap_ins")
                .Query.AddResultColumn("Desc_cger", "DescrCap_ins")
                .Query.AddResultColumn("ISNULL(Est_ins, 0)", "ControlaEstoque_ins")

                .Where.AtInat_ins.Operator = WhereParameter.Operand.Equal
                .Where.AtInat_ins.Value = enumAtInat.Ativo
                .Where.Conf_ins.Operator = WhereParameter.Operand.Equal
                .Where.Conf_ins.Value = enumSimNao.Sim

                If ItemManutencao <> FiltroPorItemManutencao.NaoFiltrar Then
                    .Where.ItemManutPat_Ins.Operator = WhereParameter.Operand.Equal
                    .Where.ItemManutPat_Ins.Value = ItemManutencao
                End If
                If Not String.IsNullOrEmpty(CodigoInsumo) Then
                    .Where.Cod_ins.Operator = WhereParameter.Operand.Like
                    .Where.Cod_ins.Value = CodigoInsumo
                End If
                If Not String.IsNullOrEmpty(DescricaoInsumo) Then
                    .Where.Descr_ins.Operator = WhereParameter.Operand.Like
                    .Where.Descr_ins.Value = DescricaoInsumo
                End If
                If CodigoSubGrupo > 0 Then
                    .Where.CodSubGrPat_Ins.Operator = WhereParameter.Operand.Equal
                    .Where.CodSubGrPat_Ins.Value = CodigoSubGrupo
                End If
                If Patrimonio <> FiltroPorPatrimonio.NaoFiltrar Then
                    .Where.Patrimonio_Ins.Operator = WhereParameter.Operand.Equal
                    .Where.Patrimonio_Ins.Value = Patrimonio
                End If

                ' The default-unit condition is a standalone WhereParameter on
                ' UnidInsumoGeral.Padrao_UnIns, written as a literal, because the insumo entity's
                ' own Where has no such column.
                Dim mWhere As New Talledex.UAU.DAL.WhereParameter(UnidInsumoGeral.ColumnNames.Padrao_UnIns, UnidInsumoGeral.Parameters.Padrao_UnIns, WhereParameter.Operand.Equal)
                mWhere.Value = enumSimNao.Sim
                mWhere.UseParameter = False
                .Query.AddWhereParemeter(mWhere)

                .Query.Load("AND")
            End With

            Return mInsumosGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the InsumosSGQ row of one insumo by primary key.
    ''' </summary>
    Public Function ConsultarInsumosSGQ(Cod_ins As String) As insumossgq
        Try
            Dim mInsSGQ As New insumossgq
            mInsSGQ.LoadByPrimaryKey(Cod_ins)

            Return mInsSGQ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' InsumosSGQ rows for a comma-separated code list, split by Fn_SplitForTable and joined on
    ''' codInsumo_ins; quotes are doubled before the list is embedded.
    ''' </summary>
    Public Function ConsultarInsumosSGQPorChaves(codigosInsumos As String) As insumossgq
        Dim insumo As New insumossgq

        Try
            With insumo
                Dim query As String = String.Format(
                "SELECT * 
                                            FROM InsumosSGQ
                                            INNER JOIN dbo.Fn_SplitForTable('{0}', ',') ins
	                                            ON ins.Item = InsumosSGQ.codInsumo_ins",
                    Replace(codigosInsumos, "'", "''")
                    )

                .LoadFromSqlRepository(query)
            End With

            Return insumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates an insumo from four text values. They are cleaned with TrocarCaracteresEspeciais
    ''' (spaces also removed from code and user) and validated; then the InsumosGeral row, its
    ''' default unit row and an InsumosSGQ row with controlarFVM False are inserted. When validation
    ''' fails, the result with its message is returned and nothing is written.
    ''' </summary>
    Public Function GravarInsumosGeral(codigo As String, descricao As String, unidade As String, usuario As String) As ResultadoExecucao
        Dim msg As New ResultadoExecucao
        Dim mComposicoes As New Composicoes

        Try
            codigo = Replace(MetodosGerais.TrocarCaracteresEspeciais(codigo), " ", "")
            descricao = MetodosGerais.TrocarCaracteresEspeciais(descricao)
            usuario = Replace(MetodosGerais.TrocarCaracteresEspeciais(usuario), " ", "")
            unidade = MetodosGerais.TrocarCaracteresEspeciais(unidade)

            '1º Validaçoes dos dados do layout

            msg = ValidarDadosInsumosGeral(codigo, descricao, unidade, usuario)

            If (msg.Mensagem <> "") Then
                Return (msg)
            End If

            ' The insumo row is written first; the unit and SGQ rows written after it carry the
            ' same code.
            InserirInsumosGeral(MontarInfoInsumosGeral(codigo, descricao, unidade, usuario))

            ' The given unit becomes the default unit (Padrao_UnIns = 1), registered today by the
            ' same user, which is the row the default-unit joins in this class look for.
            Dim mUnidInsumoGeralInfo As New UnidInsumoGeralInfo
            mUnidInsumoGeralInfo.CodIns_UnIns = codigo
            mUnidInsumoGeralInfo.CodUn_UnIns = unidade
            mUnidInsumoGeralInfo.DataCad_UnIns = Date.Today
            mUnidInsumoGeralInfo.Padrao_UnIns = 1
            mUnidInsumoGeralInfo.UsrCad_UnIns = usuario

            Dim gerUndGeral As New GerUnidade
            gerUndGeral.InserirUnidadeInsumoGeral(mUnidInsumoGeralInfo)

            InserirInsumosSGQ(MontarInfoInsumosSGQ(codigo, False))

            msg.Sucesso = True
            Return (msg)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks code, description, unit and user in that order. Each failing check overwrites
    ''' Mensagem, so only the last failure is reported: an empty code plus an unknown user reports
    ''' the user. Sucesso is set only when Mensagem stays empty. Length limits apply to trimmed
    ''' values: code 10, description 255, unit 5, user 8.
    ''' </summary>
    Public Function ValidarDadosInsumosGeral(codigo As String, descricao As String, unidade As String, usuario As String) As ResultadoExecucao
        Dim msg As New ResultadoExecucao

        Try

            'verifica se o código informado já está cadastrado no sistema
            If codigo <> "" Then
                If Len(Trim(codigo)) > 10 Then
                    msg.Mensagem = "O código do insumo está em formato inválido, deve ter o tamanho máximo de 10."
                Else
                    Dim gerComp As New GerComposicoes
                    ' A code is refused if it exists as a composition or as an insumo; when both
                    ' match, the insumo message is the one kept.
                    If gerComp.ConsultarComposicoesPorChave(codigo).RowCount > 0 Then
                        msg.Mensagem = "O código '" & codigo & "' já existe no cadastro de composições."
                    End If
                    If ConsultarInsumosGeralPorChave(codigo).RowCount > 0 Then
                        msg.Mensagem = "O código '" & codigo & "' já existe no cadastro de insumos."
                    End If
                End If
            Else
                msg.Mensagem = "Código do insumo não informado."
            End If

            'verifica se a descrição do imsumo foi informado
            If descricao <> "" Then
                If Len(Trim(descricao)) > 255 Then
                    msg.Mensagem = "A descrição do insumo está em formato inválido, deve ter o tamanho máximo de 255."
                End If
            Else
                msg.Mensagem = "Descrição do insumo não informada."
            End If

            'verifica a existência da unidade informada como parâmetro, no sistema.
            If unidade <> "" Then
                If Len(Trim(unidade)) > 5 Then
                    msg.Mensagem = "O código da unidade está em formato inválido, deve ter o tamanho máximo de 5."
                Else
                    Dim gerUnidades As New GerUnidade

                    Dim rsUnidades As New Unidade
                    rsUnidades = gerUnidades.ConsultarUnidadesPorCodigoUnidade(unidade)

                    ' The unit must exist and must not be Inativo.
                    If rsUnidades.RowCount = 0 Then
                        msg.Mensagem = "A unidade '" & unidade & "' informada não existe."
                    ElseIf rsUnidades.AtInat_Un = enumAtInat.Inativo Then
                        msg.Mensagem = "A unidade '" & unidade & "' informada está inativa."
                    End If
                End If
            Else
                msg.Mensagem = "Unidade do insumo não informada."
            End If

            'verifica se o usuário que foi informado existe
            If usuario <> "" Then
                If Len(Trim(usuario)) > 8 Then
                    msg.Mensagem = "O usuário está em formato inválido, deve ter o tamanho máximo de 8."
                Else
                    Dim mGerUsu As New GerUsuarios
                    If mGerUsu.ConsultarUsuarioPorChave(usuario).RowCount = 0 Then
                        msg.Mensagem = "O usuário '" & usuario & "' informado não existe."
                    End If
                End If
            Else
                msg.Mensagem = "Código de usuário não informado."
            End If

            If msg.Mensagem = "" Then
                msg.Sucesso = True
            End If

            Return msg
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Defaults for a new insumo: not confirmed, active, no attachments, currency R$, no
    ''' target-price control, registered today by the given user with the given unit. Fields not set
    ''' keep the defaults of InsumosGeralInfo.
    ''' </summary>
    Public Function MontarInfoInsumosGeral(codigo As String, descricao As String, unidade As String, usuario As String) As InsumosGeralInfo
        Dim mInsGeralInfo As New InsumosGeralInfo

        Try
            mInsGeralInfo.Cod_ins = codigo
            mInsGeralInfo.Descr_ins = descricao
            mInsGeralInfo.Conf_ins = enumSimNao.Nao
            mInsGeralInfo.QuemCad_ins = usuario
            mInsGeralInfo.AtInat_ins = enumAtInat.Ativo
            mInsGeralInfo.Unid_ins = unidade
            mInsGeralInfo.DataCad_ins = Date.Today
            mInsGeralInfo.Anexos_ins = enumSimNao.Nao
            mInsGeralInfo.Moeda_ins = "R$"
            mInsGeralInfo.ControlaPrecoMeta_Ins = False

            Return mInsGeralInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the GrupoDeInsumos row whose Codigo_cger equals the code and returns it as a raw
    ''' recordset; the code is embedded with quotes doubled.
    ''' </summary>
    Public Function ConsultarGrupoDeInsumosPorChave(codigo As String) As UAUADODB.Recordset
        Dim mRegistro As New SqlClientEntity
        Dim mRecordset As UAUADODB.Recordset

        Try
            With mRegistro
                Dim sqlCmd As String = String.Format(
                    "SELECT * FROM GrupoDeInsumos WHERE Codigo_cger = '{0}'",
                    Replace(codigo, "'", "''")
                    )

                mRecordset = .LoadSqlRecordset(sqlCmd, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                Return mRecordset
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists active items of one product kind as CodProd and DescrProd: 0 reads PrdSrv, 1
    ''' InsumosGeral, 2 Composicoes. In case 0 the product number is cast to VARCHAR, so CodProd is
    ''' text in every case. The inner SELECT is wrapped as the derived table ItensNF.
    ''' </summary>
    Public Function ListarInsumos(tipoProduto As Byte) As UAUADODB.Recordset
        Dim mNotasFiscais As New NotasFiscaisEnt
        Dim sqlCmd As New Text.StringBuilder
        Dim rsItensInsumos As UAUADODB.Recordset

        Try
            Select Case tipoProduto
                Case 0
                    sqlCmd.AppendLine("SELECT CAST(NumProd_psc AS VARCHAR) AS CodProd, Descricao_psc AS DescrProd")
                    sqlCmd.AppendLine("FROM PrdSrv")
                    sqlCmd.AppendLine("WHERE AtInat_psc = 0")
                Case 1
                    sqlCmd.AppendLine("SELECT Cod_ins AS CodProd, Descr_ins AS DescrProd")
                    sqlCmd.AppendLine("FROM InsumosGeral")
                    sqlCmd.AppendLine("WHERE AtInat_ins = 0")
                Case 2
                    sqlCmd.AppendLine("SELECT Cod_comp AS CodProd, Descr_comp AS DescrProd")
                    sqlCmd.AppendLine("FROM Composicoes")
                    sqlCmd.AppendLine("WHERE AtInat_comp = 0")
            End Select

            rsItensInsumos = mNotasFiscais.LoadSqlRecordset("SELECT * FROM (" & sqlCmd.ToString & ") AS ItensNF")
            Return rsItensInsumos
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Searches agreements with AtInat_ac = 0 and today between their start and end dates that list
    ''' the insumo; the result is True when none is found and False when at least one is.
    ''' </summary>
    Public Function ValidarAlteracaoInsumoComAcordoCorporativo(insumo As String) As Boolean
        Dim acordo As New AcordoCorporativo
        Dim jaUtilizado As Boolean

        Try
            With acordo
                Dim sql As String = String.Format("SELECT ac.*
                                                      FROM AcordoCorporativo ac
                                                      INNER JOIN AcordoCorporativoInsumos aci 
                                                        ON aci.NumAc_aci = ac.Num_ac
                                                      WHERE aci.CodIns_aci = '{0}'
                                                        AND ac.AtInat_ac = 0
                                                        AND ac.DataInicio_ac <= GETDATE()
                                                        AND ac.DataTermino_ac >= GETDATE()", Replace(insumo, "'", "''"))

                .LoadFromSqlRepository(sql)

                jaUtilizado = (.RowCount = 0)
            End With

            Return jaUtilizado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL for a derived table of the AcordoCorporativoInsumosUF rows of one UF, with
    ''' columns UF_aciuf, CodIns_aciuf and EmAcordo_aciuf. Stored values other than 2 pass through
    ''' unchanged; 2 is resolved to 1 when a confirmed agreement for that UF lists the insumo and is
    ''' not excluded for the given empresa and obra, otherwise to 0. Callers left-join it on
    ''' CodIns_aciuf.
    ''' </summary>
    Public Function MontaSQLAcordoCorporativoInsumosUFInsGeral(empresa As Integer, obra As String, ufobra As String) As String
        Try
            ' The NOT EXISTS drops agreement rows (same Num_aci) whose agreement lists this
            ' empresa and obra in AcordoCorporativoObrasExcluidas; the GROUP BY collapses the
            ' remaining matches to one row per insumo and UF, so the OUTER APPLY yields at most
            ' one row.
            Return "SELECT aciu.UF_aciuf," _
                                         & "aciu.CodIns_aciuf," _
                                         & vbCrLf & "                                                      CASE" _
                                         & vbCrLf & "		                                                    WHEN aciu.EmAcordo_aciuf = 2 THEN COALESCE(RegrasAcordo.EmAcordo, 0)" _
                                         & vbCrLf & "		                                                    ELSE aciu.EmAcordo_aciuf" _
                                         & vbCrLf & "	                                                      END AS EmAcordo_aciuf" _
                                         & vbCrLf & "                                                 FROM AcordoCorporativoInsumosUF aciu" _
                                         & vbCrLf & "                                                 OUTER APPLY (SELECT aci.CodIns_aci, ac.UFEntrega_ac , 1 As EmAcordo" _
                                         & vbCrLf & "															   FROM AcordoCorporativoInsumos aci" _
                                         & vbCrLf & "																 INNER JOIN AcordoCorporativo ac " _
                                         & vbCrLf & "																 ON ac.Num_ac = aci.NumAc_aci " _
                                         & vbCrLf & "																 AND ac.Confirmado_ac = 1  " _
                                         & vbCrLf & "																 AND ac.UFEntrega_ac = '" & Replace(ufobra, "'", "''") & "'" _
                                         & vbCrLf & "																 WHERE NOT EXISTS (" _
                                         & vbCrLf & "																									 SELECT 1" _
                                         & vbCrLf & "																									 FROM AcordoCorporativoInsumos aci2" _
                                         & vbCrLf & "																									 INNER JOIN AcordoCorporativo ac2" _
                                         & vbCrLf & "																									 ON ac2.Num_ac = aci2.NumAc_aci" _
                                         & vbCrLf & "																									 AND ac2.Confirmado_ac = 1" _
                                         & vbCrLf & "																									 AND ac2.UFEntrega_ac = '" & Replace(ufobra, "'", "''") & "'" _
                                         & vbCrLf & "																									 INNER JOIN AcordoCorporativoObrasExcluidas acoe" _
                                         & vbCrLf & "																									 ON ac2.Num_ac = acoe.NumAc_acoe" _
                                         & vbCrLf & "																									 AND acoe.Empresa_acoe = " & empresa _
                                         & vbCrLf & "																									 AND acoe.Obra_acoe = '" & Replace(obra, "'", "''") & "'" _
                                         & vbCrLf & "																									 WHERE aci2.CodIns_aci = aci.CodIns_aci" _
                                         & vbCrLf & "																											  AND aci2.Num_aci = aci.Num_aci" _
                                         & vbCrLf & "																									)" _
                                         & vbCrLf & "																 AND aci.CodIns_aci = aciu.CodIns_aciuf " _
                                         & vbCrLf & "																 GROUP BY aci.CodIns_aci, ac.UFEntrega_ac) AS RegrasAcordo " _
                                         & vbCrLf & "				                           WHERE aciu.UF_aciuf =  '" & Replace(ufobra, "'", "''") & "'"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL listing the distinct insumo codes of the ItensControleFisicoOrcamento rows whose
    ''' control belongs to the CurvaABC of the given empresa and obra; a given insumo narrows it to
    ''' that code. ConsultarInsumosGeral joins it as EmLFF to set UtilizaEmLFF.
    ''' </summary>
    Public Function MontarSQLInsumosEmListaFisicoFinanceiro(empresa As Integer, obra As String, Optional insumo As String = "") As String
        Dim strComando As New System.Text.StringBuilder

        Try
            strComando.AppendLine(
                $"SELECT DISTINCT icfo.CodIns_icfo FROM ItensControleFisicoOrcamento icfo 
				             INNER JOIN ControleFisicoOrcamento cfo ON cfo.Num_cfo = icfo.NumCfo_icfo
				             INNER JOIN CurvaABC ON Num_abc = NumAbc_cfo
								               and CurvaABC.EmpresaOrc_abc = {empresa}
	 	  						               and CurvaABC.ObraOrc_abc = '{Replace(obra, "'", "''")}'"
            )

            If Not String.IsNullOrEmpty(insumo) Then
                strComando.AppendLine(
                    $"WHERE icfo.CodIns_icfo = '{Replace(insumo, "'", "''")}'"
                )
            End If

            Return strComando.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Ligação Insumo - Norma Técnica"

    ''' <summary>
    ''' Origin stored in VincControleNormas.Origem_vnt: INSUMO = 1 and SERVICO = 2 by implicit
    ''' numbering; most queries below filter on INSUMO.
    ''' </summary>
    Public Enum OrigemVinculoNormaTecnica As Short
        INSUMO = 1
        SERVICO
    End Enum

    ''' <summary>
    ''' Technical standards (ControleNormas) linked to the insumo through VincControleNormas with
    ''' origin INSUMO, ordered by the link number Num_vnt.
    ''' </summary>
    Public Function ConsultarNormaTecnicaInsumo(CodigoInsumo As String) As ControleNormas
        Dim Normas As New ControleNormas
        Dim mWhere As New VincControleNormas

        Try
            With Normas
                .Joins.Add("VincControleNormas", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("VincControleNormas").Num_ContNorma.JoinColumn = "NumContNorma_vnt"
                mWhere.Where.CodInsumo_vnt.Value = CodigoInsumo
                .Query.AddWhereParemeter(mWhere.Where.CodInsumo_vnt)
                mWhere.Where.Origem_vnt.Value = GerInsumosGeral.OrigemVinculoNormaTecnica.INSUMO
                .Query.AddWhereParemeter(mWhere.Where.Origem_vnt)

                .Query.AddOrderBy(VincControleNormas.ColumnNames.Num_vnt, WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With

            Return Normas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Links of origin INSUMO for one standard, with the insumo code and its description taken from
    ''' InsumosGeral.
    ''' </summary>
    Public Function ConsultarNormaTecnicaInsumoPorNorma(NumContNorma As Integer) As VincControleNormas
        Dim NormasInsumos As New VincControleNormas
        Try
            With NormasInsumos
                .Query.AddResultColumn(VincControleNormas.ColumnNames.Num_vnt)
                .Query.AddResultColumn(VincControleNormas.ColumnNames.NumContNorma_vnt)
                .Query.AddResultColumn(VincControleNormas.ColumnNames.CodInsumo_vnt)
                .Query.AddResultColumn("Descr_ins")
                .Joins.Add("InsumosGeral", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").CodInsumo_vnt.JoinColumn = "Cod_ins"

                With .Where
                    .NumContNorma_vnt.Value = NumContNorma
                    .Origem_vnt.Value = GerInsumosGeral.OrigemVinculoNormaTecnica.INSUMO
                End With

                .Query.Load("AND")
            End With

            Return NormasInsumos

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Links of origin INSUMO between one insumo and one standard; GravarNormaTecnicaInsumo uses
    ''' this to detect an existing link.
    ''' </summary>
    Public Function ConsultarNormaTecnicaPorNormaInsumo(CodigoInsumo As String, NumContNorma As Integer) As VincControleNormas
        Dim NormasInsumos As New VincControleNormas
        Try
            With NormasInsumos
                .Where.NumContNorma_vnt.Value = NumContNorma
                .Where.CodInsumo_vnt.Value = CodigoInsumo
                .Where.Origem_vnt.Value = GerInsumosGeral.OrigemVinculoNormaTecnica.INSUMO

                .Query.Load("AND")
            End With

            Return NormasInsumos
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds the link unless it already exists. Sucesso is False when the link is already there and
    ''' True after an insert; the insert reuses the empty entity returned by the lookup.
    ''' </summary>
    Public Function GravarNormaTecnicaInsumo(CodigoInsumo As String, NumContNorma As Integer) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Dim mNormaInsumo As New VincControleNormasInfo
            Dim rsNormasInsumos As VincControleNormas

            Resultado.Sucesso = False
            rsNormasInsumos = ConsultarNormaTecnicaPorNormaInsumo(CodigoInsumo, NumContNorma)

            If rsNormasInsumos.RowCount > 0 Then 'registro já existe
                Resultado.Sucesso = False
            Else
                With mNormaInsumo
                    .NumContNorma_vnt = NumContNorma
                    .CodInsumo_vnt = CodigoInsumo
                    .Origem_vnt = GerInsumosGeral.OrigemVinculoNormaTecnica.INSUMO

                    rsNormasInsumos.Insert(mNormaInsumo)

                    Resultado.Sucesso = True
                End With
            End If

            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes links of origin INSUMO for the insumo: all of them when ExcluirTodo is True,
    ''' otherwise those whose standard number is in NumContNorma, an array accessed late-bound.
    ''' Sucesso is True only when the delete affected at least one row; with ExcluirTodo False and
    ''' no numbers, no delete runs.
    ''' </summary>
    Public Function ExcluirNormaTecnicaInsumo(CodigoInsumo As String, NumContNorma As Object, ExcluirTodo As Boolean) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Dim Normas As New VincControleNormas
            Dim I As Integer
            Dim mListaContNorma As String = ""

            Resultado.Sucesso = False

            If Not ExcluirTodo Then
                If Not IsNothing(NumContNorma) Then
                    ' Builds a comma list from the array: {3, 7} gives ",3,7", and cutting the
                    ' first character leaves "3,7" for the IN filter.
                    For I = 0 To NumContNorma.GetUpperBound(0)
                        mListaContNorma += "," & NumContNorma(I)
                    Next I
                End If
                If mListaContNorma <> "" Then mListaContNorma = mListaContNorma.Substring(1)
            End If

            If mListaContNorma <> "" Or ExcluirTodo Then
                With Normas
                    .Where.CodInsumo_vnt.Value = CodigoInsumo

                    If Not ExcluirTodo Then
                        .Where.NumContNorma_vnt.Operator = WhereParameter.Operand.__IN
                        .Where.NumContNorma_vnt.Value = mListaContNorma
                    End If

                    .Where.Origem_vnt.Value = GerInsumosGeral.OrigemVinculoNormaTecnica.INSUMO

                    ' The count returned by DeleteFromQuery decides Sucesso; the where values set
                    ' above are joined with AND.
                    Dim Quantidade As Integer = .Query.DeleteFromQuery("AND")
                    If Quantidade > 0 Then Resultado.Sucesso = True
                End With
            End If

            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Code and description of the standards linked to the insumo. The code is embedded as a quoted
    ''' literal because UseParameter is False, and there is no origin filter here, so links of
    ''' either origin match.
    ''' </summary>
    Public Function ConsultarCodigoDescricaoNormaTecnicaPorInsumo(codigoInsumo As String) As ControleNormas
        Try
            Dim NormasInsumo As New ControleNormas
            Dim mItensInsumo As New VincControleNormas

            With NormasInsumo
                .Query.AddResultColumn(ControleNormas.ColumnNames.Codigo_ContNorma)
                .Query.AddResultColumn(ControleNormas.ColumnNames.Descri_ContNorma)

                .Joins.Add("VincControleNormas", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("VincControleNormas").Num_ContNorma.JoinColumn = "NumContNorma_vnt"

                mItensInsumo.Where.CodInsumo_vnt.Value = "'" & Replace(codigoInsumo, "'", "''") & "'"
                mItensInsumo.Where.CodInsumo_vnt.UseParameter = False
                .Query.AddWhereParemeter(mItensInsumo.Where.CodInsumo_vnt)

                .Query.Load("AND")
            End With

            Return NormasInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "InsumosSGQ"

    ''' <summary>
    ''' Inserts the InsumosSGQ row; Sucesso is True once Insert returns.
    ''' </summary>
    Public Function InserirInsumosSGQ(InfoInsumosSGQ As InsumosSGQInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim mRegistro As New InsumosSGQ

        Try
            mRegistro.Insert(InfoInsumosSGQ)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates the InsumosSGQ row from the info; Sucesso is True once Alter returns.
    ''' </summary>
    Public Function AlterarInsumosSGQ(InfoInsumosSGQ As InsumosSGQInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim mRegistro As New InsumosSGQ

        Try
            mRegistro.Alter(InfoInsumosSGQ)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an InsumosSGQ row for a code with empty text fields, Verifi_ins Nao and Controlar_ins
    ''' taken from controlarFVM.
    ''' </summary>
    Public Function MontarInfoInsumosSGQ(codigo As String, controlarFVM As Boolean) As InsumosSGQInfo
        Dim mInsSGQInfo As New InsumosSGQInfo

        Try
            mInsSGQInfo.CodInsumo_ins = codigo
            mInsSGQInfo.Crite_ins = ""
            mInsSGQInfo.Especi_ins = ""
            mInsSGQInfo.Iden_ins = ""
            mInsSGQInfo.Orienta_ins = ""
            mInsSGQInfo.Obs_ins = ""
            mInsSGQInfo.Verifi_ins = enumSimNao.Nao
            mInsSGQInfo.Controlar_ins = controlarFVM

            Return mInsSGQInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Marks an insumo as having attachments by setting the lowest bit of Anexos_ins. An even value
    ''' (NULL counts as 0) gets 1 added and an odd value stays as it is, so 0 becomes 1, 2 becomes 3
    ''' and 3 stays 3; the other bits are kept.
    ''' </summary>
    Public Sub AtualizaAnexosInsumoGeral(codigoInsumo As String)
        Dim mSQL As New System.Text.StringBuilder
        Dim mRegistro As New InsumosGeral

        Try
            With mSQL
                .Append(" UPDATE InsumosGeral ")
                .Append(" Set    Anexos_ins       = ( ")
                .Append("            Case COALESCE(Anexos_ins, 0) % 2 ")
                .Append("                 When 0 Then COALESCE(Anexos_ins, 0) + 1 ")
                .Append("                 Else Anexos_ins ")
                .Append("            End ")
                .Append("        ) ")
                .Append(String.Format(" WHERE Cod_ins      = '{0}'", Replace(Trim(codigoInsumo), "'", "''")))
            End With

            ' Runs the UPDATE at once through an InsumosGeral entity; the code is trimmed and its
            ' quotes doubled.
            mRegistro.ExecuteSql(mSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the same UPDATE text as AtualizaAnexosInsumoGeral without running it, so a caller
    ''' can execute it along with other statements.
    ''' </summary>
    Public Function MontarUpdateAtualizaAnexosInsumoGeral(codigoInsumo As String) As String
        Dim mSqlComando As New System.Text.StringBuilder
        Try
            With mSqlComando
                .Append(" UPDATE InsumosGeral ")
                .Append(" Set    Anexos_ins       = ( ")
                .Append("            Case COALESCE(Anexos_ins, 0) % 2 ")
                .Append("                 When 0 Then COALESCE(Anexos_ins, 0) + 1 ")
                .Append("                 Else Anexos_ins ")
                .Append("            End ")
                .Append("        ) ")
                .Append(String.Format(" WHERE Cod_ins      = '{0}'", Replace(Trim(codigoInsumo), "'", "''")))
            End With

            Return mSqlComando.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
