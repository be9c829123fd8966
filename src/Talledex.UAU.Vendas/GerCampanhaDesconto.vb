' Reads and writes discount campaigns and their child sets, all keyed by the campaign number: the
' header, discount rates, linked works or companies, installment types, billing statuses and
' product categories. The query methods set a filter on one business entity and load it, or run a
' SQL join against a lookup table and return the rows as a recordset. Deletion and saving share
' the thread transaction manager held in a field: each begins a transaction, issues its statements
' through several entity objects, commits, and on any exception rolls back and rethrows. Saving an
' existing campaign first loads its stored state and builds a change comment from it, then deletes
' every child set and reinserts the lists it was given under the campaign number.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio
Imports System.Text

<ComClass()>
Partial Public Class GerCampanhaDesconto

    ''' <summary>
    ''' Taken once per instance from TransactionMgr.ThreadTransactionMgr(). The delete and save
    ''' methods begin, commit and roll back only through this field, and everything they execute
    ''' between BeginTransaction and CommitTransaction is grouped under that one transaction.
    ''' </summary>
    Dim AbrirTransacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

#Region "Consultar"
    ''' <summary>30/03/09
    ''' Chamado No. 33548, A função é chamada no programa CampanhaDesconto_CF 
    '''															ListagemCamp_CF e SelecionarCampanha_CF
    ''' </summary>
    Public Function ConsultarCampanhaDescontoPorChave(ByVal CodigoCampanha As Integer) As CampanhaDesconto

        ' The entity is filtered on Num_cd alone, so the ordering only matters if more than one
        ' header row carries the same number; with no match the entity comes back empty rather
        ' than Nothing.
        Dim objCampanhaBusinessEntity As New CampanhaDesconto

        Try
            objCampanhaBusinessEntity.Where.Num_cd.Value = CodigoCampanha

            objCampanhaBusinessEntity.Query.AddOrderBy("Num_cd", Dir.ASC)

            ' Load("AND") joins every Where value that was set with AND; here only Num_cd is set.
            objCampanhaBusinessEntity.Query.Load("AND")

            Return objCampanhaBusinessEntity
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 29/03/10
    ''' Chamado No. 58718, A função é chamada no Programa GerenciarCampanhaDesconto_CF ao efetuar 
    '''																						a listagem de campanhas.
    ''' </summary>
    Public Function ConsultarCampanhaDescontoPorStatus(ByVal Status As Integer) As CampanhaDesconto

        Dim objCampanhaBusinessEntity As New CampanhaDesconto

        Try

            With objCampanhaBusinessEntity
                ' Status 0 or 1 loads campaigns whose AtInat_cd equals that value. Any other
                ' number switches the operator to Not_Equal, so for example Status = 2 loads every
                ' campaign whose AtInat_cd is anything but 2.
                If Status = 0 OrElse Status = 1 Then
                    .Where.AtInat_cd.Value = Status
                Else : .Where.AtInat_cd.Operator = WhereParameter.Operand.Not_Equal
                    .Where.AtInat_cd.Value = Status
                End If
                .Query.AddOrderBy("Num_cd", Dir.ASC)
                .Query.Load("AND")
            End With

            Return objCampanhaBusinessEntity
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarDescontosPorChaveCampanha(ByVal CodigoCampanha As Integer) As CampanhaDescontoAliquotas

        ' Loads every discount-rate row of the campaign, ordered by Tipo_cda; a campaign without
        ' rates yields an empty entity.
        Dim objDescontosBusinessEntity As New CampanhaDescontoAliquotas

        Try
            With objDescontosBusinessEntity
                .Where.NumCd_cda.Value = CodigoCampanha
                .Query.AddOrderBy("Tipo_cda", Dir.ASC)
                .Query.Load("AND")
            End With

            Return objDescontosBusinessEntity
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 02/02/11
    ''' Chamado no. 68627, A função é chamada no programa CampanhaDesconto_CF ao selecionar e incluir uma campanha.
    ''' </summary>
    Public Function ConsultarObrasPorChaveCampanha(ByVal CodigoCampanha As Integer) As Obras

        Dim objObraBusinessEntity As New Obras

        Try
            'Comando join 
            objObraBusinessEntity.Joins.Add("CampanhaDescontoObra", JoinParameter.enumJoinType.Inner)
            ' The inner join matches Obras to CampanhaDescontoObra on company and work code
            ' together, so only works linked to some campaign row survive, and the link's
            ' registration date and user come back as extra columns.
            objObraBusinessEntity.Joins("CampanhaDescontoObra").Empresa_obr.JoinColumn = "Empresa_cdo"
            objObraBusinessEntity.Joins("CampanhaDescontoObra").Cod_obr.JoinColumn = "Obra_cdo"
            'Chamado 98175 - 16/10/2014
            objObraBusinessEntity.Joins("CampanhaDescontoObra").AddResultColumn("DataCad_cdo")
            objObraBusinessEntity.Joins("CampanhaDescontoObra").AddResultColumn("UsrCad_cdo")
            'Chamado 38882 - 09/02/2009
            objObraBusinessEntity.Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
            ' Second inner join adds the company description Desc_emp; a work whose Empresa_obr
            ' has no row in Empresas is dropped from the result.
            objObraBusinessEntity.Joins("Empresas").Empresa_obr.JoinColumn = "Codigo_emp"
            objObraBusinessEntity.Joins("Empresas").AddResultColumn("Desc_emp")
            ' The campaign filter is applied to the link table's NumCd_cdo column as a typed Int
            ' parameter, which restricts the joined rows to the requested campaign.
            objObraBusinessEntity.Query.AddWhereParemeter(Conj.AND_, "NumCd_cdo", SqlDbType.Int, Operand.Equal, CodigoCampanha)
            objObraBusinessEntity.Query.AddOrderBy("Empresa_obr", Dir.ASC)
            objObraBusinessEntity.Query.Load("AND")

            Return objObraBusinessEntity
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>30/03/09
    ''' Chamado No. 33938, A função é chamada no programa CampanhaDesconto_CF ao selecionar e incluir uma 
    '''                    campanha. Antes de apresentar os dados para edição, o sistema verifica se os 
    '''                    usuários foram associados por empresa ou por obra.
    ''' </summary>
    Public Function ConsultarEmpresasPorChaveCampanhaDesconto(ByVal CodigoCampanha As Integer) As Empresas

        Dim objEmpresasBusinessEntity As New Empresas

        Try
            'criar join
            objEmpresasBusinessEntity.Joins.Add("CampanhaDescontoEmpresas", JoinParameter.enumJoinType.Inner)
            ' Same pattern for companies: only companies linked to the campaign in
            ' CampanhaDescontoEmpresas are returned, each carrying the link's registration date
            ' and user, ordered by company code.
            objEmpresasBusinessEntity.Joins("CampanhaDescontoEmpresas").Codigo_emp.JoinColumn = "Empresa_cde"
            objEmpresasBusinessEntity.Joins("CampanhaDescontoEmpresas").AddResultColumn("DataCad_cde")
            objEmpresasBusinessEntity.Joins("CampanhaDescontoEmpresas").AddResultColumn("UsrCad_cde")
            objEmpresasBusinessEntity.Query.AddWhereParemeter(Conj.AND_, "NumCd_cde", SqlDbType.Int, Operand.Equal, CodigoCampanha)
            objEmpresasBusinessEntity.Query.AddOrderBy("Codigo_emp", Dir.ASC)
            objEmpresasBusinessEntity.Query.Load("AND")

            Return objEmpresasBusinessEntity
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>30/03/09                                                 16/03/15
    ''' Chamado No. 33569, A função é chamada no programa CampanhaDesconto_CF ao selecionar, inserir e 
    ''' alterar uma campanha.				                             Chamado 109290
    ''' </summary>
    Public Function ConsultarTiposParcelasPorChaveCampanha(ByVal codigoCampanha As Integer) As UAUADODB.Recordset

        Dim objBusinessEntity As New CampanhaDescontoParcelas
        Dim rst As UAUADODB.Recordset
        Dim strsql As String

        Try
            ' The campaign number is concatenated into the text as an integer. Every column of the
            ' link table is returned plus Descricao_par; installment types with no matching
            ' Parcelas row are dropped by the inner join.
            strSql = " " & _
            " SELECT CampanhaDescontoParcelas.*, " & _
            "        Parcelas.Descricao_par " & _
            " FROM   CampanhaDescontoParcelas " & _
            " INNER JOIN [Parcelas] AS [Parcelas]   " & _
            "    ON  [CampanhaDescontoParcelas].[TipoPar_cdp] = [Parcelas].[Tipo_par] " & _
            " WHERE  [CampanhaDescontoParcelas].[NumCd_cdp] = " & codigoCampanha & " " & _
            " ORDER BY [TipoPar_cdp] ASC "

            ' The entity only runs the query here; the recordset it returns is handed back as is.
            rst = objBusinessEntity.LoadSqlRecordset(strSql)

            Return rst

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>03/02/10
    ''' Chamado No. 47909, A função é executada na tela CampanhaDesconto_CF ao selecionar, incluir e alterar 
    '''										   Uma campanha de descontos.
    ''' </summary>
    Public Function ConsultarStatusCobrancaPorChaveCampanha(ByVal codigoCampanha As Integer) As UAUADODB.Recordset

        Try

            ' The Using block disposes the entity when Return leaves it, so the result handed back
            ' is whatever DefaultView yields at that moment.
            Using objBusinessEntity As New CampanhaDescontoStatusCobranca

                ' {0} is replaced by the campaign number; rows come back with the status
                ' description and ordered by status code.
                Dim strsql As String = String.Format("" & _
        " SELECT CampanhaDescontoStatusCobranca.* " & _
        "      , StatusCobranca.Desc_stc " & _
        " FROM   CampanhaDescontoStatusCobranca " & _
        " INNER JOIN   StatusCobranca " & _
        "    ON  StatusCobranca.Codigo_stc = CampanhaDescontoStatusCobranca.CodigoStc_cds " & _
        " WHERE  NumCd_cds = {0} " & _
        " ORDER BY StatusCobranca.Codigo_stc", codigoCampanha)

                objBusinessEntity.LoadFromSqlRepository(strsql)

                Return objBusinessEntity.DefaultView

            End Using

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace.
            Throw
        End Try

    End Function

    ''' <summary>10/02/11
    ''' Alteração feita para Chamado 69414, A função é executada na tela CampanhaDesconto_CF ao selecionar, incluir e alterar 
    '''										   Uma campanha de descontos.
    ''' </summary>
    Public Function ConsultarCategoriaProdutoPorChaveCampanha(ByVal codigoCampanha As Integer) As UAUADODB.Recordset

        Try

            ' Same shape as the billing-status query, joining category descriptions and ordering
            ' by category code.
            Using objBusinessEntity As New CampanhaDescontoCategoriasDeProduto

                Dim strsql As String = String.Format("" & _
        " SELECT CampanhaDescontoCategoriasDeProduto.* " & _
        "      , CategoriasDeProduto.Desc_cger " & _
        " FROM   CampanhaDescontoCategoriasDeProduto " & _
        " INNER JOIN   CategoriasDeProduto " & _
        "    ON  CategoriasDeProduto.Codigo_cger = CampanhaDescontoCategoriasDeProduto.CodigoCdp_cdc " & _
        " WHERE  NumCd_cdc = {0}" & _
        " ORDER BY CategoriasDeProduto.Codigo_cger" & _
        " ", codigoCampanha)

                objBusinessEntity.LoadFromSqlRepository(strsql)

                Return objBusinessEntity.DefaultView

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Excluir"
    ''' <summary>03/09/08
    ''' Chamada 32810, 22/04/09, A função é chamada no programa CampanhaDesconto_CF ao excluir uma campanha.
    ''' </summary>
    Public Function ExcluirCampanhaDesconto(ByVal CodigoCampanha As Integer) As Boolean

        ' The entity serves both as executor for the raw statements and for the final Delete of
        ' the header row.
        Dim Transacao As New CampanhaDesconto

        Try
            ' The transaction opens before the first statement, so a failure at any step undoes
            ' every earlier update and delete.
            AbrirTransacao.BeginTransaction()

            ' Order: references in ConfigVendasGrupoDeEmpresa are cleared first, then each child
            ' table is emptied, and the header goes last, so no remaining row points at a deleted
            ' header if those tables reference it by key.
            Transacao.ExecuteSql(String.Format("UPDATE      ConfigVendasGrupoDeEmpresa SET NumCampanhaDesconto_cvge = NULL WHERE NumCampanhaDesconto_cvge = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoAliquotas           WHERE NumCd_cda  = {0}", CodigoCampanha))

            ' Both range sub-tables are emptied before CampanhaDescontoFaixas itself.
            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoFaixasUsuarios      WHERE NumCd_cdfu = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoFaixasMesesAntec    WHERE NumCd_cdfm = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoFaixas              WHERE NumCd_cdf  = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoEmpresas            WHERE NumCd_cde  = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoObra                WHERE NumCd_cdo  = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoParcelas            WHERE NumCd_cdp  = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoCategoriasDeProduto WHERE NumCd_cdc  = {0}", CodigoCampanha))

            Transacao.ExecuteSql(String.Format("DELETE FROM CampanhaDescontoStatusCobranca      WHERE NumCd_cds  = {0}", CodigoCampanha))

            ' Removes the header row by its key once all dependent rows are gone.
            Transacao.Delete(CodigoCampanha)

            AbrirTransacao.CommitTransaction()

            ' True is the only value returned; a failure never yields False but rolls back and
            ' rethrows.
            Return True
        Catch ex As Exception
            AbrirTransacao.RollbackTransaction()
            Throw ex
        End Try
    End Function

#End Region

#Region "Gravar"
    ''' <summary>06/06/2012
    ''' Chamado 90967, A função é chamada na tela CampanhaDesconto_CF quando um usuário incluiu ou altera 
    ''' uma campanha de desconto.
    ''' </summary>
    Public Function GravarCampanhaDesconto(ByRef infoCampanha As CampanhaDescontoInfo,
                                           ByRef ListaDescontos() As CampanhaDescontoAliquotasInfo,
                                           ByRef ListaCampanhaObra() As CampanhaDescontoObraInfo,
                                           ByRef ListaCampanhaEmpresas() As CampanhaDescontoEmpresasInfo,
                                           ByRef ListaCampanhaDescontoParcelas() As CampanhaDescontoParcelasInfo,
                                           ByRef ListaCampanhaDescontoStatusCobranca() As CampanhaDescontoStatusCobrancaInfo,
                                           ByRef ListaCampanhaDescontosCategProduto() As CampanhaDescontoCategoriasDeProdutoInfo,
                                           ByVal UsuarioLogado As String) As Integer
        ' Each entity instance acts as the executor for one table's inserts or raw statements;
        ' EmpresasTransacao only runs the ConfigVendasGrupoDeEmpresa update.
        Dim Transacao As New CampanhaDesconto
        Dim ItensDescontos As New CampanhaDescontoAliquotas
        Dim ObrasTransacao As New CampanhaDescontoObra
        Dim StatusBusinessEntity As New CampanhaDescontoStatusCobranca
        Dim CategoriaProdutoBusinessEntity As New CampanhaDescontoCategoriasDeProduto
        Dim EmpresasTransacao As New Empresas
        Dim CampanhaEmpresasTransacao As New CampanhaDescontoEmpresas
        Dim ParcelasTransacao As New CampanhaDescontoParcelas
        ' Stays empty for a new campaign, so no change comment is ever recorded on insert.
        Dim strComentario As String = ""
        Dim objcomandosql As StringBuilder = New StringBuilder

        Try
            AbrirTransacao.BeginTransaction()
            ' Num_cd = 0 marks a new campaign. After this Insert every child row and the return
            ' value read infoCampanha.Num_cd, so the number must be set on the object by then.
            If infoCampanha.Num_cd = 0 Then
                Transacao.Insert(infoCampanha)
            Else
                ' The stored header and every stored child set are read before anything is
                ' deleted, so the comparison below sees the old values.
                Dim infoCampanhaDesconto As CampanhaDescontoInfo = BuscarCampanhaDescontoInfo(infoCampanha.Num_cd)
                Dim infoCampanhaDescontoAliquotas As List(Of CampanhaDescontoAliquotasInfo) = BuscarCampanhaDescontoAliquotasInfo(infoCampanha.Num_cd, False, False, String.Empty)
                Dim infoCampanhaDescontoObra As List(Of CampanhaDescontoObraInfo) = BuscarCampanhaDescontoObraInfo(infoCampanha.Num_cd)
                Dim infoCampanhaDescontoEmpresas As List(Of CampanhaDescontoEmpresasInfo) = BuscarCampanhaDescontoEmpresasInfo(infoCampanha.Num_cd)
                Dim infoCampanhaDescontoParcelas As List(Of CampanhaDescontoParcelasInfo) = BuscarCampanhaDescontoParcelasInfo(infoCampanha.Num_cd)
                Dim infoCampanhaDescontoStatusCobranca As List(Of CampanhaDescontoStatusCobrancaInfo) = BuscarCampanhaDescontoStatusCobrancaInfo(infoCampanha.Num_cd)
                Dim infoCampanhaDescontoCategoriasDeProduto As List(Of CampanhaDescontoCategoriasDeProdutoInfo) = BuscarCampanhaDescontoCategoriaProdutoInfo(infoCampanha.Num_cd)

                ' Builds the change comment from the new arguments and the stored state; it is
                ' written near the end only when the result is not an empty string.
                strComentario = RetornarComentarioCampanhaDeDesconto(infoCampanha, ListaDescontos,
                                             ListaCampanhaObra, ListaCampanhaEmpresas,
                                             ListaCampanhaDescontoParcelas, ListaCampanhaDescontoStatusCobranca,
                                             ListaCampanhaDescontosCategProduto, infoCampanhaDesconto,
                                             infoCampanhaDescontoAliquotas, infoCampanhaDescontoObra,
                                             infoCampanhaDescontoEmpresas, infoCampanhaDescontoParcelas,
                                             infoCampanhaDescontoStatusCobranca, infoCampanhaDescontoCategoriasDeProduto)

                ' Every update of an existing campaign sets Anexos_cd to 1 before Alter writes the
                ' header.
                infoCampanha.Anexos_cd = 1
                Transacao.Alter(infoCampanha)


                ' When the campaign is configured by work, references to it in
                ' ConfigVendasGrupoDeEmpresa are cleared; when it is configured by company they
                ' are left in place.
                If infoCampanha.ConfiguracaoPorEmpresa_dc = False Then
                    objcomandosql.Clear()
                    objcomandosql.AppendFormat("UPDATE ConfigVendasGrupoDeEmpresa SET NumCampanhaDesconto_cvge = NULL WHERE NumCampanhaDesconto_cvge = {0}", infoCampanha.Num_cd)
                    EmpresasTransacao.ExecuteSql(objcomandosql.ToString())
                End If

                ' Every child set is deleted and then rebuilt from the lists, so an update
                ' replaces rather than merges: passing Nothing for the rates, parcels, statuses or
                ' categories leaves that set empty after the save.
                objcomandosql.Clear()
                objcomandosql.AppendFormat("DELETE FROM CampanhaDescontoObra WHERE NumCd_cdo = {0}", infoCampanha.Num_cd)
                ObrasTransacao.ExecuteSql(objcomandosql.ToString())

                objcomandosql.Clear()
                objcomandosql.AppendFormat("DELETE FROM CampanhaDescontoEmpresas WHERE NumCd_cde = {0}", infoCampanha.Num_cd)
                ObrasTransacao.ExecuteSql(objcomandosql.ToString())

                objcomandosql.Clear()
                objcomandosql.AppendFormat("DELETE FROM CampanhaDescontoAliquotas WHERE NumCd_cda = {0}", infoCampanha.Num_cd)
                ItensDescontos.ExecuteSql(objcomandosql.ToString())

                objcomandosql.Clear()
                objcomandosql.AppendFormat("DELETE FROM CampanhaDescontoParcelas WHERE NumCd_cdp = {0}", infoCampanha.Num_cd)
                ParcelasTransacao.ExecuteSql(objcomandosql.ToString())

                objcomandosql.Clear()
                objcomandosql.AppendFormat("DELETE FROM CampanhaDescontoStatusCobranca WHERE NumCd_cds = {0}", infoCampanha.Num_cd)
                StatusBusinessEntity.ExecuteSql(objcomandosql.ToString())

                objcomandosql.Clear()
                objcomandosql.AppendFormat("DELETE FROM CampanhaDescontoCategoriasDeProduto WHERE NumCd_cdc = {0}", infoCampanha.Num_cd)
                CategoriaProdutoBusinessEntity.ExecuteSql(objcomandosql.ToString())
            End If

            'Incluir os itens 
            If ListaDescontos IsNot Nothing Then
                ' Each item is stamped with the campaign number, overwriting whatever NumCd_cda it
                ' carried, so callers need not set it.
                For Each item As CampanhaDescontoAliquotasInfo In ListaDescontos
                    item.NumCd_cda = infoCampanha.Num_cd
                    ItensDescontos.Insert(item)
                Next
            End If

            'Incluir os itens de status de cobranca
            If ListaCampanhaDescontoStatusCobranca IsNot Nothing Then
                ' Billing-status links are rebuilt the same way; a Nothing list simply inserts
                ' none.
                For Each item As CampanhaDescontoStatusCobrancaInfo In ListaCampanhaDescontoStatusCobranca
                    item.NumCd_cds = infoCampanha.Num_cd
                    StatusBusinessEntity.Insert(item)
                Next
            End If

            'Incluir os itens de categoria produto
            If ListaCampanhaDescontosCategProduto IsNot Nothing Then
                ' Product-category links follow the same pattern, each item stamped with the
                ' campaign number.
                For Each item As CampanhaDescontoCategoriasDeProdutoInfo In ListaCampanhaDescontosCategProduto
                    item.NumCd_cdc = infoCampanha.Num_cd
                    CategoriaProdutoBusinessEntity.Insert(item)
                Next
            End If

            'Incluir as parcelas
            If ListaCampanhaDescontoParcelas IsNot Nothing Then
                ' Installment-type links are reinserted with NumCd_cdp taken from the header.
                For Each item As CampanhaDescontoParcelasInfo In ListaCampanhaDescontoParcelas
                    item.NumCd_cdp = infoCampanha.Num_cd
                    ParcelasTransacao.Insert(item)
                Next
            End If

            ' Only one of the two lists is written: company links when ConfiguracaoPorEmpresa_dc
            ' is True, work links otherwise, and the other list is ignored. Neither loop checks
            ' for Nothing, so the chosen list must not be Nothing; otherwise For Each throws and
            ' the whole save is rolled back.
            If infoCampanha.ConfiguracaoPorEmpresa_dc = True Then
                For Each item As CampanhaDescontoEmpresasInfo In ListaCampanhaEmpresas
                    item.NumCd_cde = infoCampanha.Num_cd
                    CampanhaEmpresasTransacao.Insert(item)
                Next
            Else
                For Each item As CampanhaDescontoObraInfo In ListaCampanhaObra
                    item.NumCd_cdo = infoCampanha.Num_cd
                    ObrasTransacao.Insert(item)
                Next
            End If

            If strComentario <> "" Then
                ' The comment is recorded inside the same transaction with reason AlteracaoManual,
                ' so it is committed or rolled back together with the data.
                GravarComentarioCampanhaDeDesconto(UsuarioLogado, infoCampanha.Num_cd, Enumerados.MotivoAlteracaoCampanha.AlteracaoManual, strComentario)
            End If

            AbrirTransacao.CommitTransaction()

            ' Returns the campaign number: the newly assigned one after an insert, the unchanged
            ' one after an update.
            Return infoCampanha.Num_cd

        Catch ex As Exception
            ' Rolling back undoes the header write and every delete and insert issued so far
            ' before the exception is rethrown to the caller.
            AbrirTransacao.RollbackTransaction()
            Throw ex
        End Try

    End Function

#End Region

End Class
