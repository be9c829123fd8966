' Manages viability categories, their links to subcategories, movement-type categories,
' composition categories and product categories, and the per-scenario category sets kept in
' CategSet. Read methods build filtered queries on the DAL repositories and return the loaded
' repository, and the Retornar* wrappers turn the current row of such a lookup into an Info
' object. Each Gravar* method first looks the record up by its key. It then inserts under the
' Inclusao permission or alters under the Alteracao permission of the VBCATEGORIA resource, and a
' refusal is returned in a ResultadoExecucao instead of being thrown. Deleting a category removes
' its links first, and VerificaCategoriaEmUso maps a category code to its set number to find where
' a scenario still references it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL.WhereParameter

''' <summary>
''' Exposed to COM and holds no fields: every call creates its own repositories and permission
''' checker, so the public methods can be called on their own and in any order.
''' </summary>
<ComClass()>
Public Class GerCategoriasViabilidade

#Region "CONSULTAS DO CADASTRO"
    ''' <summary>
    ''' Builds one query from whichever optional filters differ from their defaults and returns the
    ''' loaded repository ordered by CodCatViab_cviab. With all defaults it lists every category.
    ''' For example, a concrete tipo with status left at Todas filters only on Tipo_cviab.
    ''' </summary>
    Public Function ConsultarCategoriasViabilidade(Optional ByVal blnZero As Boolean = False, Optional ByVal status As EnStatusCategoriaViab = EnStatusCategoriaViab.Todas, Optional ByVal tipo As EnTipoCagetoriasViab = EnTipoCagetoriasViab.Todas,
                                                   Optional ByVal strCategNotIn As String = "") As CategoriasViabilidade
        Try
            Dim repCategoriasViabilidade As New CategoriasViabilidade
            With repCategoriasViabilidade
                ' The literal comparison 0 = '1' holds for no row, so blnZero = True yields no
                ' rows whatever the other filters are.
                If blnZero Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "0", SqlDbType.VarChar, WhereParameter.Operand.Igual, "1")
                End If
                ' The enum value itself becomes the filter value; Todas is the only value that
                ' adds no condition, for status here and for tipo on the next line.
                If status <> EnStatusCategoriaViab.Todas Then .Where.AtInat_cviab.Value = status
                If tipo <> EnTipoCagetoriasViab.Todas Then .Where.Tipo_cviab.Value = tipo
                ' The whole string is passed as a single NOT IN value on CodCatViab_cviab, so it
                ' must already be in the list form the where-parameter layer accepts; an empty
                ' string adds no exclusion.
                If strCategNotIn <> "" Then
                    .Where.CodCatViab_cviab.Operator = WhereParameter.Operand.NotIn
                    .Where.CodCatViab_cviab.Value = strCategNotIn
                End If
                .Query.AddOrderBy("CodCatViab_cviab", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategoriasViabilidade

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks a category up by its code, optionally narrowed by type. GravarCategoriasViabilidade
    ''' uses the row count of this result to choose between insert and update, so the code acts as
    ''' the category's key.
    ''' </summary>
    Public Function ConsultarCategViabPorCodigo(ByVal CodigoCategoria As String, Optional ByVal enTipo As EnTipoCagetoriasViab = EnTipoCagetoriasViab.Todas) As CategoriasViabilidade
        Dim repCategoriasViabilidade As New CategoriasViabilidade
        Try
            With repCategoriasViabilidade
                .Where.CodCatViab_cviab.Value = CodigoCategoria
                If enTipo <> EnTipoCagetoriasViab.Todas Then .Where.Tipo_cviab.Value = enTipo
                .Query.AddOrderBy("CodCatViab_cviab", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategoriasViabilidade

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the current row of the by-code lookup as an Info object, with no type filter.
    ''' BuscaDescricaoCategSet relies on it to reach a category's description.
    ''' </summary>
    Public Function RetornarCategoriaViabilidadePorCodigo(CodigoCategoria As String) As CategoriasViabilidadeInfo
        Try
            Return ConsultarCategViabPorCodigo(CodigoCategoria).GetInfoData

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds one specific link of a category whatever its kind. A derived table unions the
    ''' movement-type, composition and product link tables, each tagged in Origem ('M', 'I', 'P'),
    ''' and it is inner-joined to the category. Subcategory links in VincDesViab are not part of
    ''' this union.
    ''' </summary>
    Public Function ConsultarTodosVinculosCategoria(ByVal strCodigoCategoria As String, ByVal strCodigoVinculo As String) As CategoriasViabilidade
        Try
            Dim repCategoriasViabilidade As New CategoriasViabilidade
            Dim str As New StringBuilder

            ' Each branch yields the same five columns. In a UNION the result column names come
            ' from the first SELECT, so the description column is called Desc_cvinc in every row
            ' even though the later branches alias it Desc_cviab. Origem differs per branch, so
            ' UNION's duplicate removal can only merge identical rows from the same link table.
            str.Append(" SELECT CodCatViab_cvt AS CodCatViab, CatTipoMov_cvt AS CodCategVinc, ")
            str.Append("        Desc_cger AS Desc_cvinc, Porc_cvt AS Porc, 'M' AS Origem ")
            str.Append(" FROM   CatViabTipo INNER JOIN CategoriasDeTipoDeMovimentacao ON  CatTipoMov_cvt = Codigo_cger ")
            str.Append(" UNION ")
            str.Append(" SELECT CodCatViab_cvcomp AS CodCatViab, CodCatComp_cvcomp AS CodCategVinc, ")
            str.Append("        Desc_cger AS Desc_cviab, Porc_cvcomp AS Porc, 'I' AS Origem ")
            str.Append(" FROM   CatViabComposicao INNER JOIN CategoriasDeComposicao ON  CodCatComp_cvcomp = Codigo_cger ")
            str.Append(" UNION ")
            str.Append(" SELECT CodCatViab_cvp AS CodCatViab, CatProd_cvp AS CodCategVinc, ")
            str.Append("        Desc_cger AS Desc_cviab, Porc_cvp AS Porc, 'P' AS Origem ")
            str.Append(" FROM   CatViabProd INNER JOIN CategoriasDeProduto ON  CatProd_cvp = Codigo_cger ")

            With repCategoriasViabilidade
                ' The result carries every column (*) plus the category's Custo_cviab, Tipo_cviab
                ' and Porc_cviab, so a caller can read the link's Porc and the category's
                ' Porc_cviab side by side.
                .Query.AddResultExpression("*")
                .Query.AddResultColumn("Custo_cviab")
                .Query.AddResultColumn("Tipo_cviab")
                .Query.AddResultColumn("Porc_cviab")
                .Joins.Add(str.ToString, "Vinculo", JoinParameter.enumJoinType.innerJOIN, True)
                ' The category code is matched against the union's CodCatViab column, so the
                ' category's columns are repeated on each of its link rows.
                .Joins("Vinculo").CodCatViab_cviab.JoinColumn = "CodCatViab"
                ' Both conditions must hold: CodCatViab equals strCodigoCategoria and
                ' Vinculo.CodCategVinc equals strCodigoVinculo. Only rows of that pair come back,
                ' possibly one per link table when the same linked code appears in several.
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "CodCatViab", SqlDbType.VarChar, WhereParameter.Operand.Igual, strCodigoCategoria)
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "Vinculo.CodCategVinc", SqlDbType.VarChar, WhereParameter.Operand.Igual, strCodigoVinculo)
                .Query.Load("AND")
            End With

            Return repCategoriasViabilidade
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Validates the input, then decides between insert and update from whether a category with the
    ''' same code already exists. An insert stamps DataCad_cviab and UsrCad_cviab, an update stamps
    ''' DataAlt_cviab and UsrAlt_cviab, and both write into the caller's object. Validation failures
    ''' and missing permissions come back as messages with Sucesso = False, while database errors
    ''' are rethrown.
    ''' </summary>
    Public Function GravarCategoriasViabilidade(ByVal oCategoriaViabInfo As CategoriasViabilidadeInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim repCategoriasViabilidade As New CategoriasViabilidade
            Dim gerPermissoes As New GerPermissoes
            Dim oValidadePermissao As New ValidadePermissao

            ' The empty ResultadoExecucao created above is replaced by the validation result, so
            ' its messages reach the caller and no write is attempted when Sucesso is False.
            resultado = validaDadosCategoriaViabilidade(oCategoriaViabInfo)

            If resultado.Sucesso Then

                ' The lookup is by code only, with type Todas. A code already used by a category
                ' of another type therefore leads to an update, not to a second insert.
                With ConsultarCategViabPorCodigo(oCategoriaViabInfo.CodCatViab_cviab)

                    If .RowCount = 0 Then

                        ' The permission is checked only after the lookup, because whether
                        ' Inclusao or Alteracao is required depends on whether the code is new.
                        oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Inclusao)

                        If oValidadePermissao.TemPermissao Then
                            oCategoriaViabInfo.DataCad_cviab = Date.Now
                            oCategoriaViabInfo.UsrCad_cviab = strUsuarioLogado
                            InserirCategoriaViabilidade(oCategoriaViabInfo)
                        Else
                            resultado.AddMensagem(oValidadePermissao.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If

                    ' Both tests read the RowCount of the same lookup result, and the insert uses
                    ' a separate repository instance, so exactly one branch runs per call.
                    If .RowCount > 0 Then
                        oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Alteracao)

                        If oValidadePermissao.TemPermissao Then
                            oCategoriaViabInfo.DataAlt_cviab = Date.Now
                            oCategoriaViabInfo.UsrAlt_cviab = strUsuarioLogado
                            AlterarCategoriasViabilidade(oCategoriaViabInfo)
                        Else
                            resultado.AddMensagem(oValidadePermissao.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If
                End With
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "GRAVAR/ATUALIZAR CATEGORIAS DA VIABILIDADE"
    ''' <summary>
    ''' Inserts through a short-lived repository that Using disposes. No permission or validation
    ''' check happens here, so callers do both first, as GravarCategoriasViabilidade does.
    ''' </summary>
    Private Sub InserirCategoriaViabilidade(ByVal oCategoriaViabInfo As CategoriasViabilidadeInfo)
        Try
            Using reposit As New CategoriasViabilidade
                With reposit
                    .Insert(oCategoriaViabInfo)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alters the row through its own disposable repository; as with the insert, permission checks
    ''' and audit stamps are the caller's job.
    ''' </summary>
    Private Sub AlterarCategoriasViabilidade(ByVal oCategoriaViabInfo As CategoriasViabilidadeInfo)
        Try
            Using reposit As New CategoriasViabilidade
                With reposit
                    .Alter(oCategoriaViabInfo)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Category deletion gated by the Exclusao permission of VBCATEGORIA. No validation runs: only
    ''' CodCatViab_cviab of the argument is used for the link cleanup, while the whole object is
    ''' handed to the delete.
    ''' </summary>
    Public Function ExcluirCategoriaViabilidade(ByVal oCategoriaViab As CategoriasViabilidadeInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            resultado.Sucesso = True
            oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Exclusao)

            If oValidadePermissao.TemPermissao Then
                ' Links are removed before the category row. If a link deletion throws, the
                ' exception propagates and the category row stays.
                If ExcluirTodosVinculosDaCategoria(oCategoriaViab.CodCatViab_cviab) Then
                    ExcluirCategViab(oCategoriaViab)
                Else
                    resultado.AddMensagem("Não Foi Possivel excluir a Categoria")
                    resultado.Sucesso = False
                End If
            Else
                resultado.AddMensagem(oValidadePermissao.MensValidacao)
                resultado.Sucesso = False
            End If
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs every check instead of stopping at the first failure, so one call can return several
    ''' messages; an empty code together with an empty description gives two. The percentage must
    ''' lie between 0 and 100 inclusive: 0 and 100 pass, 101 adds the upper-bound message and -1
    ''' adds the lower-bound one.
    ''' </summary>
    Private Function validaDadosCategoriaViabilidade(ByVal oCategoriaViab As CategoriasViabilidadeInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = True

        If String.IsNullOrEmpty(oCategoriaViab.CodCatViab_cviab) Then
            resultado.AddMensagem("Informe o código da categoria de viabilidade.")
            resultado.Sucesso = False
        End If

        If String.IsNullOrEmpty(oCategoriaViab.Desc_cviab) Then
            resultado.AddMensagem("Informe a descrição da categoria de viabilidade.")
            resultado.Sucesso = False
        End If

        If oCategoriaViab.Porc_cviab > 100 Then
            resultado.AddMensagem("O percentual não pode ser maior do que 100%.")
            resultado.Sucesso = False
        End If

        If oCategoriaViab.Porc_cviab < 0 Then
            resultado.AddMensagem("O percentual não pode ser menor do que 0 (zero).")
            resultado.Sucesso = False
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Deletes only the category row and leaves links alone; ExcluirCategoriaViabilidade removes
    ''' the links through ExcluirTodosVinculosDaCategoria before calling this.
    ''' </summary>
    Private Sub ExcluirCategViab(ByVal oCategoriaViab As CategoriasViabilidadeInfo)
        Try
            Using Repos As New CategoriasViabilidade
                With Repos
                    .Delete(oCategoriaViab)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Removes the category's links in four tables: subcategories, composition, movement types and
    ''' products. It matches rows where this category is on the parent side (the CodCatViab_*
    ''' columns). VincDesViab rows that name it as CategVinc_vdv are removed as well. The method
    ''' returns True once all passes finish; a failure surfaces as an exception, not as False.
    ''' </summary>
    Private Function ExcluirTodosVinculosDaCategoria(ByVal strCodigoCategoria As String) As Boolean
        Try
            Dim resultado As Boolean
            Dim repVincCategViab As New VincDesViab
            Dim repCategVincComposicao As New CatViabComposicao
            Dim repCategViabTipoMov As New CatViabTipo
            Dim repCategVincProduto As New CatViabProd

            resultado = False
            ' Pass over the links where this category is the parent.
            ' ConsultarCategoriasViabVinculadas inner-joins on CategVinc_vdv, so only links whose
            ' subcategory still has a category row are listed. Each listed row is re-read by both
            ' keys into an Info object before deletion.
            repVincCategViab = ConsultarCategoriasViabVinculadas(strCodigoCategoria)
            If repVincCategViab.RowCount > 0 Then
                ' Each delete goes through its own repository instance, separate from the one
                ' whose rows this loop walks.
                While Not repVincCategViab.DefaultView.EOF
                    ExcluirVinculoCategViab(RetornarCategViabilidadeVinc(repVincCategViab.DefaultView.Fields("CodCatViab_vdv").Value, repVincCategViab.DefaultView.Fields("CategVinc_vdv").Value))
                    repVincCategViab.DefaultView.MoveNext()
                End While
            End If

            ' Links where this category is the subcategory of another one.
            repVincCategViab = New VincDesViab
            ' Filtering a fresh instance keeps this query apart from the joined one loaded above.
            ' With no join, GetInfoData of the current row is already the full link row to delete.
            repVincCategViab.Where.CategVinc_vdv.Value = strCodigoCategoria
            repVincCategViab.Query.Load("AND")
            If repVincCategViab.RowCount > 0 Then
                While Not repVincCategViab.DefaultView.EOF
                    ExcluirVinculoCategViab(repVincCategViab.GetInfoData)
                    repVincCategViab.DefaultView.MoveNext()
                End While
            End If

            ' Composition links of this category. Like the movement-type and product passes below,
            ' each row is re-fetched by its two-part key (category, linked code) into an Info
            ' object before deletion.
            repCategVincComposicao = ConsultarCategsComposicaoVinc(strCodigoCategoria)
            If repCategVincComposicao.RowCount > 0 Then
                While Not repCategVincComposicao.DefaultView.EOF
                    ExcluirVinculoCategComposicao(RetornarCategoriaComposicaoPorCodigo(repCategVincComposicao.DefaultView.Fields("CodCatViab_cvcomp").Value, repCategVincComposicao.DefaultView.Fields("CodCatComp_cvcomp").Value))
                    repCategVincComposicao.DefaultView.MoveNext()
                End While
            End If

            repCategViabTipoMov = ConsultarCategsTipoMovVinc(strCodigoCategoria)
            If repCategViabTipoMov.RowCount > 0 Then
                While Not repCategViabTipoMov.DefaultView.EOF
                    ExcluirVinculoCategTipoMov(RetornarCategoriaMovimentacaoPorCodigo(repCategViabTipoMov.DefaultView.Fields("CodCatViab_cvt").Value, repCategViabTipoMov.DefaultView.Fields("CatTipoMov_cvt").Value))
                    repCategViabTipoMov.DefaultView.MoveNext()
                End While
            End If

            repCategVincProduto = ConsultarCategsProdutosVinc(strCodigoCategoria)
            If repCategVincProduto.RowCount > 0 Then
                While Not repCategVincProduto.DefaultView.EOF
                    ExcluirVinculoCategProduto(RetornarCategoriaProdutoPorCodigo(repCategVincProduto.DefaultView.Fields("CodCatViab_cvp").Value, repCategVincProduto.DefaultView.Fields("CatProd_cvp").Value))
                    repCategVincProduto.DefaultView.MoveNext()
                End While
            End If
            ' Reached only when every pass completed without an exception; a category with no
            ' links at all also gets True.
            resultado = True

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "VINCULAR/DESVINCULAR SUBCATEGORIAS EM UMA CATEGORIA DE VIABILIDADE"
    ''' <summary>
    ''' Lists a category's subcategory links from the parent's side. The join is on CodCatViab_vdv,
    ''' so Desc_cviab, Custo_cviab, Tipo_cviab and Porc_cviab describe the parent category itself,
    ''' repeated on every link row. ConsultarCategoriasViabVinculadas instead describes each linked
    ''' subcategory.
    ''' </summary>
    Public Function ConsultarCategsViabVinculadas(ByVal CodigoCategoria As String) As CategoriasViabilidade
        Dim repCategoriasViabilidade As New CategoriasViabilidade
        Try
            With repCategoriasViabilidade
                .Query.AddResultColumn("Num_vdv")
                .Query.AddResultColumn("CategVinc_vdv")
                .Query.AddResultColumn("CodCatViab_vdv")
                .Query.AddResultColumn("Desc_cviab")
                .Query.AddResultColumn("Custo_cviab")
                .Query.AddResultColumn("Tipo_cviab")
                .Query.AddResultColumn("Porc_cviab")
                .Joins.Add("VincDesViab", JoinParameter.enumJoinType.innerJOIN)
                .Joins("VincDesViab").CodCatViab_cviab.JoinColumn = "CodCatViab_vdv"
                .Where.CodCatViab_cviab.Value = CodigoCategoria
                .Query.AddOrderBy("CodCatViab_cviab", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategoriasViabilidade

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists a parent category's links with the data of each linked subcategory.
    ''' CategoriasViabilidade is joined under the alias CatViab on CategVinc_vdv, which is why the
    ''' result expressions are qualified with CatViab. The inner join leaves out links whose
    ''' subcategory has no category row.
    ''' </summary>
    Public Function ConsultarCategoriasViabVinculadas(ByVal codigoCategoria As String) As VincDesViab
        Try
            Dim repVincDesvinc As New VincDesViab
            With repVincDesvinc
                .Query.AddResultColumn("Num_vdv")
                .Query.AddResultColumn("CategVinc_vdv")
                .Query.AddResultColumn("CodCatViab_vdv")
                .Query.AddResultExpression("CatViab.Desc_cviab")
                .Query.AddResultExpression("CatViab.Custo_cviab")
                .Query.AddResultExpression("CatViab.Tipo_cviab")
                .Query.AddResultExpression("CatViab.Porc_cviab")
                .Joins.Add("CategoriasViabilidade", "CatViab", JoinParameter.enumJoinType.innerJOIN, False)
                .Joins("CatViab").CategVinc_vdv.JoinColumn = "CodCatViab_cviab"
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "CodCatViab_vdv", SqlDbType.VarChar, WhereParameter.Operand.Igual, codigoCategoria)
                .Query.AddOrderBy("CodCatViab_vdv", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repVincDesvinc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fetches the link of one parent/subcategory pair. GravarVinculoCategoriaViabilidade uses its
    ''' row count to pick insert or update, so the pair acts as the link's key.
    ''' </summary>
    Public Function ConsultarCategVincPorCodigo(ByVal strCodCategoriaPrincipal As String, ByVal strCodCategoriaVinc As String) As VincDesViab
        Try
            Dim repCategViabilidadeVinc As New VincDesViab
            With repCategViabilidadeVinc
                .Where.CategVinc_vdv.Value = strCodCategoriaVinc
                .Where.CodCatViab_vdv.Value = strCodCategoriaPrincipal
                .Query.AddOrderBy("CodCatViab_vdv", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategViabilidadeVinc

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The parent comes first and the subcategory second, in the same order as
    ''' ConsultarCategVincPorCodigo.
    ''' </summary>
    Public Function RetornarCategViabilidadeVinc(strCodCategoriaPrincipal As String, strCodCategoriaVinc As String) As VincDesViabInfo
        Try
            Return ConsultarCategVincPorCodigo(strCodCategoriaPrincipal, strCodCategoriaVinc).GetInfoData

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same flow as GravarCategoriasViabilidade, but without validation or audit stamps. The pair
    ''' CodCatViab_vdv/CategVinc_vdv is looked up, then inserted under Inclusao or altered under
    ''' Alteracao. Sucesso starts True, so when permission is granted the result carries no
    ''' messages.
    ''' </summary>
    Public Function GravarVinculoCategoriaViabilidade(ByVal oCategViabVincInfo As VincDesViabInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim repVincCategViab As New VincDesViab

            resultado.Sucesso = True

            With ConsultarCategVincPorCodigo(oCategViabVincInfo.CodCatViab_vdv, oCategViabVincInfo.CategVinc_vdv)

                If .RowCount = 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Inclusao)

                    If oValidadePermissao.TemPermissao Then
                        InserirVincCategViab(oCategViabVincInfo)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If

                If .RowCount > 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Alteracao)

                    If oValidadePermissao.TemPermissao Then
                        AlterarVincCategViab(oCategViabVincInfo)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If
            End With

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the link directly; the permission check is done by the public caller.
    ''' </summary>
    Private Sub InserirVincCategViab(ByVal oVincCategViabInfo As VincDesViabInfo)
        Try
            Using reposit As New VincDesViab
                With reposit
                    .Insert(oVincCategViabInfo)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Updates the pair's row through its own disposable repository; the permission check is done
    ''' by the public caller.
    ''' </summary>
    Private Sub AlterarVincCategViab(ByVal oVincCategViabInfo As VincDesViabInfo)
        Try
            Using reposit As New VincDesViab
                With reposit
                    .Alter(oVincCategViabInfo)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a single subcategory link after the Exclusao permission check; unlike
    ''' ExcluirCategoriaViabilidade it touches no other table.
    ''' </summary>
    Public Function ExcluirCategoriaViabVinc(ByVal oVincDesViab As VincDesViabInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            resultado.Sucesso = True
            oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Exclusao)

            If oValidadePermissao.TemPermissao Then
                ExcluirVinculoCategViab(oVincDesViab)
            Else
                resultado.AddMensagem(oValidadePermissao.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Used by ExcluirCategoriaViabVinc and by both subcategory passes of
    ''' ExcluirTodosVinculosDaCategoria.
    ''' </summary>
    Private Sub ExcluirVinculoCategViab(ByVal oVincDesViab As VincDesViabInfo)
        Try
            Using Repos As New VincDesViab
                With Repos
                    .Delete(oVincDesViab)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "VINCULAR/DESVINCULAR TIPOS DE MOVIMENTAÇÃO AS CATEGORIAS VIABILIDADE"
    ''' <summary>
    ''' Lists the movement-type categories linked to a viability category. Each row carries the
    ''' description from CategoriasDeTipoDeMovimentacao, matched on Codigo_cger, and a constant
    ''' Origem of 'M', the same tag the union in ConsultarTodosVinculosCategoria gives this table.
    ''' The inner join leaves out links whose movement-type category has no row there.
    ''' </summary>
    Public Function ConsultarCategsTipoMovVinc(ByVal CodigoCategoria As String) As CatViabTipo
        Try
            Dim repCatViabTipo As New CatViabTipo
            With repCatViabTipo
                .Query.AddResultColumn("CodCatViab_cvt")
                .Query.AddResultColumn("CatTipoMov_cvt")
                .Query.AddResultColumn("Porc_cvt")
                .Query.AddResultColumn("Desc_cger")
                .Query.AddResultExpression("'M'", "Origem")
                .Joins.Add("CategoriasDeTipoDeMovimentacao", JoinParameter.enumJoinType.innerJOIN)
                .Joins("CategoriasDeTipoDeMovimentacao").CatTipoMov_cvt.JoinColumn = "Codigo_cger"
                .Where.CodCatViab_cvt.Value = CodigoCategoria
                .Query.AddOrderBy("CodCatViab_cvt", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCatViabTipo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the link of one (category, movement type) pair; GravarVinculoCategoriaMovimentacao
    ''' uses its row count to pick insert or update.
    ''' </summary>
    Public Function ConsultarCategoriaMovimentacaoPorCodigo(ByVal strCodigoCategoria As String, ByVal strCodigoVinculo As String) As CatViabTipo
        Try
            Dim repCategViabTipoMov As New CatViabTipo
            With repCategViabTipoMov
                .Where.CodCatViab_cvt.Value = strCodigoCategoria
                .Where.CatTipoMov_cvt.Value = strCodigoVinculo
                .Query.AddOrderBy("CatTipoMov_cvt", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategViabTipoMov

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns that pair lookup's current row as CatViabTipoInfo; the movement-type pass of
    ''' ExcluirTodosVinculosDaCategoria deletes through it.
    ''' </summary>
    Public Function RetornarCategoriaMovimentacaoPorCodigo(ByVal strCodigoCategoria As String, ByVal strcodigoVinculo As String) As CatViabTipoInfo
        Try
            Return ConsultarCategoriaMovimentacaoPorCodigo(strCodigoCategoria, strcodigoVinculo).GetInfoData

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Insert-or-alter for a movement-type link keyed on CodCatViab_cvt and CatTipoMov_cvt, with
    ''' the same permission branching as GravarVinculoCategoriaViabilidade. There is no validation
    ''' step, so Porc_cvt is stored as given.
    ''' </summary>
    Public Function GravarVinculoCategoriaMovimentacao(ByVal oCategMovVinc As CatViabTipoInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim repCategMov As New CatViabTipo

            resultado.Sucesso = True

            With ConsultarCategoriaMovimentacaoPorCodigo(oCategMovVinc.CodCatViab_cvt, oCategMovVinc.CatTipoMov_cvt)

                If .RowCount = 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Inclusao)

                    If oValidadePermissao.TemPermissao Then
                        InserirVinculoCategMovimentacao(oCategMovVinc)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If

                If .RowCount > 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Alteracao)

                    If oValidadePermissao.TemPermissao Then
                        AlterarVinculoCategMovimentacao(oCategMovVinc)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If
            End With

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Plain insert through a disposable repository; the caller owns the permission check.
    ''' </summary>
    Private Sub InserirVinculoCategMovimentacao(ByVal oCategMovVinc As CatViabTipoInfo)
        Try
            Using reposit As New CatViabTipo
                With reposit
                    .Insert(oCategMovVinc)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Plain update of the pair's row; the caller owns the permission check.
    ''' </summary>
    Private Sub AlterarVinculoCategMovimentacao(ByVal oCategMovVinc As CatViabTipoInfo)
        Try
            Using reposit As New CatViabTipo
                With reposit
                    .Alter(oCategMovVinc)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one movement-type link after the Exclusao check, leaving the categories on both
    ''' sides untouched.
    ''' </summary>
    Public Function ExcluirCategoriaTipoMovVinc(ByVal oCatTipoVinc As CatViabTipoInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            resultado.Sucesso = True
            oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Exclusao)

            If oValidadePermissao.TemPermissao Then
                ExcluirVinculoCategTipoMov(oCatTipoVinc)
            Else
                resultado.AddMensagem(oValidadePermissao.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Also called for each movement-type link of a category being deleted by
    ''' ExcluirTodosVinculosDaCategoria.
    ''' </summary>
    Private Sub ExcluirVinculoCategTipoMov(ByVal oCatTipoVinc As CatViabTipoInfo)
        Try
            Using Repos As New CatViabTipo
                With Repos
                    .Delete(oCatTipoVinc)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "VINCULAR/DESVINCULAR CATEGORIAS DE COMPOSIÇÃO DE INADIMPLÊNCIA"

    ''' <summary>
    ''' Lists the composition categories linked to a viability category, with descriptions from
    ''' CategoriasDeComposicao. Porc_cvcomp is selected twice, the second time under the alias
    ''' Porc_cvcompset, so callers can read it under either name. Rows are tagged 'C' in Origem.
    ''' </summary>
    Public Function ConsultarCategsComposicaoVinc(ByVal CodigoCategoria As String) As CatViabComposicao
        Dim CatViabComposicao As New CatViabComposicao
        Try
            With CatViabComposicao
                .Query.AddResultColumn("CodCatViab_cvcomp")
                .Query.AddResultColumn("CodCatComp_cvcomp")
                .Query.AddResultColumn("Desc_cger")
                .Query.AddResultColumn("Porc_cvcomp")
                .Query.AddResultExpression("Porc_cvcomp", "Porc_cvcompset")
                .Query.AddResultExpression("'C'", "Origem")
                .Joins.Add("CategoriasDeComposicao", JoinParameter.enumJoinType.innerJOIN)
                .Joins("CategoriasDeComposicao").CodCatComp_cvcomp.JoinColumn = "Codigo_cger"
                .Where.CodCatViab_cvcomp.Value = CodigoCategoria
                .Query.AddOrderBy("CodCatViab_cvcomp", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return CatViabComposicao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up one (category, composition category) pair; an empty result makes
    ''' GravarVinculoCategComposicao insert instead of alter.
    ''' </summary>
    Public Function ConsultarCategoriaComposicaoPorCodigo(ByVal strCodigoCategoria As String, ByVal strCodigoVinculo As String) As CatViabComposicao
        Try
            Dim repCategViabComposicao As New CatViabComposicao
            With repCategViabComposicao
                .Where.CodCatViab_cvcomp.Value = strCodigoCategoria
                .Where.CodCatComp_cvcomp.Value = strCodigoVinculo
                .Query.AddOrderBy("CodCatViab_cvcomp", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategViabComposicao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns that pair's current row as an Info object; the composition pass of
    ''' ExcluirTodosVinculosDaCategoria deletes through it.
    ''' </summary>
    Public Function RetornarCategoriaComposicaoPorCodigo(ByVal strCodigoCategoria As String, ByVal strcodigoVinculo As String) As CatViabComposicaoInfo
        Try
            Return ConsultarCategoriaComposicaoPorCodigo(strCodigoCategoria, strcodigoVinculo).GetInfoData

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Insert-or-alter for a composition link keyed on CodCatViab_cvcomp and CodCatComp_cvcomp,
    ''' branching on Inclusao or Alteracao like the other Gravar methods; Porc_cvcomp is not
    ''' range-checked here.
    ''' </summary>
    Public Function GravarVinculoCategComposicao(ByVal oCatViabComposicaoInfo As CatViabComposicaoInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim repCategComposicao As New CatViabComposicao

            resultado.Sucesso = True

            With ConsultarCategoriaComposicaoPorCodigo(oCatViabComposicaoInfo.CodCatViab_cvcomp, oCatViabComposicaoInfo.CodCatComp_cvcomp)

                If .RowCount = 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Inclusao)

                    If oValidadePermissao.TemPermissao Then
                        InserirVinculoCategComposicao(oCatViabComposicaoInfo)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If

                If .RowCount > 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Alteracao)

                    If oValidadePermissao.TemPermissao Then
                        AlterarVinculoCategComposicao(oCatViabComposicaoInfo)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If
            End With
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Plain insert; the permission check happens in GravarVinculoCategComposicao.
    ''' </summary>
    Private Sub InserirVinculoCategComposicao(ByVal oCatViabComposicaoInfo As CatViabComposicaoInfo)
        Try
            Using reposit As New CatViabComposicao
                With reposit
                    .Insert(oCatViabComposicaoInfo)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Plain update; the permission check happens in GravarVinculoCategComposicao.
    ''' </summary>
    Private Sub AlterarVinculoCategComposicao(ByVal oCatViabComposicaoInfo As CatViabComposicaoInfo)
        Try
            Using reposit As New CatViabComposicao
                With reposit
                    .Alter(oCatViabComposicaoInfo)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one composition link after the Exclusao check.
    ''' </summary>
    Public Function ExcluirCategoriaComposicaoVinc(ByVal oCatComposicaoVinc As CatViabComposicaoInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            resultado.Sucesso = True
            oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Exclusao)

            If oValidadePermissao.TemPermissao Then
                ExcluirVinculoCategComposicao(oCatComposicaoVinc)
            Else
                resultado.AddMensagem(oValidadePermissao.MensValidacao)
                resultado.Sucesso = False
            End If
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shared by ExcluirCategoriaComposicaoVinc and the composition pass of
    ''' ExcluirTodosVinculosDaCategoria.
    ''' </summary>
    Private Sub ExcluirVinculoCategComposicao(ByVal oCatComposicaoVinc As CatViabComposicaoInfo)
        Try
            Using Repos As New CatViabComposicao
                With Repos
                    .Delete(oCatComposicaoVinc)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "VINCULAR/DESVINCULAR PRODUTOS AS CATEGORIAS VIABILIDADE"
    ''' <summary>
    ''' Lists the product categories linked to a viability category, with descriptions from
    ''' CategoriasDeProduto and tagged 'P' in Origem like the product branch of the union. The rows
    ''' are ordered by product category code, since the viability code is the same on every row of
    ''' one call.
    ''' </summary>
    Public Function ConsultarCategsProdutosVinc(ByVal CodigoCategoria As String) As CatViabProd
        Try
            Dim repCatViabProduto As New CatViabProd
            With repCatViabProduto
                .Query.AddResultColumn("CodCatViab_cvp")
                .Query.AddResultColumn("CatProd_cvp")
                .Query.AddResultColumn("Porc_cvp")
                .Query.AddResultColumn("Desc_cger")
                .Query.AddResultExpression("'P'", "Origem")
                .Joins.Add("CategoriasDeProduto", JoinParameter.enumJoinType.innerJOIN)
                .Joins("CategoriasDeProduto").CatProd_cvp.JoinColumn = "Codigo_cger"
                .Where.CodCatViab_cvp.Value = CodigoCategoria
                .Query.AddOrderBy("CatProd_cvp", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCatViabProduto

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up one (category, product category) pair; its row count drives the insert-or-alter
    ''' choice in GravarVinculoCategProduto.
    ''' </summary>
    Public Function ConsultarCategoriaProdutoPorCodigo(ByVal strCodigoCategoria As String, ByVal strCodigoVinculo As String) As CatViabProd
        Try
            Dim repCategViabProd As New CatViabProd
            With repCategViabProd
                .Where.CodCatViab_cvp.Value = strCodigoCategoria
                .Where.CatProd_cvp.Value = strCodigoVinculo
                .Query.AddOrderBy("CatProd_cvp", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategViabProd

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns that pair's current row as CatViabProdInfo; the product pass of
    ''' ExcluirTodosVinculosDaCategoria deletes through it.
    ''' </summary>
    Public Function RetornarCategoriaProdutoPorCodigo(ByVal strCodigoCategoria As String, ByVal strCodigoVinculo As String) As CatViabProdInfo
        Try
            Return ConsultarCategoriaProdutoPorCodigo(strCodigoCategoria, strCodigoVinculo).GetInfoData

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Insert-or-alter for a product link keyed on CodCatViab_cvp and CatProd_cvp, with the same
    ''' Inclusao/Alteracao branching and no validation of Porc_cvp.
    ''' </summary>
    Public Function GravarVinculoCategProduto(ByVal oCatViabProdInfo As CatViabProdInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim CategProduto As New CatViabProd

            resultado.Sucesso = True

            With ConsultarCategoriaProdutoPorCodigo(oCatViabProdInfo.CodCatViab_cvp, oCatViabProdInfo.CatProd_cvp)

                If .RowCount = 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Inclusao)

                    If oValidadePermissao.TemPermissao Then
                        InserirVinculoCategProduto(oCatViabProdInfo)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If

                If .RowCount > 0 Then
                    oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Alteracao)

                    If oValidadePermissao.TemPermissao Then
                        AlterarVinculoCategProduto(oCatViabProdInfo)
                    Else
                        resultado.AddMensagem(oValidadePermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If
            End With
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Plain insert; the permission check happens in the public caller.
    ''' </summary>
    Private Sub InserirVinculoCategProduto(ByVal oCatViabProdInfo As CatViabProdInfo)
        Try
            Using reposit As New CatViabProd
                With reposit
                    .Insert(oCatViabProdInfo)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Plain update; the permission check happens in the public caller.
    ''' </summary>
    Private Sub AlterarVinculoCategProduto(ByVal oCatViabProdInfo As CatViabProdInfo)
        Try
            Using reposit As New CatViabProd
                With reposit
                    .Alter(oCatViabProdInfo)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one product link after the Exclusao check.
    ''' </summary>
    Public Function ExcluirCategoriaProdutoVinc(ByVal oCatProdutoVinc As CatViabProdInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oValidadePermissao As New ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            resultado.Sucesso = True
            oValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Exclusao)

            If oValidadePermissao.TemPermissao Then
                ExcluirVinculoCategProduto(oCatProdutoVinc)
            Else
                resultado.AddMensagem(oValidadePermissao.MensValidacao)
                resultado.Sucesso = False
            End If
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shared by ExcluirCategoriaProdutoVinc and the product pass of
    ''' ExcluirTodosVinculosDaCategoria.
    ''' </summary>
    Private Sub ExcluirVinculoCategProduto(ByVal oCatProdutoVinc As CatViabProdInfo)
        Try
            Using Repos As New CatViabProd
                With Repos
                    .Delete(oCatProdutoVinc)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "CONSULTAS E GRAVAÇÃO DE CATEGORIAS DE SET"
    'Função para consultar as categorias do Set de viabilidade
    Public Function ConsultarCategoriasSet() As CategSet
        ' Applies no filter, so rows of every scenario come back, ordered by Num_CatSet.
        Try
            Dim repCategSet As New CategSet
            With repCategSet
                .Query.AddOrderBy("Num_CatSet", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategSet

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Num_CatSet is the set-level category number, the value that RetornaCodigoCategoriaNoCenario
    ''' derives from a category code; this lookup returns the row that holds it.
    ''' </summary>
    Public Function ConsultarCategoriaSetPorCodigo(ByVal codigoCategoria As Integer) As CategSet
        Try
            Dim repCategSet As New CategSet
            With repCategSet
                .Where.Num_CatSet.Value = codigoCategoria
                .Query.AddOrderBy("Num_CatSet", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategSet

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns that lookup's current row as CategSetInfo; BuscaDescricaoCategSet reads
    ''' CodCatViab_CatSet from it.
    ''' </summary>
    Public Function RetornarCategoriaSetPorCodigo(ByVal codigoCategoria As Integer) As CategSetInfo
        Try
            Return ConsultarCategoriaSetPorCodigo(codigoCategoria).GetInfoData

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Função que consulta um categoria no cenário.
    Public Function ConsultarCategoriasPorSet(numSet As Integer, numEmpresa As Integer, numEmpreendimento As String, numControleEmpreendimento As String, Optional ByVal codCategViab As String = "", Optional ByVal catPermuta As Integer = -1,
        Optional ByVal tipoCateg As EnTipoCagetoriasViab = EnTipoCagetoriasViab.Todas) As CategSet
        ' A scenario is identified by four values together, the set number, company, venture and
        ' venture control, and all four are always filtered. The optional filters are skipped at
        ' their defaults: an empty codCategViab, catPermuta = -1 and tipoCateg = Todas. For
        ' example, catPermuta = 0 adds CalcPerm_CatSet = 0, while -1 leaves that column
        ' unfiltered.
        Try
            Dim repCategSet As New CategSet
            With repCategSet
                .Where.NumSet_CatSet.Value = numSet
                .Where.Emp_CatSet.Value = numEmpresa
                .Where.CodEmpree_Set.Value = numEmpreendimento
                .Where.NumContEmpree_CatSet.Value = numControleEmpreendimento
                ' The type is stored on the category table, so filtering by it needs the inner
                ' join on CodCatViab_CatSet; set rows whose category code has no category row are
                ' then dropped too.
                If tipoCateg <> EnTipoCagetoriasViab.Todas Then
                    .Joins.Add("CategoriasViabilidade", JoinParameter.enumJoinType.innerJOIN)
                    .Joins("CategoriasViabilidade").CodCatViab_CatSet.JoinColumn = "CodCatViab_cviab"
                    .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "Tipo_cviab", SqlDbType.Int, WhereParameter.Operand.Igual, tipoCateg)
                End If
                If codCategViab <> "" Then .Where.CodCatViab_CatSet.Value = codCategViab
                If catPermuta > -1 Then .Where.CalcPerm_CatSet.Value = catPermuta
                .Query.AddOrderBy("Num_CatSet", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return repCategSet

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Reports whether a category is referenced in one scenario and, through the ByRef arguments,
    ''' where. The code is mapped to its Num_CatSet, and the scenario settings, units, financing
    ''' stages, securitization stages and tax categories are then checked in that order; the first
    ''' match sets mensagem and intUso and returns True. intUso codes: 0/1 unit expense/revenue, 2-5
    ''' financing revenue, payment, interest and TAC, 6/7 securitization and its TAC, 8 tax, 9-13
    ''' scenario settings. Without a match, both ByRef arguments keep the values passed in.
    ''' </summary>
    Public Function VerificaCategoriaEmUso(numSet As Integer, numEmpresa As Integer, numEmpreendimento As String, numControleEmpreendimento As String, codCatViab As String, Optional ByRef mensagem As String = "", Optional ByRef intUso As Integer = -1) As Boolean
        Try
            Dim numCategoria As Integer
            Dim repFinEtapas As New FinanciamentoEtapa
            Dim repSecEtapas As New SecuritizacaoEtapa
            Dim repUnidadesEmpreend As New UnidadeEmpreend
            Dim repTributacaoCatSet As New CategSetTributacao
            Dim repTributacaoSet As New TributacaoViabilidade
            Dim repCategSet As New CategSet
            Dim repSetViabilidade As New SetViabilidade
            Dim entSetViabilidade As New SetViabilidadeInfo
            Dim GerCenarioViabilidade As New GerCenarioViabilidade
            Dim gerTributacoesviabilidade As New GerTributacaoViabilidade

            numCategoria = RetornaCodigoCategoriaNoCenario(numSet, numEmpresa, numEmpreendimento, numControleEmpreendimento, codCatViab)
            ' 0 is the value RetornaCodigoCategoriaNoCenario returns when the code has no set row
            ' in this scenario, so the category cannot be in use there.
            If numCategoria = 0 Then
                Return False
            End If

            'Validação pra verificar se a categoria é de permuta financeira , despesa inadimplencia, receita inadimplencia, permuta fisica ou adm da permuta
            repSetViabilidade = GerCenarioViabilidade.ConsultaCenarioViabilidade(numEmpresa, numEmpreendimento, numControleEmpreendimento, numSet)
            ' When the scenario is not found, the method returns False before any other check.
            ' Each setting column may be null, so the null test guards each comparison.
            If repSetViabilidade.RowCount > 0 Then
                entSetViabilidade = repSetViabilidade.GetInfoData
                If Not entSetViabilidade.IsColumnNull("CategPermuta_Set") Then
                    If entSetViabilidade.CategPermuta_Set = numCategoria Then
                        mensagem = "Categoria de permuta financeira"
                        intUso = 9
                        Return True
                    End If
                End If
                If Not entSetViabilidade.IsColumnNull("CategDespInad_Set") Then
                    If entSetViabilidade.CategDespInad_Set = numCategoria Then
                        mensagem = "Categoria de despesa da configuração de inadimplência"
                        intUso = 11
                        Return True
                    End If
                End If
                If Not entSetViabilidade.IsColumnNull("CategRecInad_Set") Then
                    If entSetViabilidade.CategRecInad_Set = numCategoria Then
                        mensagem = "Categoria de receita da configuração de inadimplência"
                        intUso = 12
                        Return True
                    End If
                End If
                If Not entSetViabilidade.IsColumnNull("CategPerFisica_Set") Then
                    If entSetViabilidade.CategPerFisica_Set = numCategoria Then
                        mensagem = "Categoria de permuta física"
                        intUso = 10
                        Return True
                    End If
                End If
                If Not entSetViabilidade.IsColumnNull("CategAdmPerFisica_Set") Then
                    If entSetViabilidade.CategAdmPerFisica_Set = numCategoria Then
                        mensagem = "Categoria de administração de permuta física"
                        intUso = 13
                        Return True
                    End If
                End If
            Else
                Return False
            End If

            'Validações para verificar se a categoria é utilizada para as receitas ou despesas de uma unidade
            repUnidadesEmpreend = GerCenarioViabilidade.ConsultaUnidadesSet(numSet, numEmpresa, numEmpreendimento, numControleEmpreendimento, "", 0, EnTipoUnidadeEmpreend.Todas)
            ' The empty filters ("", 0, Todas) ask for all units of the scenario. The loop moves
            ' the repository cursor row by row, testing for null through GetInfoData of the
            ' current row before comparing the typed property, and appends the matching unit's
            ' CodTipoUnid_UnE to the message.
            If repUnidadesEmpreend.RowCount > 0 Then
                For i = 1 To repUnidadesEmpreend.RowCount
                    If Not repUnidadesEmpreend.GetInfoData.IsColumnNull("NumCatSetD_UnE") Then
                        If numCategoria = repUnidadesEmpreend.NumCatSetD_UnE Then
                            mensagem = "Categoria de despesa da unidade" & repUnidadesEmpreend.CodTipoUnid_UnE
                            intUso = 0
                            Return True
                        End If
                    End If
                    If Not repUnidadesEmpreend.GetInfoData.IsColumnNull("NumCatSetR_UnE") Then
                        If numCategoria = repUnidadesEmpreend.NumCatSetR_UnE Then
                            mensagem = "Categoria de receita da unidade" & repUnidadesEmpreend.CodTipoUnid_UnE
                            intUso = 1
                            Return True
                        End If
                    End If
                    repUnidadesEmpreend.MoveNext()
                Next
            End If

            'Validações para verificar se a categoria é utilizada para as etapas de financiamento do cenário 
            repFinEtapas = GerCenarioViabilidade.ConsultaFinanciamentoSet(numEmpresa, numEmpreendimento, numControleEmpreendimento, numSet)
            ' Each financing stage has four category columns, checked in the order revenue,
            ' payment, interest, TAC. When one stage uses the category in two of them, only the
            ' first is reported; for example, revenue and interest both matching gives intUso 2.
            If repFinEtapas.RowCount > 0 Then
                For i = 1 To repFinEtapas.RowCount
                    If Not repFinEtapas.GetInfoData.IsColumnNull("NumCatFin_FinEt") Then
                        If numCategoria = repFinEtapas.NumCatFin_FinEt Then
                            mensagem = "Categoria de receita de um financiamento"
                            intUso = 2
                            Return True
                        End If
                    End If
                    If Not repFinEtapas.GetInfoData.IsColumnNull("NumCatFinPgto_FinEt") Then
                        If numCategoria = repFinEtapas.NumCatFinPgto_FinEt Then
                            mensagem = "Categoria de pagamento de um financiamento"
                            intUso = 3
                            Return True
                        End If
                    End If
                    If Not repFinEtapas.GetInfoData.IsColumnNull("NumCatJuros_FinEt") Then
                        If numCategoria = repFinEtapas.NumCatJuros_FinEt Then
                            mensagem = "Categoria de juros de um financiamento"
                            intUso = 4
                            Return True
                        End If
                    End If
                    If Not repFinEtapas.GetInfoData.IsColumnNull("NumCatTAC_FinEt") Then
                        If numCategoria = repFinEtapas.NumCatTAC_FinEt Then
                            mensagem = "Categoria de TAC de um financiamento"
                            intUso = 5
                            Return True
                        End If
                    End If
                    repFinEtapas.MoveNext()
                Next
            End If

            'Validações para verificar se a categoria é utilizada para as etapas de securitização do cenário
            repSecEtapas = GerCenarioViabilidade.ConsultaSecuritizacaoSet(numEmpresa, numEmpreendimento, numControleEmpreendimento, numSet)
            ' Same scan over securitization stages, with the main category checked before the TAC
            ' category.
            If repSecEtapas.RowCount > 0 Then
                For j = 1 To repSecEtapas.RowCount
                    If Not repSecEtapas.GetInfoData.IsColumnNull("NumCat_SecEt") Then
                        If numCategoria = repSecEtapas.NumCat_SecEt Then
                            mensagem = "Categoria de securitização"
                            intUso = 6
                            Return True
                        End If
                    End If
                    If Not repSecEtapas.GetInfoData.IsColumnNull("NumCatTAC_SecEt") Then
                        If numCategoria = repSecEtapas.NumCatTAC_SecEt Then
                            mensagem = "Categoria de TAC de uma securitização"
                            intUso = 7
                            Return True
                        End If
                    End If
                    repSecEtapas.MoveNext()
                Next
            End If
            'Validação para verificar se o tipo de tributação utilizado no cenário possui a categoria em uso
            repTributacaoSet = gerTributacoesviabilidade.BuscaTributacaoSet(numSet, numEmpresa, numEmpreendimento, numControleEmpreendimento)
            ' Only the tax type of the scenario tax row under the cursor, CodTipoTrib_tribviab, is
            ' used to fetch the set's tax categories. If this last check finds nothing, execution
            ' reaches End Function and the Boolean result is the default False.
            If repTributacaoSet.RowCount > 0 Then
                repTributacaoCatSet = gerTributacoesviabilidade.ConsultarCategSetTributacaoPorSet(repTributacaoSet.CodTipoTrib_tribviab, numSet, numEmpresa, numEmpreendimento, numControleEmpreendimento, False)
                If repTributacaoCatSet.RowCount > 0 Then
                    For k = 1 To repTributacaoCatSet.RowCount
                        If Not repTributacaoCatSet.GetInfoData.IsColumnNull("NumCatSet_catImp") Then
                            If numCategoria = repTributacaoCatSet.NumCatSet_catImp Then
                                mensagem = "Categoria de imposto do regime de tributação do cenário"
                                intUso = 8
                                Return True
                            End If
                        End If
                        repTributacaoCatSet.MoveNext()
                    Next
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Resolves a set-level number to a description in two steps: Num_CatSet gives
    ''' CodCatViab_CatSet on the CategSet row, and that code gives Desc_cviab on the category row.
    ''' Each step reads the current row of a fresh lookup.
    ''' </summary>
    Public Function BuscaDescricaoCategSet(codigoCategoria As Integer) As String
        Try
            Dim encCategSet As New CategSetInfo
            Dim encCategViab As New CategoriasViabilidadeInfo
            encCategSet = RetornarCategoriaSetPorCodigo(codigoCategoria)
            encCategViab = RetornarCategoriaViabilidadePorCodigo(encCategSet.CodCatViab_CatSet)
            Return encCategViab.Desc_cviab

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies every row of an already loaded CategSet into a list of Info objects, and an empty
    ''' repository yields an empty list. The cursor is rewound first, so the list starts at row one
    ''' even if the caller already moved through the repository; afterwards the cursor is past the
    ''' last row.
    ''' </summary>
    Public Function RetornaListaCategSet(ByVal repCategSet As CategSet) As List(Of CategSetInfo)
        Try
            Dim listaCategSet As New List(Of CategSetInfo)
            If repCategSet.RowCount > 0 Then
                repCategSet.DefaultView.MoveFirst()
                For i = 1 To repCategSet.RowCount
                    ' GetInfoData reads the row under the cursor, so MoveNext must follow each Add
                    ' or the same row would be added RowCount times.
                    listaCategSet.Add(repCategSet.GetInfoData)
                    repCategSet.MoveNext()
                Next
            End If
            Return listaCategSet

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Projects the rows of a CategSet to their Num_CatSet numbers in row order; since it goes
    ''' through RetornaListaCategSet, it also rewinds and advances the given repository.
    ''' </summary>
    Public Function RetornaListaCodigosCategSet(ByVal repCategSet As CategSet) As List(Of Integer)
        Try
            Dim listaCodigosCategSet As New List(Of Integer)
            Dim listaCategSet As New List(Of CategSetInfo)
            listaCategSet = RetornaListaCategSet(repCategSet)
            If listaCategSet.Count > 0 Then
                For Each cat As CategSetInfo In listaCategSet
                    listaCodigosCategSet.Add(cat.Num_CatSet)
                Next
            End If
            Return listaCodigosCategSet

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps a category code to its Num_CatSet within one scenario, using the row under the cursor
    ''' after loading. catPermuta and tipoCateg keep their defaults, so they add no filter. A result
    ''' of 0 means the code is not in the scenario, which VerificaCategoriaEmUso treats as not in
    ''' use.
    ''' </summary>
    Public Function RetornaCodigoCategoriaNoCenario(numSet As Integer, numEmpresa As Integer, numEmpreendimento As String, numControleEmpreendimento As String, codCatViab As String) As Integer
        Try
            Dim encCategSet As New CategSet
            encCategSet = ConsultarCategoriasPorSet(numSet, numEmpresa, numEmpreendimento, numControleEmpreendimento, codCatViab)
            If encCategSet.RowCount > 0 Then
                Return encCategSet.Num_CatSet
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
