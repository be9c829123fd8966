' Handles products and services behind a COM-visible component. It queries products, unit details
' and product plans, keeps per-user and per-group field permissions, and sends webhooks for
' product events. Most queries set columns, joins and filters on a repository object, load it and
' return it; a few build SQL text and load it as a recordset. GravarCampo and
' ExcluirCampoPermitido wrap their writes in the current thread's transaction.
' BuscarCodigoDeServico ranks a private list of code, quantity and price entries, so entries must
' be added through AdicionarProdutoSelecionadoNaLista before the service code is asked for.
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Interfaces.Infra.Webhook
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' Componente responsavel pelas operacoes de produtos e serviços
''' </summary>
<ComClass()>
Public Class GerProdutoServico
    Implements IDisposable

    ''' <summary>
    ''' Holds one selected product entry. Entries are kept in _listaCodigoQuantidadePreco and ranked
    ''' by their total value.
    ''' </summary>
    Private Class CodigoQuantidadePreco

        Public Property codigo As Integer

        Public Property quantidade As Decimal

        Public Property preco As Decimal

        ''' <summary>
        ''' Recomputed on every read as preco times quantidade, e.g. preco 12.50 and quantidade 4
        ''' give 50.00. This is the sort key used when ranking codes.
        ''' </summary>
        Public ReadOnly Property valorTotal As Decimal
            Get
                Return preco * quantidade
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created lazily by InstanciarListaPrivada and kept for the life of the instance. It holds
    ''' every entry added through AdicionarProdutoSelecionadoNaLista, repeats included, until
    ''' limparProdutosDaLista empties it.
    ''' </summary>
    Private _listaCodigoQuantidadePreco As List(Of CodigoQuantidadePreco)
    ''' <summary>
    ''' Consulta os produtos de determinada empresa/obra que possuem personalizações.
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <returns>Uma instância de PrdSrv com todos os registros que atedem ao filtro.</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function BuscarProdutosComPersonalizacao(empresa As Integer, obra As String) As PrdSrv

        Dim objPrdSrv As PrdSrv = New PrdSrv

        Try

            ' Distinct is needed because the inner join to UnidadePer returns one row per
            ' personalized unit, so a product with several units would otherwise repeat.
            objPrdSrv.Query.Distinct = True

            ' Only the product number and description are returned; the unit columns serve just
            ' for joining and filtering.
            objPrdSrv.Query.AddResultColumn("NumProd_psc")
            objPrdSrv.Query.AddResultColumn("Descricao_psc")

            ' The inner join keeps only products with at least one UnidadePer row, matching
            ' NumProd_psc against Prod_unid.
            objPrdSrv.Joins.Add("UnidadePer", JoinParameter.enumJoinType.Inner_Join)
            objPrdSrv.Joins("UnidadePer").NumProd_psc.JoinColumn = "Prod_unid"

            ' The three filters combine with AND: units of the given obra and empresa, and only
            ' products whose AtInat_psc is 0.
            objPrdSrv.Query.AddWhereParemeter(WhereParameter.Conj.And, "Obra_unid", SqlDbType.VarChar, WhereParameter.Operand.Equal, obra)
            objPrdSrv.Query.AddWhereParemeter(WhereParameter.Conj.And, "Empresa_unid", SqlDbType.Int, WhereParameter.Operand.Equal, empresa)
            objPrdSrv.Query.AddWhereParemeter(WhereParameter.Conj.And, "AtInat_psc", SqlDbType.Int, WhereParameter.Operand.Equal, 0)

            objPrdSrv.Query.Load("AND")

            Return objPrdSrv
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For the logged user, returns each product planned on each empresa/obra pair the user is
    ''' linked to through ObrUsr. It also returns one extra row per such pair, with product -3 and
    ''' the label 'Produto Indireto'.
    ''' </summary>
    Public Function ConsultarProdutosEmpresasObras(ByVal usrLogado As String) As DAL.UAUrecordset
        Try

            Dim strSql As String
            Dim produtoService As New PrdSrv()
            ' The login is the only named parameter. The hand-written WHERE parts below refer to
            ' it by the parameter's Name, and the value is supplied through Params at load time.
            Dim Params As New System.Collections.Specialized.ListDictionary

            'Definição dos Parâmetros
            Params.Add(_Usuarios.Parameters.Login_usr, usrLogado)

            'Definição das colunas que serão carregadas
            produtoService.Query.AddResultColumn("NumProd_psc")
            produtoService.Query.AddResultColumn("Descricao_psc")
            produtoService.Query.AddResultColumn("Codigo_emp")
            produtoService.Query.AddResultColumn("Desc_emp")
            produtoService.Query.AddResultColumn("Cod_obr")
            produtoService.Query.AddResultColumn("Descr_obr")


            'Definição dos Relacionamentos
            produtoService.Joins.Add("PlanProd", JoinParameter.enumJoinType.Left_Join)
            produtoService.Joins("PlanProd").NumProd_psc.JoinColumn = "Prod_ppl"


            ' Empresas is matched on the plan's empresa, so the company description belongs to the
            ' plan's company.
            produtoService.Joins.Add("Empresas", JoinParameter.enumJoinType.Inner_Join)
            produtoService.Joins("Empresas").AddJoinCondition(produtoService.Joins("PlanProd"),
                                                              _PlanProd.Parameters.Empresa_ppl,
                                                              DAL.WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

            ' Obras is joined on both the plan's empresa and obra, so an obra code is matched only
            ' within its own empresa.
            produtoService.Joins.Add("Obras", JoinParameter.enumJoinType.Inner_Join)
            produtoService.Joins("Obras").AddJoinCondition(produtoService.Joins("PlanProd"),
                                                           _PlanProd.Parameters.Empresa_ppl,
                                                           DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"
            produtoService.Joins("Obras").AddJoinCondition(produtoService.Joins("PlanProd"),
                                                           _PlanProd.Parameters.Obra_ppl,
                                                           DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"

            ' ObrUsr ties each obra to its user access rows. The filter on the specific user is
            ' added by hand in the WHERE text below.
            produtoService.Joins.Add("ObrUsr", JoinParameter.enumJoinType.Inner_Join)
            produtoService.Joins("ObrUsr").AddJoinCondition(produtoService.Joins("Obras"),
                                                            _Obras.Parameters.Empresa_obr,
                                                            DAL.WhereParameter.Operand.Equal).JoinColumn = "Emp_uo"
            produtoService.Joins("ObrUsr").AddJoinCondition(produtoService.Joins("Obras"),
                                                            _Obras.Parameters.Cod_obr,
                                                            DAL.WhereParameter.Operand.Equal).JoinColumn = "Obr_uo"

            'Geração da SQL
            strSql = produtoService.Query.GenerateSQL()

            ' The status filter keeps obras with status_obr below 1 or exactly 3, e.g. 0 and 3
            ' pass while 1, 2 and 4 do not. GROUP BY over all six columns collapses repeats
            ' created by the plan join. The SELECT after UNION ALL repeats the user and status
            ' filters without PlanProd, so every accessible obra gets its -3 row even when it has
            ' no plans.
            strSql += " WHERE " _
                            & " ObrUsr.Usr_uo = " & _Usuarios.Parameters.Login_usr.Name & _
                   " AND " _
                            & " ([Obras].status_obr < 1" & _
                       " OR [Obras].status_obr = 3)" & _
                      " GROUP BY " _
                            & " [NumProd_psc]," _
                            & " [Descricao_psc]," _
                            & " [Codigo_emp]," _
                            & " [Desc_emp]," _
                            & " [Cod_obr]," _
                            & " [Descr_obr] " & _
                        " UNION ALL " & _
                                        " SELECT -3,'Produto Indireto', [Codigo_emp], [Desc_emp], [Cod_obr], [Descr_obr]" & _
                                  " FROM Obras " & _
                            " INNER JOIN Empresas ON Obras.Empresa_obr = Empresas.Codigo_emp " & _
                            " INNER JOIN ObrUsr " & _
                                    " ON [Obras].Empresa_obr = [ObrUsr].emp_uo" & _
                                   " AND [Obras].cod_obr = [ObrUsr].Obr_uo " & _
                                 " WHERE " _
                                    & " ObrUsr.Usr_uo = " & _Usuarios.Parameters.Login_usr.Name & _
                                   " AND " _
                                    & " ([Obras].status_obr < 1" & _
                               " OR [Obras].status_obr = 3)"


            ' The same login value from Params fills the parameter named in both WHERE parts.
            Return produtoService.LoadSqlRecordset(strSql, Params)


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta de Produtos de serviço 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarProdutoServico() As DAL.UAUrecordset
        Try
            Dim oProdutoService As New PrdSrv

            Dim strCmdSQL As String
            ' UNION, unlike UNION ALL, removes duplicate rows. The -3 'Indireto' row needs no
            ' table, so it is present even when PrdSrv is empty. No AtInat_psc filter is applied,
            ' so inactive products are listed too.
            strCmdSQL = "SELECT -3 AS NumProd_psc, 'Indireto' AS Descricao_psc " &
                        "UNION " &
                        "SELECT NumProd_psc, Descricao_psc " & _
                          "From PrdSrv"

            Return oProdutoService.LoadSqlRecordset(strCmdSQL)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta de Produtos de Serviço por CHave 
    ''' </summary>
    ''' <param name="intNumProduto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarProdutoServicoPorChave(intNumProduto As Integer) As PrdSrv
        Try
            Using oProdutoService As New PrdSrv
                ' Products are keyed only by product number, unlike UnidadeDetalhe, which needs
                ' empresa, personalization and product.
                oProdutoService.LoadByPrimaryKey(intNumProduto)

                Return oProdutoService
            End Using

        Catch
            Throw
        End Try
    End Function
  
    ''' <summary>
    ''' Compares a proposed UnidadeDetalhe record with the stored one of the same key. Returns False
    ''' at the first field that differs and is not listed in strCamposPerm, and True when every
    ''' change is permitted. Each field name must appear wrapped in semicolons, with a
    ''' case-sensitive match: ';ComplEnd_udt;DataCapta_udt;' permits exactly those two fields.
    ''' </summary>
    Public Function ValidarCamposDetalheInfo(ByRef oUnidDetalheInfo As UnidadeDetalheInfo, strCamposPerm As String) As Boolean
        Try
            Dim oDetalheInfo As New UnidadeDetalheInfo

            ' The stored record replaces the fresh instance. Its key comes from the proposed
            ' record, so Empresa_udt, NumPer_udt and Prod_udt must already be set on it.
            oDetalheInfo = ConsultarUnidadeDetalhePorChave(oUnidDetalheInfo.Empresa_udt, oUnidDetalheInfo.NumPer_udt, oUnidDetalheInfo.Prod_udt).GetInfoData

            'Verifica campos character
            If oDetalheInfo.ComplEnd_udt.ToLower <> oUnidDetalheInfo.ComplEnd_udt.ToLower AndAlso _
                Not strCamposPerm.Contains(";ComplEnd_udt;") Then
                Return False
            End If

            ' A stored null and a stored empty string are handled alike: any proposed value that
            ' is not null then counts as a change, even an empty one.
            If Not oDetalheInfo.IsColumnNull(oDetalheInfo.ColumnNames.ReferEnd_udt) AndAlso _
            oDetalheInfo.ReferEnd_udt <> "" Then
                ' When the stored text has content, a proposed null always counts as a change. A
                ' proposed value counts only if it differs once case is ignored.
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.ReferEnd_udt) Then
                    If oDetalheInfo.ReferEnd_udt.ToLower <> oUnidDetalheInfo.ReferEnd_udt.ToLower AndAlso _
                        Not strCamposPerm.Contains(";ReferEnd_udt;") Then
                        Return False
                    End If
                Else
                    If Not strCamposPerm.Contains(";ReferEnd_udt;") Then
                        Return False
                    End If
                End If
            Else
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.ReferEnd_udt) Then
                    If Not strCamposPerm.Contains(";ReferEnd_udt;") Then
                        Return False
                    End If
                End If
            End If

            'Verifica campos short
            If oDetalheInfo.DiasAlugar_udt <> oUnidDetalheInfo.DiasAlugar_udt AndAlso _
                Not strCamposPerm.Contains(";DiasAlugar_udt;") Then
                Return False
            End If

            'Verifica campos short
            If oDetalheInfo.TipoImovel_Udt <> oUnidDetalheInfo.TipoImovel_Udt AndAlso _
                Not strCamposPerm.Contains(";TipoImovel_Udt;") Then
                Return False
            End If

            'Verifica campos integer
            If oDetalheInfo.NaoDeclaraDimob_udt <> oUnidDetalheInfo.NaoDeclaraDimob_udt AndAlso _
                Not strCamposPerm.Contains(";NaoDeclaraDimob_udt;") Then
                Return False
            End If

            'Verifica campos currency
            If oDetalheInfo.PorcTaxaAdm_udt <> oUnidDetalheInfo.PorcTaxaAdm_udt AndAlso _
                Not strCamposPerm.Contains(";PorcTaxaAdm_udt;") Then
                Return False
            End If

            If oDetalheInfo.ValCondominio_udt <> oUnidDetalheInfo.ValCondominio_udt AndAlso _
                Not strCamposPerm.Contains(";ValCondominio_udt;") Then
                Return False
            End If

            'Verifica campos Int
            If oDetalheInfo.CodPesCapta_udt <> oUnidDetalheInfo.CodPesCapta_udt AndAlso _
                   Not strCamposPerm.Contains(";CodPesCapta_udt;") Then
                Return False
            End If

            'Verifica campos DateTime
            If Not oDetalheInfo.IsColumnNull(oDetalheInfo.ColumnNames.DataCapta_udt) Then
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.DataCapta_udt) Then
                    If oDetalheInfo.DataCapta_udt <> oUnidDetalheInfo.DataCapta_udt AndAlso _
                        Not strCamposPerm.Contains(";DataCapta_udt;") Then
                        Return False
                    End If
                Else
                    If Not strCamposPerm.Contains(";DataCapta_udt;") Then
                        Return False
                    End If
                End If
            Else
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.DataCapta_udt) Then
                    If Not strCamposPerm.Contains(";DataCapta_udt;") Then
                        Return False
                    End If
                End If
            End If


            'Verifica campos Int
            If oDetalheInfo.TipoContrato_udt <> oUnidDetalheInfo.TipoContrato_udt AndAlso _
                 Not strCamposPerm.Contains(";TipoContrato_udt;") Then
                Return False
            End If


            'Verifica campos Nullable(Of Short)
            If oDetalheInfo.GetValueColumn("NumEdf_udt") <> oUnidDetalheInfo.GetValueColumn("NumEdf_udt") AndAlso _
                Not strCamposPerm.Contains(";NumEdf_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Integer)
            If oDetalheInfo.GetValueColumn("NumFin_udt") <> oUnidDetalheInfo.GetValueColumn("NumFin_udt") AndAlso _
                Not strCamposPerm.Contains(";NumFin_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Integer)
            If oDetalheInfo.GetValueColumn("NumBrrLogBrr_udt") <> oUnidDetalheInfo.GetValueColumn("NumBrrLogBrr_udt") AndAlso _
               Not strCamposPerm.Contains(";NumBrrLogBrr_udt;") Then
                Return False
            End If

            If oDetalheInfo.GetValueColumn("NumLogrLogBrr_udt") <> oUnidDetalheInfo.GetValueColumn("NumLogrLogBrr_udt") AndAlso _
               Not strCamposPerm.Contains(";NumLogrLogBrr_udt;") Then
                Return False
            End If

            'Verifica campos Strings
            If Not oDetalheInfo.IsColumnNull(oDetalheInfo.ColumnNames.Anuncio_udt) AndAlso _
            oDetalheInfo.Anuncio_udt <> "" Then
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.Anuncio_udt) Then
                    If oDetalheInfo.Anuncio_udt.ToLower <> oUnidDetalheInfo.Anuncio_udt.ToLower AndAlso _
                        Not strCamposPerm.Contains(";Anuncio_udt;") Then
                        Return False
                    End If
                Else
                    If Not strCamposPerm.Contains(";Anuncio_udt;") Then
                        Return False
                    End If
                End If
            Else
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.Anuncio_udt) Then
                    If Not strCamposPerm.Contains(";Anuncio_udt;") Then
                        Return False
                    End If
                End If
            End If

            'Verifica campos Nullable(Of Integer)
            If oDetalheInfo.GetValueColumn("CodPesRespon_udt") <> oUnidDetalheInfo.GetValueColumn("CodPesRespon_udt") AndAlso _
               Not strCamposPerm.Contains(";CodPesRespon_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Decimal)
            If oDetalheInfo.GetValueColumn("ReterPrimAluguel_udt") <> oUnidDetalheInfo.GetValueColumn("ReterPrimAluguel_udt") AndAlso _
               Not strCamposPerm.Contains(";ReterPrimAluguel_udt;") Then
                Return False
            End If
            'Verifica campos Strings
            If Not oDetalheInfo.IsColumnNull(oDetalheInfo.ColumnNames.Descr_udt) AndAlso _
            oDetalheInfo.Descr_udt <> "" Then
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.Descr_udt) Then
                    If oDetalheInfo.Descr_udt.ToLower <> oUnidDetalheInfo.Descr_udt.ToLower AndAlso _
                        Not strCamposPerm.Contains(";Descr_udt;") Then
                        Return False
                    End If
                Else
                    If Not strCamposPerm.Contains(";Descr_udt;") Then
                        Return False
                    End If
                End If
            Else
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.Descr_udt) Then
                    If Not strCamposPerm.Contains(";Descr_udt;") Then
                        Return False
                    End If
                End If
            End If

            'Verifica campos Nullable(Of Integer)
            If oDetalheInfo.GetValueColumn("QtdeParcPrimAluguel_udt") <> oUnidDetalheInfo.GetValueColumn("QtdeParcPrimAluguel_udt") AndAlso _
               Not strCamposPerm.Contains(";QtdeParcPrimAluguel_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Decimal)
            If oDetalheInfo.GetValueColumn("PorcPrimAluguel_udt") <> oUnidDetalheInfo.GetValueColumn("PorcPrimAluguel_udt") AndAlso _
               Not strCamposPerm.Contains(";PorcPrimAluguel_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Int16)
            If oDetalheInfo.GetValueColumn("QtdeAnuncio_udt") <> oUnidDetalheInfo.GetValueColumn("QtdeAnuncio_udt") AndAlso _
               Not strCamposPerm.Contains(";QtdeAnuncio_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Byte)
            If oDetalheInfo.GetValueColumn("QtdeQuarto_udt") <> oUnidDetalheInfo.GetValueColumn("QtdeQuarto_udt") AndAlso _
               Not strCamposPerm.Contains(";QtdeQuarto_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Int16)
            If oDetalheInfo.GetValueColumn("QtdeSuite_udt") <> oUnidDetalheInfo.GetValueColumn("QtdeSuite_udt") AndAlso _
               Not strCamposPerm.Contains(";QtdeSuite_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Int16)
            If oDetalheInfo.GetValueColumn("QtdeGaragem_udt") <> oUnidDetalheInfo.GetValueColumn("QtdeGaragem_udt") AndAlso _
               Not strCamposPerm.Contains(";QtdeGaragem_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Int16)
            If oDetalheInfo.GetValueColumn("TipoUnidShop_udt") <> oUnidDetalheInfo.GetValueColumn("TipoUnidShop_udt") AndAlso _
               Not strCamposPerm.Contains(";TipoUnidShop_udt;") Then
                Return False
            End If

            'Verifica campo string
            If Not oDetalheInfo.IsColumnNull(oDetalheInfo.ColumnNames.NumLojaShop_udt) Then
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.NumLojaShop_udt) Then
                    If oDetalheInfo.NumLojaShop_udt.ToLower <> oUnidDetalheInfo.NumLojaShop_udt.ToLower AndAlso _
                        Not strCamposPerm.Contains(";NumLojaShop_udt;") Then
                        Return False
                    End If
                Else
                    If Not strCamposPerm.Contains(";NumLojaShop_udt;") Then
                        Return False
                    End If
                End If
            Else
                If Not oUnidDetalheInfo.IsColumnNull(oUnidDetalheInfo.ColumnNames.NumLojaShop_udt) Then
                    If Not strCamposPerm.Contains(";NumLojaShop_udt;") Then
                        Return False
                    End If
                End If
            End If


            'Verifica campos Nullable(Of Decimal)
            If oDetalheInfo.GetValueColumn("FrenteShop_udt") <> oUnidDetalheInfo.GetValueColumn("FrenteShop_udt") AndAlso _
               Not strCamposPerm.Contains(";FrenteShop_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Decimal)
            If oDetalheInfo.GetValueColumn("LarguraShop_udt") <> oUnidDetalheInfo.GetValueColumn("LarguraShop_udt") AndAlso _
               Not strCamposPerm.Contains(";LarguraShop_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Decimal)
            If oDetalheInfo.GetValueColumn("ProfundShop_udt") <> oUnidDetalheInfo.GetValueColumn("ProfundShop_udt") AndAlso _
               Not strCamposPerm.Contains(";ProfundShop_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Decimal)
            If oDetalheInfo.GetValueColumn("AreaUtilConstruida_udt") <> oUnidDetalheInfo.GetValueColumn("AreaUtilConstruida_udt") AndAlso _
               Not strCamposPerm.Contains(";AreaUtilConstruida_udt;") Then
                Return False
            End If

            'Verifica campos Nullable(Of Int16)
            If oDetalheInfo.GetValueColumn("NumFatorLocal_udt") <> oUnidDetalheInfo.GetValueColumn("NumFatorLocal_udt") AndAlso _
               Not strCamposPerm.Contains(";NumFatorLocal_udt;") Then
                Return False
            End If

            ' Reached only when every compared field is either equal or permitted.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Inserir os campos permitidos
    Private Sub InserirCampo(ByVal objCampoInfo As Object)
        Try
            ' The runtime type picks the repository: UsrCampoPermPrdSrvInfo goes to the user
            ' table, and any other object is handed to the group repository's Insert.
            If TypeOf (objCampoInfo) Is UsrCampoPermPrdSrvInfo Then
                Using oUsrCampoPermPrdSrv As New UsrCampoPermPrdSrv
                    oUsrCampoPermPrdSrv.Insert(objCampoInfo)
                End Using
            Else
                Using oGrpCampoPermissaoPerProduto As New GrpUsrCampoPermPrdSrv
                    oGrpCampoPermissaoPerProduto.Insert(objCampoInfo)
                End Using
            End If
        Catch
            Throw
        End Try
    End Sub

    'Gravar Campo Permitido
    Public Sub GravarCampo(ByVal acaoReg As Enumeradores.AcaoRegistro, ByVal objCampoInfo As Object)
        ' Uses the current thread's transaction manager, so the insert or alter below runs inside
        ' that transaction.
        Dim tMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            tMgr.BeginTransaction()

            Select Case acaoReg
                Case Enumeradores.AcaoRegistro.Inserir
                    InserirCampo(objCampoInfo)

                ' Cancelar is treated as an update, like Alterar. Any other action writes nothing
                ' but still commits.
                Case Enumeradores.AcaoRegistro.Alterar, Enumeradores.AcaoRegistro.Cancelar
                    AlterarCampo(objCampoInfo)
            End Select

            tMgr.CommitTransaction()

        Catch
            ' Any failure rolls back before rethrowing, so no partial write from this call
            ' remains.
            tMgr.RollbackTransaction()
            Throw
        End Try
    End Sub

    'Alterar Campo Permitido
    Public Sub AlterarCampo(ByVal objCampoInfo As Object)
        ' Opens no transaction of its own. When called from GravarCampo, it runs inside that
        ' method's transaction.
        Try
            If TypeOf (objCampoInfo) Is UsrCampoPermPrdSrvInfo Then
                Dim oUsrCampoPermPrdSrv As New UsrCampoPermPrdSrv
                oUsrCampoPermPrdSrv.Alter(objCampoInfo)
            Else
                Dim oGrpCampoPermprdSrv As New GrpUsrCampoPermPrdSrv
                oGrpCampoPermprdSrv.Alter(objCampoInfo)
            End If
        Catch
            Throw
        End Try
    End Sub

    'Excluir campo de permissão
    Public Function ExcluirCampoPermitido(ByVal objCampoInfo As Object) As Boolean
        ' Runs the delete in the thread's transaction. The result is True once Delete returns, and
        ' failures roll back and rethrow, so this never returns False.
        Dim tMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            tMgr.BeginTransaction()
            If TypeOf (objCampoInfo) Is UsrCampoPermPrdSrvInfo Then
                Dim oUsrCampoPermPrdSrv As New UsrCampoPermPrdSrv
                oUsrCampoPermPrdSrv.Delete(objCampoInfo)
            Else
                Dim oGrpCampoPermprdSrv As New GrpUsrCampoPermPrdSrv
                oGrpCampoPermprdSrv.Delete(objCampoInfo)
            End If


            ExcluirCampoPermitido = True

            tMgr.CommitTransaction()
        Catch
            tMgr.RollbackTransaction()
            Throw
        End Try
    End Function

    'Consulta de Campo Cadastrado
    Public Function ConsultarCampoCadastrado(ByVal objInfo As Object) As Object

        ' objInfo is typed as Object, so the key properties are read late bound. The user branch
        ' reads the _ucp fields and the group branch the _gucp fields.
        If TypeOf (objInfo) Is UsrCampoPermPrdSrvInfo Then
            Dim oUsrCampoPermPrdSrv As New UsrCampoPermPrdSrv
            Try
                oUsrCampoPermPrdSrv.LoadByPrimaryKey(objInfo.Usuario_ucp,
                                                   objInfo.Empresa_ucp,
                                                   objInfo.Prod_ucp,
                                                   objInfo.Tabela_ucp,
                                                   objInfo.Campo_ucp)

                Return oUsrCampoPermPrdSrv


            Catch
                Throw
            End Try
        Else
            Dim oGrpCampoPermprdSrv As New GrpUsrCampoPermPrdSrv
            Try
                oGrpCampoPermprdSrv.LoadByPrimaryKey(objInfo.CodGrupo_gucp,
                                                   objInfo.Empresa_gucp,
                                                   objInfo.Prod_gucp,
                                                   objInfo.Tabela_gucp,
                                                   objInfo.Campo_gucp)

                Return oGrpCampoPermprdSrv

            Catch
                Throw
            End Try
        End If

    End Function

    ''' <summary>
    ''' Grava Detalhe do Imóvel
    ''' </summary>
    ''' <param name="acaoReg"></param>
    ''' <param name="oUnidDetInfo"></param>
    ''' <remarks></remarks>
    Public Sub GravarDetalheImovel(ByVal acaoReg As Enumeradores.AcaoRegistro, ByRef oUnidDetInfo As UnidadeDetalheInfo)
        Try

            ' Only Inserir and Alterar act; other actions leave the record untouched. No
            ' transaction is opened here, unlike GravarCampo.
            Select Case acaoReg
                Case Enumeradores.AcaoRegistro.Inserir
                    InserirDetalhe(oUnidDetInfo)

                Case Enumeradores.AcaoRegistro.Alterar
                    AlterarDetalhe(oUnidDetInfo)

            End Select

        Catch
            Throw
        End Try
    End Sub

    Private Sub InserirDetalhe(ByVal oUnidDetInfo As UnidadeDetalheInfo)
        Try
            Using oUnidDet As New UnidadeDetalhe
                oUnidDet.Insert(oUnidDetInfo)
            End Using

        Catch
            Throw
        End Try
    End Sub

    Public Sub AlterarDetalhe(ByVal oUnidDetInfo As UnidadeDetalheInfo)
        Try
            Dim oUnidDet As New UnidadeDetalhe
            oUnidDet.Alter(oUnidDetInfo)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The key order is empresa, personalization number, product. ValidarCamposDetalheInfo reads
    ''' the loaded row from this through GetInfoData.
    ''' </summary>
    Private Function ConsultarUnidadeDetalhePorChave(ByVal empresa As Integer, ByVal numPerson As Integer, ByVal numProd As Integer) As UnidadeDetalhe
        Try
            'Objetos para consultar a unidade personalizada
            Using oUnidDet As New UnidadeDetalhe
                oUnidDet.LoadByPrimaryKey(empresa, numPerson, numProd)
                Return (oUnidDet)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consulta os Planejamentos do Produto
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="produto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanejamentosDoProduto(ByVal empresa As Short,
                                                    ByVal obra As String,
                                                    ByVal produto As Integer) As PlanProd
        Dim objPlan As New PlanProd
        Try

            ' obra is trimmed before matching, so a padded code like 'OBR1  ' still matches. An
            ' obra of Nothing fails at Trim.
            objPlan.Where.Empresa_ppl.Value = empresa
            objPlan.Where.Obra_ppl.Value = obra.Trim
            objPlan.Where.Prod_ppl.Value = produto
            ' The conditions combine with AND, returning every plan row of that product in that
            ' obra.
            objPlan.Query.Load("AND")

            Return objPlan
        Catch
            Throw
        End Try

    End Function

    'Consulta o tipo de controle
    Public Function ConsultarControlePlanProd(ByVal Empresa As Short, ByVal Obra As String, ByVal Produto As Integer, ByVal Contrato As Integer) As Integer
        Dim oPlanProd As New PlanProd
        Try

            With oPlanProd
                .Where.Empresa_ppl.Value = Empresa
                ' Obra is not trimmed here, unlike in ConsultarPlanejamentosDoProduto.
                .Where.Obra_ppl.Value = Obra
                .Where.Prod_ppl.Value = Produto
                .Where.Contrato_ppl.Value = Contrato
                .Query.Load("AND")
            End With

            ' Returns -1 when no plan row matches the four keys. Otherwise Controle_ppl comes from
            ' the row the view is positioned on.
            If oPlanProd.DefaultView.RecordCount > 0 Then
                Return CInt(oPlanProd.DefaultView.Fields("Controle_ppl").Value)
            Else
                Return -1
            End If

        Catch
            Throw
        End Try
    End Function

    Public Function ConsultarProdutosPorEmpresaObra(empresaObra As String) As PrdSrv

        Try
            Dim objPrdSrv As New PrdSrv

            Dim strSQL As String
            ' empresaObra is passed to fn_listEmpObr with ',' as its second argument. The Empresa
            ' and Obra columns it returns restrict the units, and DISTINCT lists each active
            ' product once.
            strSQL = "SELECT DISTINCT Prod_unid, Descricao_psc " &
                       "FROM UnidadePer " &
                       "INNER JOIN PrdSrv " &
                       "            ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid" &
                       " INNER JOIN fn_listEmpObr('" & Replace(empresaObra, "'", "''") & "',',')" &
                       " ON Obra = Obra_unid" &
                       "    AND Empresa = Empresa_unid" &
                       " WHERE PrdSrv.AtInat_psc = 0"

            objPrdSrv.LoadFromSqlRepository(strSQL)

            Return objPrdSrv

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one unit's address and sale status for webhook payloads. Both webhook senders below
    ''' use it and send only when it returns rows.
    ''' </summary>
    Public Function ConsultarDetalhesUnidadeWebhook(empresa As Integer,
                                                    codProduto As Integer,
                                                    codPersonalizacao As Integer) As UAUADODB.Recordset

        Try

            ' The three keys are Integers, so interpolating them adds only digits to the text. The
            ' inner joins through LogBairro, Logradouro, Bairro and Cidades drop units without a
            ' full address link. Vendido_unid values outside 0 to 10 give a NULL Status.
            Dim sql = $"
                SELECT  Empresa_udt AS Empresa, 
		                Obra_unid AS Obra, 
		                Prod_udt AS CodProduto, 
		                NumPer_udt AS CodPersonalizacao, 
		                CEP_Logr AS Cep, 
		                DescUF_cid AS UF, 
		                Desc_cid AS Cidade, 
		                Desc_brr AS Bairro, 
		                Desc_logr As Logradouro,
		                ComplEnd_udt As Complemento, 
		                CASE
			                WHEN UnidadePer.Vendido_unid = 0 THEN '0-Disponível'
			                WHEN UnidadePer.Vendido_unid = 1 THEN '1-Vendido'
			                WHEN UnidadePer.Vendido_unid = 2 THEN '2-Reservado'
			                WHEN UnidadePer.Vendido_unid = 3 THEN '3-Proposta'
			                WHEN UnidadePer.Vendido_unid = 4 THEN '4-Quitado'
			                WHEN UnidadePer.Vendido_unid = 5 THEN '5-Escriturado'
			                WHEN UnidadePer.Vendido_unid = 6 THEN '6-Em venda'
			                WHEN UnidadePer.Vendido_unid = 7 THEN '7-Suspenso'
			                WHEN UnidadePer.Vendido_unid = 8 THEN '8-Fora de venda'
			                WHEN UnidadePer.Vendido_unid = 9 THEN '9-Em acerto'
			                WHEN UnidadePer.Vendido_unid = 10 THEN '10-Dacao'
		                END AS Status
                FROM   UnidadeDetalhe WITH(NOLOCK)
                        INNER JOIN LogBairro WITH(NOLOCK)
                            ON  NumBrrLogBrr_udt = NumBrr_logBrr
                            AND NumLogrLogBrr_udt = NumLogr_logBrr
                        INNER JOIN Logradouro WITH(NOLOCK)
                            ON  Num_logr = NumLogr_logBrr
                        INNER JOIN Bairro WITH(NOLOCK)
                            ON  Num_brr = NumBrr_logBrr
                        INNER JOIN Cidades WITH(NOLOCK)
                            ON  Num_cid = NumCid_brr
                        LEFT JOIN Finalidade WITH(NOLOCK)
                            ON  Num_fin = NumFin_udt
                        LEFT JOIN Edificio WITH(NOLOCK)
                            ON  Num_edf = NumEdf_udt
                        LEFT JOIN Pessoas Captador WITH(NOLOCK)
                            ON  Captador.Cod_pes = CodPesCapta_udt
                        LEFT JOIN Pessoas Responsavel WITH(NOLOCK)
                            ON  Responsavel.Cod_pes = CodPesRespon_udt
                        INNER JOIN UnidadePer WITH(NOLOCK)
                            ON  Empresa_unid = Empresa_udt
                            AND Prod_unid = Prod_udt
                            AND NumPer_unid = NumPer_udt
                WHERE  Empresa_udt = {empresa}
                       AND Prod_udt = {codProduto}
                       AND NumPer_udt = {codPersonalizacao} "
            Dim objUnidadePer As New Talledex.UAU.Repositorio.UnidadePer()

            Dim registros As New Talledex.UAU.DAL.UAUrecordset()

            ' The recordset returned by the load replaces the empty one created above.
            registros = objUnidadePer.LoadSqlRecordset(sql.ToString)

            Return registros

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when no other active product (AtInat_psc 0) already uses numContratoFin as its
    ''' financing contract.
    ''' </summary>
    Public Function ValidaContratoDeFinanciamento(numContratoFin As String, numProd As String) As Boolean
        Dim retorno As Boolean
        Dim whereNumProd As WhereParameter
        Dim objPrdSrv As New PrdSrv
        Try

            With objPrdSrv
                .Where.ContratoFinanciamento_psc.Value = numContratoFin
                .Where.AtInat_psc.Value = 0

                ' A NotEqual condition on NumProd_psc excludes the product being checked from its
                ' own conflict test.
                whereNumProd = .Where.NumProd_psc
                whereNumProd.UseParameter = False
                whereNumProd.Operator = WhereParameter.Operand.NotEqual
                whereNumProd.Value = numProd
                .Query.AddWhereParemeter(whereNumProd)

                .Query.Load("AND")
            End With

            ' Any match means the contract is already taken, e.g. contract 'C1' on active product
            ' 7 makes the check for product 9 return False.
            If objPrdSrv.DefaultView.RecordCount > 0 Then
                retorno = False
            Else
                retorno = True
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Quantity and price arrive as Double and are stored as Decimal through CDec. Each call
    ''' appends, so the same code may be added more than once.
    ''' </summary>
    Public Sub AdicionarProdutoSelecionadoNaLista(codigo As Integer, quantidade As Double, preco As Double)
        Dim objCodigoQuantidadePreco As New CodigoQuantidadePreco
        objCodigoQuantidadePreco.codigo = codigo
        objCodigoQuantidadePreco.quantidade = CDec(quantidade)
        objCodigoQuantidadePreco.preco = CDec(preco)

        InstanciarListaPrivada()

        _listaCodigoQuantidadePreco.Add(objCodigoQuantidadePreco)
    End Sub

    Public Sub limparProdutosDaLista()
        ' Creating the list first lets this run before any product was added.
        InstanciarListaPrivada()

        If _listaCodigoQuantidadePreco.Count > 0 Then
            _listaCodigoQuantidadePreco.Clear()
        End If
    End Sub

    Private Sub InstanciarListaPrivada()
        If _listaCodigoQuantidadePreco Is Nothing Then
            _listaCodigoQuantidadePreco = New List(Of CodigoQuantidadePreco)
        End If
    End Sub

    ''' <summary>
    ''' Orders the stored codes by valorTotal, highest first. An empty list yields the single code
    ''' 0, and a one-entry list yields its code without sorting. For example, code 5 at 2 x 10 = 20
    ''' and code 8 at 1 x 30 = 30 give 8 then 5.
    ''' </summary>
    Private Function RetornarListaCodigoProdutoMaiorParaMenorValor() As List(Of Integer)
        Dim listaOrdenada As IEnumerable(Of CodigoQuantidadePreco)
        Dim objCodigoQuantidadePreco As CodigoQuantidadePreco
        Dim listaUnica As New List(Of Integer)

        InstanciarListaPrivada()

        If _listaCodigoQuantidadePreco.Count = 0 Then
            listaUnica.Add(0)

            Return listaUnica
        End If

        If _listaCodigoQuantidadePreco.Count = 1 Then
            listaUnica.Add(_listaCodigoQuantidadePreco(0).codigo)

            Return listaUnica
        End If

        ' LINQ Order By is a stable sort, so entries with equal totals keep their insertion order.
        listaOrdenada = (From CodigoQuantidadePreco In _listaCodigoQuantidadePreco
                         Order By CodigoQuantidadePreco.valorTotal Descending)

        For Each objCodigoQuantidadePreco In listaOrdenada
            listaUnica.Add(objCodigoQuantidadePreco.codigo)
        Next

        listaUnica.Distinct()

        Return listaUnica

    End Function

    ''' <summary>
    ''' Walks the ranked codes and returns the NumCsf_psc of the first product that qualifies, or 0
    ''' when none does. A product qualifies when it loads exactly one row and NumCsf_psc is non-null
    ''' and positive. With no entries, the only candidate is code 0, which is looked up like any
    ''' other key.
    ''' </summary>
    Public Function BuscarCodigoDeServico() As Integer
        Try
            Dim listaUnica As List(Of Integer) = RetornarListaCodigoProdutoMaiorParaMenorValor()

            For Each numProd As Integer In listaUnica
                ' Each code gets a fresh repository, so one product's load cannot affect the next
                ' check.
                Dim objPrdSrv As New PrdSrv

                objPrdSrv.LoadByPrimaryKey(numProd)
                If objPrdSrv.DefaultView.RecordCount = 1 AndAlso objPrdSrv.IsColumnNull("NumCsf_psc") = False AndAlso objPrdSrv.NumCsf_psc > 0 Then
                    Return objPrdSrv.NumCsf_psc
                End If
            Next

            Return 0

        Catch
            Throw
        End Try
    End Function

    Public Function BuscarCodigoDeServicoComDescricao() As CodigoServicoFiscal
        Try

            ' A result of 0 from BuscarCodigoDeServico is still passed on to LoadByPrimaryKey.
            Dim numCsf = BuscarCodigoDeServico()

            Dim objCsf As New CodigoServicoFiscal

            objCsf.LoadByPrimaryKey(numCsf)

            Return objCsf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up a registered webhook for 'insert_produto' and returns at once when none exists.
    ''' Otherwise it turns the unit details into a DataTable named 'produto' and posts it from a
    ''' background task, so the caller does not wait. Any exception raised here is caught and
    ''' discarded, and task failures are not observed.
    ''' </summary>
    Public Sub DispararWebhookInsertProdutoServico(empresa As Integer,
                                                   codProduto As Integer,
                                                   codPersonalizacao As Integer)
        Try
            Dim objWebhookCliente As IWebhookServicesClientCore
            Dim dt As DataTable

            Dim webhookServicesCliente = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            Dim webhook = webhookServicesCliente.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("insert_produto")

            If webhook Is Nothing Then Return

            Dim rsDetalhes = ConsultarDetalhesUnidadeWebhook(empresa, codProduto, codPersonalizacao)
            If rsDetalhes.RecordCount > 0 Then
                objWebhookCliente = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()

                ' The DataTable is built before the task starts, so the lambda only captures the
                ' finished table and the client.
                dt = MetodosGerais.RetornaDataTable(rsDetalhes, "produto")
                Task.Factory.StartNew(Sub()
                                          objWebhookCliente.WebhookRequest(Of DataTable)(dt, "insert_produto")
                                      End Sub)
            End If

        Catch
        End Try
        
    End Sub

    ''' <summary>
    ''' Follows the same flow as DispararWebhookInsertProdutoServico, using 'update_produto' both
    ''' for the lookup and for the request.
    ''' </summary>
    Public Sub DispararWebhookUpdateProdutoServico(empresa As Integer,
                                                   codProduto As Integer,
                                                   codPersonalizacao As Integer)
        Try
            Dim objWebhookCliente As IWebhookServicesClientCore
            Dim dt As DataTable

            Dim webhookServicesCliente = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            Dim webhook = webhookServicesCliente.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("update_produto")

            If webhook Is Nothing Then Return

            Dim rsDetalhes = ConsultarDetalhesUnidadeWebhook(empresa, codProduto, codPersonalizacao)
            If rsDetalhes.RecordCount > 0 Then
                objWebhookCliente = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()
                dt = MetodosGerais.RetornaDataTable(rsDetalhes, "produto")
                Task.Factory.StartNew(Sub()
                                          objWebhookCliente.WebhookRequest(Of DataTable)(dt, "update_produto")
                                      End Sub)
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the product is linked to at least one sales contract with
    ''' UtilizarCodServicoFiscal_conv = 1. In that case contratos gets one 'Empresa: x, Obra: y,
    ''' Contrato: z' line per link, each ended by CRLF. Otherwise it returns True.
    ''' </summary>
    Public Function ConsultarProdutoVinculoContratoCodServiço(intNumProduto As Integer, ByRef contratos As String) As Boolean
        Try
            Dim oProdContrato As New ProdutoContrato
            Dim recordsProdutoContrato As Recordset = New RecordsetClass
            Dim selectProdutoContrato As String

            ' contratos is reset first, so a True result always leaves it empty.
            contratos = ""

            selectProdutoContrato = "SELECT ContratoVenda.UtilizarCodServicoFiscal_conv, ProdutoContrato.* " _
                                    & " FROM ProdutoContrato " _
                                      & "     INNER JOIN ContratoVenda " _
                                        & "            ON  ProdutoContrato.Empresa_prdc     = ContratoVenda.Empresa_conv " _
                                       & "                AND ProdutoContrato.Obra_prdc        = ContratoVenda.Obra_conv " _
                                       & "                   AND ProdutoContrato.NumContrato_prdc = ContratoVenda.NumContrato_conv " _
                                       & String.Format(" WHERE ProdutoContrato.NumProd_prdc = {0}  ", intNumProduto) _
                                       & " AND ContratoVenda.UtilizarCodServicoFiscal_conv = 1   "

            recordsProdutoContrato = oProdContrato.LoadSqlRecordset(selectProdutoContrato, Nothing, CommandTypeEnum.adCmdStoredProc)

            If recordsProdutoContrato.RecordCount > 0 Then
                While Not recordsProdutoContrato.EOF
                    contratos = contratos & String.Format("Empresa: {0}, Obra: {1}, Contrato: {2}",
                                                    recordsProdutoContrato.Fields("Empresa_prdc").Value,
                                                    recordsProdutoContrato.Fields("Obra_prdc").Value,
                                                    recordsProdutoContrato.Fields("NumContrato_prdc").Value) _
                                         & vbCrLf

                    ' MoveNext advances toward EOF; without it the loop would repeat the same row
                    ' forever.
                    recordsProdutoContrato.MoveNext()
                End While

                Return False
            End If

            Return True

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds an active fiscal service code (AtInat_csf 0, UsoPara_csf 1 or 2) whose CodigoCsrf_csf
    ''' matches codigo, and returns its Num_csf, or 0 when nothing matches. Because LIKE is used,
    ''' '%' or '_' in codigo act as wildcards.
    ''' </summary>
    Public Function BuscarIdPeloCodigoDeServico(codigo As String) As Integer
        Try
            Dim objCsf As New CodigoServicoFiscal
            ' Quotes are doubled so the value stays inside the SQL literal, e.g. A'B becomes A''B.
            Dim codigoSeguro As String = Replace(codigo, "'", "''")

            With objCsf
                .LoadFromSqlRepository($"SELECT CodigoCsrf_csf, Num_csf, Descr_csf FROM CodigoServicoFiscal WHERE AtInat_csf = 0 AND UsoPara_csf in(1,2) AND CodigoCsrf_csf LIKE '{codigoSeguro}'")

                ' EOF right after loading means no row matched.
                If .DefaultView.EOF Then Return 0

                Return Integer.Parse(.DefaultView.Fields("Num_csf").Value)

            End With
        Catch
            Throw
        End Try
    End Function

#Region " IDisposable Support "

    ''' <summary>
    ''' Set on the first Dispose call. No resources are held, so disposing only flips this flag.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' None of the other methods check the flag, so the instance still works after Dispose.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
