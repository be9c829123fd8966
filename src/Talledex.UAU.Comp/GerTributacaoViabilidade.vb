' Maintains tax-regime settings on two levels: a global regime configuration (ConfigTributacao)
' with its per-tax category rows (ConfigCategTributacao), and a per-viability-set regime
' (TributacaoViabilidade) with its own tax rows (CategSetTributacao). Query methods build a
' repository entity, set where values, joins and ordering, call Load and return the loaded entity
' or its GetInfoData. Save methods validate first and open the thread's transaction. They then
' insert or update depending on whether a row with the same key already exists, checking the
' matching permission, and save the child tax list. They commit only while ResultadoExecucao still
' reports success. Deletes check Exclusao permission and remove the tax rows before the parent
' row.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio
Imports System.Text

''' <summary>
''' ComClass exposes the public members of this class to COM clients, so changing a public signature
''' also changes what those callers see.
''' </summary>
<ComClass()>
Public Class GerTributacaoViabilidade

#Region "Configurações Tributação"

    ''' <summary>
    ''' Loads every ConfigTributacao row, ordered by regime code, into one entity. The two flags
    ''' only add to the query: blnComNomes adds a labelled name column, and blnLoad adds an extra
    ''' condition. With neither flag set, the query is a plain ordered load.
    ''' </summary>
    Public Function ConsultarConfigsTributacao(Optional ByVal blnLoad As Boolean = False, Optional ByVal blnComNomes As Boolean = False) As ConfigTributacao

        Try

            Dim oConfigTribut As New Talledex.UAU.Repositorio.ConfigTributacao
            Dim query As New StringBuilder

            With oConfigTribut

                ' The CASE maps each regime code to a display label in a column named nomes. For
                ' example, code 1 yields '1 - Lucro Presumido'. Because there is no ELSE branch, a
                ' code outside 0 to 3 (say 4) yields NULL in that column rather than an error.
                If blnComNomes Then
                    query.Append("(CASE ")
                    query.Append("        WHEN CodTipoTrib_ctrib = 0 THEN '0 - Lucro Real' ")
                    query.Append("        WHEN CodTipoTrib_ctrib = 1 THEN '1 - Lucro Presumido' ")
                    query.Append("        WHEN CodTipoTrib_ctrib = 2 THEN '2 - Simples Nacional' ")
                    query.Append("        WHEN CodTipoTrib_ctrib = 3 THEN '3 - RET' ")
                    query.Append("END) AS nomes ")

                    .Query.AddResultExpression(query.ToString())
                End If

                ' When blnLoad is True, an AND condition comparing the value "0" with "1" through
                ' the equality operand is appended before Load runs.
                If blnLoad Then
                    .Query.AddWhereParemeter(Conj.AND_, "0", SqlDbType.VarChar, WhereParameter.Operand.Igual, "1")
                End If

                ' Rows come back sorted by regime code, so callers that bind the entity see 0, 1,
                ' 2, 3 in that order.
                .Query.AddOrderBy(ConfigTributacao.ColumnNames.CodTipoTrib_ctrib, WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oConfigTribut

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters on the regime code alone. GravarConfigTributacao uses the RowCount of this result to
    ''' choose between insert and update, so a RowCount of zero is read as "regime not saved yet".
    ''' </summary>
    Public Function ConsultarConfigsTributacaoPorCodigo(ByVal bytCodigo As Byte) As ConfigTributacao

        Dim oConfigTribut As New Talledex.UAU.Repositorio.ConfigTributacao

        With oConfigTribut

            .Where.CodTipoTrib_ctrib.Value = bytCodigo
            .Query.AddOrderBy(ConfigTributacao.ColumnNames.CodTipoTrib_ctrib, WhereParameter.Dir.ASC)
            .Query.Load()

        End With

        Return oConfigTribut

    End Function

    ''' <summary>
    ''' Returns the GetInfoData of the entity loaded for this code. It issues the same query as
    ''' ConsultarConfigsTributacaoPorCodigo, so it sees the same row or none.
    ''' </summary>
    Public Function RetornarConfigTributacaoPorCodigo(ByVal bytCodigo As Byte) As ConfigTributacaoInfo

        Return ConsultarConfigsTributacaoPorCodigo(bytCodigo).GetInfoData()

    End Function

    ''' <summary>
    ''' Saves a regime header and its tax categories as one unit. The sequence is: validate, begin
    ''' transaction, insert or update the header, save the category list, then commit or roll back.
    ''' Validation and permission failures come back as ResultadoExecucao messages with Sucesso
    ''' False. Exceptions roll back and are rethrown.
    ''' </summary>
    Public Function GravarConfigTributacao(ByVal oConfigTributacaoInfo As ConfigTributacaoInfo, ByVal strUsuarioLogado As String, ByVal oCategImposto As CategoriasImpostoTributacao) As ResultadoExecucao

        ' The manager is taken before the Try so the Catch block can roll back with the same
        ' instance that began the transaction.
        Dim tmgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim oConfigTribut As New Talledex.UAU.Repositorio.ConfigTributacao

            ' Validation returns its own ResultadoExecucao, which replaces the fresh one. It also
            ' checks every entry of listaImpostosTributacao, so a bad tax row stops the save
            ' before any transaction is opened or any row is written.
            resultado = ValidaDadosConfigTributacao(oConfigTributacaoInfo, oCategImposto.listaImpostosTributacao)

            If resultado.Sucesso Then

                ' The transaction begins only after validation passes. The existence lookup, the
                ' header write and the category writes therefore all run inside it.
                tmgr.BeginTransaction()

                ' The loaded entity is kept only for its RowCount. Both the insert and the update
                ' go through separate repository instances, so this count still reflects the state
                ' before the write when the second test runs.
                Dim oBusConfConfig As BusinessEntity = ConsultarConfigsTributacaoPorCodigo(oConfigTributacaoInfo.CodTipoTrib_ctrib)

                ' No row for this regime code means an insert, which requires the Inclusao
                ' permission on VBCATEGORIA. Without it, the header is left untouched and the
                ' failure message is recorded.
                If oBusConfConfig.RowCount = 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Inclusao)

                    If validaPermissao.TemPermissao Then
                        ' The audit user and timestamp are set right before the write on both
                        ' paths. Values the caller put in these fields are therefore overwritten.
                        oConfigTributacaoInfo.UsrAlt_ctrib = strUsuarioLogado
                        oConfigTributacaoInfo.DataAlt_ctrib = Date.Now
                        InserirConfigTributacao(oConfigTributacaoInfo)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If

                ' An existing row means an update, which requires the Alteracao permission
                ' instead. Since the count was read once, at most one of these two branches runs
                ' for a given call.
                If oBusConfConfig.RowCount > 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Alteracao)

                    If validaPermissao.TemPermissao Then
                        oConfigTributacaoInfo.UsrAlt_ctrib = strUsuarioLogado
                        oConfigTributacaoInfo.DataAlt_ctrib = Date.Now
                        AlterarConfigTributacao(oConfigTributacaoInfo)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If


                ' The category list is written only after the header save succeeded. A permission
                ' failure on the header therefore skips all category writes.
                If resultado.Sucesso Then

                    ' GravarListaImpostos receives resultado by reference. Any category failure,
                    ' including an empty list, turns Sucesso to False here and leads to the
                    ' rollback below.
                    If Not oCategImposto Is Nothing Then
                        GravarListaImpostos(oCategImposto.listaImpostosTributacao, strUsuarioLogado, resultado)
                    End If

                End If


                ' A single Sucesso flag decides commit or rollback for the header and every
                ' category together. A failure in one category undoes the header insert or update
                ' as well.
                If resultado.Sucesso Then
                    tmgr.CommitTransaction()

                Else
                    tmgr.RollbackTransaction()

                End If
            End If

            Return resultado

        Catch ex As Exception
            ' Any exception from validation, lookup or writes rolls back the transaction before
            ' being rethrown to the caller.
            tmgr.RollbackTransaction()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Inserts through a short-lived repository instance that the Using block disposes. The entity
    ''' loaded by the caller for the existence check is not touched.
    ''' </summary>
    Private Sub InserirConfigTributacao(ByVal oConfigTributacaoInfo As ConfigTributacaoInfo)

        Try

            Using oConfigTribut As New Talledex.UAU.Repositorio.ConfigTributacao

                oConfigTribut.Insert(oConfigTributacaoInfo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Updates through its own disposable repository instance, the counterpart of
    ''' InserirConfigTributacao for the RowCount &gt; 0 branch.
    ''' </summary>
    Private Sub AlterarConfigTributacao(ByVal oConfigTributacaoInfo As ConfigTributacaoInfo)

        Try

            Using oConfigTribut As New Talledex.UAU.Repositorio.ConfigTributacao

                oConfigTribut.Alter(oConfigTributacaoInfo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Deletes a regime configuration and its tax categories. A regime still referenced by any
    ''' viability set cannot be deleted. The category deletions and the header deletion share one
    ''' transaction, and the Exclusao permission on VBCATEGORIA is required.
    ''' </summary>
    Public Function ExcluirTipoTributacao(ByVal oConfigTributacao As ConfigTributacaoInfo, ByVal strUsuarioLogado As String, ByVal oCategImposto As CategoriasImpostoTributacao) As ResultadoExecucao

        Dim tmgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim oTribViabilidade As New Talledex.UAU.Repositorio.TributacaoViabilidade

            resultado.Sucesso = True

            ' The usage check runs before the permission check and before any transaction. A
            ' regime referenced by a set (RowCount > 0) returns at once with the fixed message,
            ' and nothing is opened or rolled back.
            If BuscaRegimePorTributacao(oConfigTributacao.CodTipoTrib_ctrib).RowCount > 0 Then
                resultado.AddMensagem("Não é possível excluir este regime de tributação, pois o mesmo está sendo utilizado em algum cenário de viabilidade")
                resultado.Sucesso = False
                Return resultado
            End If

            ' Permission is checked once here. ExcluirCategImposto then checks the same Exclusao
            ' permission again for each category inside the loop.
            validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Exclusao)

            If validaPermissao.TemPermissao Then

                ' The transaction covers both the category deletions and the header deletion. A
                ' failure reported by the category step rolls back any categories already deleted.
                tmgr.BeginTransaction()

                'primeiro excluir os impostos
                resultado = ExcluirListaImpostos(oCategImposto, strUsuarioLogado)

                ' The header row is deleted and committed only when the category step reports
                ' success. Otherwise the rollback keeps the regime and all its categories.
                If resultado.Sucesso Then
                    'agora excluir o tipo de tributação
                    ExcluirConfigTribInfo(oConfigTributacao)
                    tmgr.CommitTransaction()
                Else
                    tmgr.RollbackTransaction()
                End If

            Else
                resultado.AddMensagem(validaPermissao.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            tmgr.RollbackTransaction()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the header row through a separate disposable repository instance. It is called only
    ''' from inside the transaction opened by ExcluirTipoTributacao.
    ''' </summary>
    Private Sub ExcluirConfigTribInfo(ByVal oConfigTributacao As ConfigTributacaoInfo)

        Try

            Using oConfigTribut As New Talledex.UAU.Repositorio.ConfigTributacao

                oConfigTribut.Delete(oConfigTributacao)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Categorias Tributação"

    ''' <summary>
    ''' Loads every category configuration row for all regimes, sorted by category code. There is no
    ''' filter and no join.
    ''' </summary>
    Public Function ConsultarCategTributacao() As ConfigCategTributacao

        Dim oCategTribut As New Talledex.UAU.Repositorio.ConfigCategTributacao

        With oCategTribut

            .Query.AddOrderBy(ConfigCategTributacao.ColumnNames.CodCatViab_cctrib, WhereParameter.Dir.ASC)
            .Query.Load()

        End With

        Return oCategTribut

    End Function

    ''' <summary>
    ''' Loads the tax categories of one regime together with the descriptions of their category and
    ''' due type. blnUsarAlias switches to a fixed set of aliased column names, and blnLoad adds the
    ''' same extra condition as in ConsultarConfigsTributacao.
    ''' </summary>
    Public Function ConsultarCategImpostoPorTipoTributacao(ByVal bytCodigo As Byte, Optional ByVal blnUsarAlias As Boolean = False, Optional ByVal blnLoad As Boolean = False) As ConfigCategTributacao

        Try

            Dim oCategTribut As New Talledex.UAU.Repositorio.ConfigCategTributacao

            With oCategTribut

                ' Aliased mode returns ten named columns. The names are the same ten that
                ' ConsultarCategSetTributacaoPorSet returns in its aliased mode, so a consumer can
                ' read regime-level and set-level rows with one column layout.
                If blnUsarAlias Then
                    .Query.AddResultColumn(ConfigCategTributacao.ColumnNames.CodTipoTrib_cctrib, "TipoTributacao")
                    .Query.AddResultColumn(ConfigCategTributacao.ColumnNames.TipoImposto_cctrib, "TipoImposto")
                    .Query.AddResultColumn(ConfigCategTributacao.ColumnNames.AliqImposto_cctrib, "AliqImposto")
                    .Query.AddResultColumn(ConfigCategTributacao.ColumnNames.CodCatViab_cctrib, "CodigoCateg")
                    .Query.AddResultColumn(ConfigCategTributacao.ColumnNames.CodigoTv_cctrib, "CodigoTv")
                    .Query.AddResultColumn(ConfigCategTributacao.ColumnNames.DataAlt_cctrib, "DataAlt")
                    .Query.AddResultColumn(ConfigCategTributacao.ColumnNames.UsrAlt_cctrib, "UsrAlt")
                    .Query.AddResultColumn("Descr_tv", "Desc_Tv")
                    .Query.AddResultColumn("Desc_cviab", "Desc_Categ")
                    ' Regime-level rows have no set category, so a constant 0 fills CodigoCategSet
                    ' to keep the layout identical to the set query.
                    .Query.AddResultExpression("0 as CodigoCategSet")
                Else
                    ' Non-aliased mode returns every ConfigCategTributacao column plus the two
                    ' joined descriptions under their own names.
                    .Query.AddResultExpression("ConfigCategTributacao.*")
                    .Query.AddResultColumn("Descr_tv")
                    .Query.AddResultColumn("Desc_cviab")
                End If

                ' Both joins are inner joins. A category row whose category code has no match in
                ' CategoriasViabilidade, or whose CodigoTv has no match in TipoVenc, is left out
                ' of the result.
                .Joins.Add("CategoriasViabilidade", JoinParameter.enumJoinType.Inner)
                .Joins("CategoriasViabilidade").CodCatViab_cctrib.JoinColumn = CategoriasViabilidade.ColumnNames.CodCatViab_cviab

                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.Inner)
                .Joins("TipoVenc").CodigoTv_cctrib.JoinColumn = TipoVenc.ColumnNames.Cod_tv

                If blnLoad Then
                    .Query.AddWhereParemeter(Conj.AND_, "0", SqlDbType.VarChar, WhereParameter.Operand.Igual, "1")
                End If

                ' The regime filter is applied after the joins. Results are then sorted by tax
                ' type, so the rows come back in tax-type order.
                .Where.CodTipoTrib_cctrib.Value = bytCodigo

                .Query.AddOrderBy(ConfigCategTributacao.ColumnNames.TipoImposto_cctrib, WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oCategTribut

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Looks up one category row by the pair (tax type, regime code). GravarCategTributacao uses
    ''' its RowCount to decide between insert and update for that pair.
    ''' </summary>
    Public Function ConsultarCategTributacaoPorCodigo(ByVal bytCodigoImposto As Byte, ByVal bytCodigoTributacao As Byte) As ConfigCategTributacao

        Dim oCategTribut As New Talledex.UAU.Repositorio.ConfigCategTributacao

        With oCategTribut

            .Where.TipoImposto_cctrib.Value = bytCodigoImposto
            .Where.CodTipoTrib_cctrib.Value = bytCodigoTributacao
            .Query.AddOrderBy(ConfigCategTributacao.ColumnNames.CodCatViab_cctrib, WhereParameter.Dir.ASC)
            .Query.Load()

        End With

        Return oCategTribut

    End Function

    ''' <summary>
    ''' Returns the GetInfoData of the entity loaded for the pair (tax type, regime code).
    ''' </summary>
    Public Function RetornarCategTributacaoPorCodigo(ByVal bytCodigoImposto As Byte, ByVal bytCodigoTributacao As Byte) As ConfigCategTributacaoInfo

        Return ConsultarCategTributacaoPorCodigo(bytCodigoImposto, bytCodigoTributacao).GetInfoData()

    End Function

    ''' <summary>
    ''' Builds, in memory only, the default category rows for a new regime. Rows are added with
    ''' AddNew, and this method makes no Load or save call. Any regime value other than 0 to 3
    ''' returns an entity with no rows added.
    ''' </summary>
    Public Function RetornarCategTribParaNovaTributacao(ByVal intTipoTributacao As Integer, ByVal strUsuarioLogado As String) As ConfigCategTributacao

        Try

            Dim oCategTribut As New Talledex.UAU.Repositorio.ConfigCategTributacao
            Dim oCategTribInfo As New Talledex.UAU.Repositorio.ConfigCategTributacaoInfo

            Select Case intTipoTributacao

                ' Regimes 0 and 1 get five rows whose second constructor argument runs 0, 1, 2, 3
                ' and 4. For example, regime 1 yields (1,0), (1,1) ... (1,4) in the first two
                ' arguments.
                Case 0, 1 'lucro real ou presumido

                    For i = 0 To 4
                        oCategTribut.AddNew(New ConfigCategTributacaoInfo(intTipoTributacao, i, 0, "", "", strUsuarioLogado, Date.Now))
                    Next

                ' Regime 2 gets a single row whose second constructor argument is 5, and regime 3
                ' below gets a single row with 6.
                Case 2 'simples nacional

                    oCategTribut.AddNew(New ConfigCategTributacaoInfo(2, 5, 0, "", "", strUsuarioLogado, Date.Now))

                Case 3 'tipo RET

                    oCategTribut.AddNew(New ConfigCategTributacaoInfo(3, 6, 0, "", "", strUsuarioLogado, Date.Now))

            End Select

            Return oCategTribut

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Validates and saves one category row. It inserts or updates depending on whether the pair
    ''' (tax type, regime code) already exists, and it checks the matching permission on
    ''' VBCATEGORIA. When resultadoAux is passed, a failure is also copied into that parent result.
    ''' </summary>
    Public Function GravarCategTributacao(ByVal oCategTributacaoInfo As ConfigCategTributacaoInfo, ByVal strUsuarioLogado As String, Optional ByRef resultadoAux As ResultadoExecucao = Nothing) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim oCategTribut As New Talledex.UAU.Repositorio.ConfigCategTributacao

            ' Validation writes into resultado directly. It first sets Sucesso to True, then sets
            ' it to False with one message on the first missing field.
            ValidaDadosCategTributacao(oCategTributacaoInfo, resultado)

            If resultado.Sucesso Then

                ' The existence lookup uses the tax type and regime code from the info object
                ' itself, so both must already be filled in before this call.
                Dim oBusConfCategTrib As BusinessEntity = ConsultarCategTributacaoPorCodigo(oCategTributacaoInfo.TipoImposto_cctrib, oCategTributacaoInfo.CodTipoTrib_cctrib)

                If oBusConfCategTrib.RowCount = 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Inclusao)

                    If validaPermissao.TemPermissao Then
                        oCategTributacaoInfo.UsrAlt_cctrib = strUsuarioLogado
                        oCategTributacaoInfo.DataAlt_cctrib = Date.Now
                        InserirCategTributacao(oCategTributacaoInfo)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If


                If oBusConfCategTrib.RowCount > 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Alteracao)

                    If validaPermissao.TemPermissao Then
                        oCategTributacaoInfo.UsrAlt_cctrib = strUsuarioLogado
                        oCategTributacaoInfo.DataAlt_cctrib = Date.Now
                        AlterarCategTributacao(oCategTributacaoInfo)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If

            End If

            'aplica o resultado de erro, caso haja, ao resultado pai, que é tratado na pagina
            If Not IsNothing(resultadoAux) Then
                ' Only failures are copied to resultadoAux: Sucesso becomes False and the message
                ' is appended. A success never sets the parent back to True, so once a list loop
                ' has one failed item the parent stays failed.
                If Not resultado.Sucesso Then
                    resultadoAux.Sucesso = resultado.Sucesso
                    resultadoAux.AddMensagem(resultado.Mensagem)
                End If
            End If


            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Sub InserirCategTributacao(ByVal oCategTributacaoInfo As ConfigCategTributacaoInfo)

        Try

            Using oCategTribut As New Talledex.UAU.Repositorio.ConfigCategTributacao

                oCategTribut.Insert(oCategTributacaoInfo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Saves every category of a regime through GravarCategTributacao, using resultado as the
    ''' shared parent result. It is called only from GravarConfigTributacao, inside the transaction
    ''' that method opened.
    ''' </summary>
    Private Sub GravarListaImpostos(ByVal listaImpostos As List(Of ConfigCategTributacaoInfo), ByVal strUsuarioLogado As String, ByRef resultado As ResultadoExecucao)

        Try

            ' An empty list is treated as a failure with its own message. The caller then rolls
            ' back the header that was just inserted or updated.
            If listaImpostos.Count > 0 Then

                For Each oCategImpost As ConfigCategTributacaoInfo In listaImpostos


                    ' resultado is passed as resultadoAux, so failures accumulate in it. For
                    ' example, if item 2 lacks a CodigoTv, Sucesso turns False with that message,
                    ' and the remaining items are still processed without resetting it.
                    GravarCategTributacao(oCategImpost, strUsuarioLogado, resultado)

                    If Not resultado.Sucesso Then
                        ' A generic message is added only when the failed save left no message at
                        ' all, so specific validation or permission messages are not duplicated.
                        If resultado.Mensagem = String.Empty Then
                            resultado.AddMensagem("Falha ao gravar as informações dos impostos")
                        End If
                    End If

                Next
            Else
                resultado.Sucesso = False
                resultado.AddMensagem("Não foi encontrado os impostos para esse tipo de Tributação. Favor Verificar!")
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Updates one category row through its own disposable repository instance.
    ''' </summary>
    Private Sub AlterarCategTributacao(ByVal oCategTributacaoInfo As ConfigCategTributacaoInfo)

        Try

            Using oCategTribut As New Talledex.UAU.Repositorio.ConfigCategTributacao

                oCategTribut.Alter(oCategTributacaoInfo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Deletes each category in listaImpostosTributacao through ExcluirCategImposto. This method
    ''' opens no transaction, so atomicity depends on the caller, as in ExcluirTipoTributacao.
    ''' </summary>
    Public Function ExcluirListaImpostos(ByVal oCategImpostos As CategoriasImpostoTributacao, ByVal strUsuarioLogado As String) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao

            For Each oCategImposto As ConfigCategTributacaoInfo In oCategImpostos.listaImpostosTributacao
                resultado = ExcluirCategImposto(oCategImposto, strUsuarioLogado)
            Next

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Checks the Exclusao permission on VBCATEGORIA and, if granted, deletes the row. Without the
    ''' permission, it returns Sucesso False with the permission message and nothing is deleted.
    ''' </summary>
    Public Function ExcluirCategImposto(ByVal oCategTributacao As ConfigCategTributacaoInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

            resultado.Sucesso = True

            validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBCATEGORIA", EnumPermissaoUAU.Exclusao)

            If validaPermissao.TemPermissao Then
                ExcluirCategTribInfo(oCategTributacao)
            Else
                resultado.AddMensagem(validaPermissao.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Deletes one category row through its own disposable repository instance.
    ''' </summary>
    Private Sub ExcluirCategTribInfo(ByVal oCategTributacao As ConfigCategTributacaoInfo)

        Try

            Using oCateg As New Talledex.UAU.Repositorio.ConfigCategTributacao

                oCateg.Delete(oCategTributacao)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Tributação de Viabilidade"

    ''' <summary>
    ''' Loads every set-level regime row for all sets, sorted by regime code.
    ''' </summary>
    Public Function ConsultarTributacaoViabilidade() As Talledex.UAU.Repositorio.TributacaoViabilidade

        Dim oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

        With oTribViab

            .Query.AddOrderBy(Repositorio.TributacaoViabilidade.ColumnNames.CodTipoTrib_tribviab, WhereParameter.Dir.ASC)
            .Query.Load()

        End With

        Return oTribViab

    End Function

    ''' <summary>
    ''' A set-level regime row is identified by five values: regime code, set number, company,
    ''' project code and project control number. All five are used as filters here, and
    ''' GravarTritucacaoViabilidade uses the resulting RowCount for its insert-or-update choice.
    ''' </summary>
    Public Function ConsultarTributacaoViabilidadePorCodigo(ByVal codigoTributacao As Byte, ByVal numSet As Integer, ByVal numEmpresa As Integer, ByVal numEmpreendimento As String, ByVal numControleEmpreendimento As String) As Talledex.UAU.Repositorio.TributacaoViabilidade

        Dim oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

        With oTribViab

            .Where.CodTipoTrib_tribviab.Value = codigoTributacao
            .Where.NumSet_tribviab.Value = numSet
            .Where.EmpSet_tribviab.Value = numEmpresa
            .Where.CodEmpreeSet_tribviab.Value = numEmpreendimento
            .Where.NumContEmpreeSet_tribviab.Value = numControleEmpreendimento

            .Query.AddOrderBy(Repositorio.TributacaoViabilidade.ColumnNames.CodTipoTrib_tribviab, WhereParameter.Dir.ASC)
            .Query.Load()

        End With

        Return oTribViab

    End Function

    ''' <summary>
    ''' Returns the GetInfoData of the set-level regime row loaded for the five-part key.
    ''' </summary>
    Public Function RetonarTributacaoViabilidadePorCodigo(ByVal codigoTributacao As Byte, ByVal numSet As Integer, ByVal numEmpresa As Integer, ByVal numEmpreendimento As String, ByVal numControleEmpreendimento As String) As TributacaoViabilidadeInfo

        Try

            Return ConsultarTributacaoViabilidadePorCodigo(codigoTributacao, numSet, numEmpresa, numEmpreendimento, numControleEmpreendimento).GetInfoData()

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the four set values without a regime code, so it returns every regime stored for that
    ''' set, sorted by regime code.
    ''' </summary>
    Public Function BuscaTributacaoSet(ByVal numSet As Integer, ByVal numEmpresa As Integer, ByVal numEmpreendimento As String, ByVal numControleEmpreendimento As String) As Repositorio.TributacaoViabilidade

        Dim oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

        With oTribViab

            .Where.NumSet_tribviab.Value = numSet
            .Where.EmpSet_tribviab.Value = numEmpresa
            .Where.CodEmpreeSet_tribviab.Value = numEmpreendimento
            .Where.NumContEmpreeSet_tribviab.Value = numControleEmpreendimento

            .Query.AddOrderBy(Repositorio.TributacaoViabilidade.ColumnNames.CodTipoTrib_tribviab, WhereParameter.Dir.ASC)
            .Query.Load()

        End With

        Return oTribViab

    End Function

    ''' <summary>
    ''' Filters only on the regime code, so it returns every set in any company or project that uses
    ''' this regime. ExcluirTipoTributacao blocks the deletion when this count is above zero.
    ''' </summary>
    Private Function BuscaRegimePorTributacao(ByVal bytCodigoTributacao As Byte) As Repositorio.TributacaoViabilidade

        Try

            Dim oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

            With oTribViab

                .Where.CodTipoTrib_tribviab.Value = bytCodigoTributacao

                .Query.AddOrderBy(Repositorio.TributacaoViabilidade.ColumnNames.EmpSet_tribviab, WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oTribViab

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Saves a set-level regime and its taxes as one unit. It follows the same sequence as
    ''' GravarConfigTributacao but uses the VBSETVIABILIDADE permissions, the five-part set key and
    ''' listaImpostosSetViab.
    ''' </summary>
    Public Function GravarTritucacaoViabilidade(ByVal oTributacaoViabilidade As TributacaoViabilidadeInfo, ByVal oImpostos As CategoriasImpostoTributacao, ByVal strUsuarioLogado As String) As ResultadoExecucao

        Dim tmgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

            ' Validation includes every entry of listaImpostosSetViab. An empty list is rejected
            ' here, before any transaction starts.
            resultado = ValidaDadosTributacaoSet(oTributacaoViabilidade, oImpostos.listaImpostosSetViab)

            If resultado.Sucesso Then

                tmgr.BeginTransaction()

                ' The five key values come from the info object. A row found for them means update
                ' with Alteracao, and none found means insert with Inclusao.
                Dim oBusViabilidade As BusinessEntity = ConsultarTributacaoViabilidadePorCodigo(oTributacaoViabilidade.CodTipoTrib_tribviab, oTributacaoViabilidade.NumSet_tribviab, oTributacaoViabilidade.EmpSet_tribviab, oTributacaoViabilidade.CodEmpreeSet_tribviab, oTributacaoViabilidade.NumContEmpreeSet_tribviab)

                If oBusViabilidade.RowCount = 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Inclusao)

                    If validaPermissao.TemPermissao Then
                        oTributacaoViabilidade.UsrAlt_tribviab = strUsuarioLogado
                        oTributacaoViabilidade.DataAlt_tribviab = Date.Now
                        InserirTributacaoViabilidade(oTributacaoViabilidade)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If

                If oBusViabilidade.RowCount > 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Alteracao)

                    If validaPermissao.TemPermissao Then
                        oTributacaoViabilidade.UsrAlt_tribviab = strUsuarioLogado
                        oTributacaoViabilidade.DataAlt_tribviab = Date.Now
                        AlterarTributacaoViabilidade(oTributacaoViabilidade)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If

                ' The set's tax rows are written only when the regime row itself was saved.
                ' GravarListaImpostosSet stops at the first failing tax.
                If resultado.Sucesso Then
                    GravarListaImpostosSet(oImpostos.listaImpostosSetViab, strUsuarioLogado, resultado)
                End If

                ' As in GravarConfigTributacao, one Sucesso flag decides whether the regime row
                ' and all its taxes are committed or rolled back together.
                If resultado.Sucesso Then
                    tmgr.CommitTransaction()
                Else
                    tmgr.RollbackTransaction()
                End If

            End If

            Return resultado

        Catch ex As Exception
            tmgr.RollbackTransaction()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Inserts the set-level regime row through its own disposable repository instance.
    ''' </summary>
    Private Sub InserirTributacaoViabilidade(ByVal oTributacaoViabilidade As TributacaoViabilidadeInfo)

        Try

            Using oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

                oTribViab.Insert(oTributacaoViabilidade)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Updates the set-level regime row through its own disposable repository instance.
    ''' </summary>
    Private Sub AlterarTributacaoViabilidade(ByVal oTributacaoViabilidade As TributacaoViabilidadeInfo)

        Try

            Using oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

                oTribViab.Alter(oTributacaoViabilidade)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Deletes a set-level regime and its taxes in one transaction after checking the Exclusao
    ''' permission on VBSETVIABILIDADE. Unlike ExcluirTipoTributacao, there is no usage check, and
    ''' the commit-or-rollback decision is made once after both branches.
    ''' </summary>
    Public Function ExcluirTributacaoSet(ByVal oTributacaoSet As TributacaoViabilidadeInfo, ByVal strUsuarioLogado As String, ByVal oCategImposto As CategoriasImpostoTributacao) As ResultadoExecucao

        Dim tmgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            resultado.Sucesso = True

            validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Exclusao)

            If validaPermissao.TemPermissao Then

                tmgr.BeginTransaction()

                ' The tax rows are deleted first. The regime row is deleted only if
                ' ExcluirListaImpostosSet reports success, and that method reports failure for an
                ' empty tax list.
                resultado = ExcluirListaImpostosSet(oCategImposto, strUsuarioLogado)

                If resultado.Sucesso Then
                    ExcluirTributacaoSetInfo(oTributacaoSet)
                Else
                    ' A generic message is added only when the failed tax step produced none, so
                    ' the caller always receives some explanation.
                    If resultado.Mensagem = String.Empty Then
                        resultado.AddMensagem("Falha ao excluir o regime de imposto.")
                    End If
                End If

            Else
                resultado.AddMensagem(validaPermissao.MensValidacao)
                resultado.Sucesso = False
            End If

            ' This single decision also covers the permission-denied path, where the rollback
            ' closes a transaction that was never begun by this call.
            If resultado.Sucesso Then
                tmgr.CommitTransaction()
            Else
                tmgr.RollbackTransaction()
            End If

            Return resultado

        Catch ex As Exception
            tmgr.RollbackTransaction()
            Throw ex
        End Try
    End Function

    Private Sub ExcluirTributacaoSetInfo(ByVal oTributacaoSetInfo As TributacaoViabilidadeInfo)

        Try

            Using oTribViab As New Talledex.UAU.Repositorio.TributacaoViabilidade

                oTribViab.Delete(oTributacaoSetInfo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Impostos Set de Viabilidade"
    ''' <summary>
    ''' Loads every set-level tax row for all sets, sorted by tax type and then by regime code.
    ''' </summary>
    Public Function ConsultarCategSetTributacao() As CategSetTributacao

        Try

            Dim oCategSetTribut As New Talledex.UAU.Repositorio.CategSetTributacao

            With oCategSetTribut

                .Query.AddOrderBy(Repositorio.CategSetTributacao.ColumnNames.TipoImposto_catImp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(Repositorio.CategSetTributacao.ColumnNames.CodTipoTrib_catImp, WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oCategSetTribut

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' A set-level tax row is identified by six values: the five-part set key plus the tax type.
    ''' GravarImpostosTributacaoSet uses the RowCount of this query to choose between insert and
    ''' update.
    ''' </summary>
    Public Function ConsultarCategSetTributacaoPorCodigo(ByVal codigoImposto As Byte, ByVal codigoTributacao As Byte, ByVal numSet As Integer, ByVal numEmpresa As Integer, ByVal numEmpreendimento As String, ByVal numControleEmpreendimento As String) As CategSetTributacao

        Try

            Dim oCategSetTribut As New Talledex.UAU.Repositorio.CategSetTributacao

            With oCategSetTribut

                .Where.CodTipoTrib_catImp.Value = codigoTributacao
                .Where.TipoImposto_catImp.Value = codigoImposto
                .Where.NumSet_catImp.Value = numSet
                .Where.EmpSet_catImp.Value = numEmpresa
                .Where.CodEmpreeSet_catImp.Value = numEmpreendimento
                .Where.NumContEmpreeSet_catImp.Value = numControleEmpreendimento

                .Query.AddOrderBy(Repositorio.CategSetTributacao.ColumnNames.TipoImposto_catImp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(Repositorio.CategSetTributacao.ColumnNames.CodTipoTrib_catImp, WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oCategSetTribut

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the GetInfoData of the set-level tax row loaded for the six-part key.
    ''' </summary>
    Public Function RetornaCategsetTributacaoPorCodigo(ByVal codigoImposto As Byte, ByVal codigoTributacao As Byte, ByVal numSet As Integer, ByVal numEmpresa As Integer, ByVal numEmpreendimento As String, ByVal numControleEmpreendimento As String) As Repositorio.CategSetTributacaoInfo

        Try

            Return ConsultarCategSetTributacaoPorCodigo(codigoImposto, codigoTributacao, numSet, numEmpresa, numEmpreendimento, numControleEmpreendimento).GetInfoData()

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads all tax rows of one set-level regime with their category and due-type descriptions.
    ''' blnUsarAlias selects the same ten aliased column names that
    ''' ConsultarCategImpostoPorTipoTributacao uses.
    ''' </summary>
    Public Function ConsultarCategSetTributacaoPorSet(ByVal codigoTributacao As Byte, ByVal numSet As Integer, ByVal numEmpresa As Integer, ByVal numEmpreendimento As String, ByVal numControleEmpreendimento As String, Optional ByVal blnUsarAlias As Boolean = False) As CategSetTributacao

        Try

            Dim oCategSetTribut As New Talledex.UAU.Repositorio.CategSetTributacao

            With oCategSetTribut

                If blnUsarAlias Then
                    .Query.AddResultColumn(CategSetTributacao.ColumnNames.CodTipoTrib_catImp, "TipoTributacao")
                    .Query.AddResultColumn(CategSetTributacao.ColumnNames.TipoImposto_catImp, "TipoImposto")
                    .Query.AddResultColumn(CategSetTributacao.ColumnNames.AliqImposto_catImp, "AliqImposto")
                    .Query.AddResultColumn(CategSetTributacao.ColumnNames.NumCatSet_catImp, "CodigoCategSet")
                    .Query.AddResultColumn(CategSetTributacao.ColumnNames.CodigoTv_catImp, "CodigoTv")
                    .Query.AddResultColumn(CategSetTributacao.ColumnNames.DataAlt_catImp, "DataAlt")
                    .Query.AddResultColumn(CategSetTributacao.ColumnNames.UsrAlt_catImp, "UsrAlt")
                    ' The category code comes from the joined CategoriasViabilidade table, because
                    ' CategSetTributacao stores only the set category number.
                    .Query.AddResultColumn("CodCatViab_cviab", "CodigoCateg")
                    .Query.AddResultColumn("Descr_tv", "Desc_Tv")
                    .Query.AddResultColumn("Desc_cviab", "Desc_Categ")
                Else
                    .Query.AddResultExpression("CategSetTributacao.*")
                    .Query.AddResultColumn("Descr_tv")
                    .Query.AddResultColumn("Desc_cviab")
                End If

                ' CategSet must be joined first. CategoriasViabilidade is then joined through
                ' CategSet.CodCatViab_CatSet instead of through a column of CategSetTributacao,
                ' making a two-step chain from tax row to set category to viability category.
                .Joins.Add("CategSet", JoinParameter.enumJoinType.Inner)
                .Joins("CategSet").NumCatSet_catImp.JoinColumn = Repositorio.CategSet.ColumnNames.Num_CatSet

                .Joins.Add("CategoriasViabilidade", JoinParameter.enumJoinType.Inner)
                ' AddJoinCondition references the CategSet join added just above. Reordering these
                ' two Joins.Add calls would leave that reference without its join.
                .Joins("CategoriasViabilidade").AddJoinCondition(.Joins("CategSet"), CategSet.Parameters.CodCatViab_CatSet, WhereParameter.Operand.Igual).JoinColumn = CategoriasViabilidade.ColumnNames.CodCatViab_cviab

                ' All three joins are inner joins, so a tax row missing any link in the chain, or
                ' lacking a matching TipoVenc, is left out of the result.
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.Inner)
                .Joins("TipoVenc").CodigoTv_catImp.JoinColumn = TipoVenc.ColumnNames.Cod_tv

                .Where.CodTipoTrib_catImp.Value = codigoTributacao
                .Where.NumSet_catImp.Value = numSet
                .Where.EmpSet_catImp.Value = numEmpresa
                .Where.CodEmpreeSet_catImp.Value = numEmpreendimento
                .Where.NumContEmpreeSet_catImp.Value = numControleEmpreendimento

                .Query.AddOrderBy(CategSetTributacao.ColumnNames.TipoImposto_catImp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(CategSetTributacao.ColumnNames.CodTipoTrib_catImp, WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oCategSetTribut

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Validates and saves one set-level tax row, choosing insert or update by the six-part key and
    ''' checking the matching permission on VBSETVIABILIDADE. Failures are copied into resultadoAux
    ''' in the same one-way manner as GravarCategTributacao.
    ''' </summary>
    Public Function GravarImpostosTributacaoSet(ByVal oImpostoSet As CategSetTributacaoInfo, ByVal strUsuarioLogado As String, Optional ByRef resultadoAux As ResultadoExecucao = Nothing) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            Dim oCategSetTribut As New Talledex.UAU.Repositorio.CategSetTributacao

            ' Validation writes into the fresh resultado, first resetting it to success and then
            ' failing on the first missing field.
            ValidaDadosImpostoTributacaoSet(oImpostoSet, resultado)

            If resultado.Sucesso Then

                Dim oBusCategSetTrib As BusinessEntity = ConsultarCategSetTributacaoPorCodigo(oImpostoSet.TipoImposto_catImp, oImpostoSet.CodTipoTrib_catImp, oImpostoSet.NumSet_catImp, oImpostoSet.EmpSet_catImp, oImpostoSet.CodEmpreeSet_catImp, oImpostoSet.NumContEmpreeSet_catImp)

                If oBusCategSetTrib.RowCount = 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Inclusao)

                    If validaPermissao.TemPermissao Then
                        oImpostoSet.UsrAlt_catImp = strUsuarioLogado
                        oImpostoSet.DataAlt_catImp = Date.Now
                        InserirCategTributacaoSet(oImpostoSet)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If

                If oBusCategSetTrib.RowCount > 0 Then

                    validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Alteracao)

                    If validaPermissao.TemPermissao Then
                        oImpostoSet.UsrAlt_catImp = strUsuarioLogado
                        oImpostoSet.DataAlt_catImp = Date.Now
                        AlterarCategTributacaoSet(oImpostoSet)
                    Else
                        resultado.AddMensagem(validaPermissao.MensValidacao)
                        resultado.Sucesso = False
                    End If

                End If

            End If

            'aplica o resultado de erro, caso haja, ao resultado pai, que é tratado na pagina
            If Not IsNothing(resultadoAux) Then
                ' Only a failure reaches the parent: its Sucesso becomes False and the message is
                ' appended, and a later success does not restore it.
                If Not resultado.Sucesso Then
                    resultadoAux.Sucesso = resultado.Sucesso
                    resultadoAux.AddMensagem(resultado.Mensagem)
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Inserts one set-level tax row through its own disposable repository instance.
    ''' </summary>
    Private Sub InserirCategTributacaoSet(ByVal oCategTributacaoInfo As CategSetTributacaoInfo)

        Try

            Using oCategTribut As New Talledex.UAU.Repositorio.CategSetTributacao

                oCategTribut.Insert(oCategTributacaoInfo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Saves each set-level tax with the shared resultado as parent. It is called only from
    ''' GravarTritucacaoViabilidade, inside that method's transaction.
    ''' </summary>
    Private Sub GravarListaImpostosSet(ByVal listaImpostos As List(Of CategSetTributacaoInfo), ByVal strUsuarioLogado As String, ByRef resultado As ResultadoExecucao)

        Try

            ' An empty list does nothing here and adds no failure. The non-empty rule is enforced
            ' earlier by ValidaDadosTributacaoSet.
            If listaImpostos.Count > 0 Then

                For Each oCategImpost As CategSetTributacaoInfo In listaImpostos

                    GravarImpostosTributacaoSet(oCategImpost, strUsuarioLogado, resultado)

                    If Not resultado.Sucesso Then
                        If resultado.Mensagem = String.Empty Then
                            resultado.AddMensagem("Falha ao inserir os impostos para este regime de tributação.")
                        End If
                        ' The loop stops at the first failed tax, so later taxes are not attempted
                        ' and the caller rolls back everything.
                        Exit For
                    End If

                Next

            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Updates one set-level tax row through its own disposable repository instance.
    ''' </summary>
    Private Sub AlterarCategTributacaoSet(ByVal oCategTributacaoInfo As CategSetTributacaoInfo)

        Try

            Using oCategTribut As New Talledex.UAU.Repositorio.CategSetTributacao

                oCategTribut.Alter(oCategTributacaoInfo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every tax of a set-level regime through ExcluirCategImpostoSet, without opening a
    ''' transaction of its own. ExcluirTributacaoSet supplies that transaction.
    ''' </summary>
    Public Function ExcluirListaImpostosSet(ByVal oCategImpostos As CategoriasImpostoTributacao, ByVal strUsuarioLogado As String) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = False

            ' An empty listaImpostosSetViab is reported as a failure with a fixed message.
            ' ExcluirTributacaoSet then keeps the regime row and rolls back.
            If oCategImpostos.listaImpostosSetViab.Count > 0 Then

                For Each oCategImposto As CategSetTributacaoInfo In oCategImpostos.listaImpostosSetViab

                    resultado = ExcluirCategImpostoSet(oCategImposto, strUsuarioLogado)
                Next

            Else
                resultado.Sucesso = False
                resultado.AddMensagem("Falha ao excluir o regime tributário.")
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Checks the Exclusao permission on VBSETVIABILIDADE for one tax row and, if granted, deletes
    ''' it. Without the permission, it returns the permission message with Sucesso False.
    ''' </summary>
    Public Function ExcluirCategImpostoSet(ByVal oCategImposto As CategSetTributacaoInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim validaPermissao As New Comp.Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes

            resultado.Sucesso = True

            validaPermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "VBSETVIABILIDADE", EnumPermissaoUAU.Exclusao)

            If validaPermissao.TemPermissao Then
                ExcluirCategTribInfoSet(oCategImposto)
            Else
                resultado.AddMensagem(validaPermissao.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Deletes one set-level tax row through its own disposable repository instance.
    ''' </summary>
    Private Sub ExcluirCategTribInfoSet(ByVal oCategImposto As CategSetTributacaoInfo)

        Try

            Using oCategSet As New Talledex.UAU.Repositorio.CategSetTributacao

                oCategSet.Delete(oCategImposto)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Validações"

    ''' <summary>
    ''' Verificar parametros obrigatórios da Config Tributação.
    ''' </summary>
    Private Function ValidaDadosConfigTributacao(ByVal oConfigTributacao As ConfigTributacaoInfo, Optional ByVal oListaImpostos As List(Of ConfigCategTributacaoInfo) = Nothing) As ResultadoExecucao

        ' Checks run in a fixed order and return on the first failure, so the caller receives
        ' exactly one message per call. The tax list is checked only after every header field
        ' passed.
        Try

            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True
            'verificando os campos preenchidos
            If oConfigTributacao.CodTipoTrib_ctrib < 0 Then
                resultado.AddMensagem("O campo Regime Tributação é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' Regimes 0 and 1 require a nonzero excess rate and a nonzero excess limit. Regime 1
            ' additionally requires both base rates below. A regime 2 or 3 header passes with all
            ' four fields at zero.
            If (oConfigTributacao.CodTipoTrib_ctrib = 0 Or oConfigTributacao.CodTipoTrib_ctrib = 1) And oConfigTributacao.AliqExcedenteIR_ctrib = 0 Then
                resultado.AddMensagem("O campo Alíquota Excedente é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            If (oConfigTributacao.CodTipoTrib_ctrib = 0 Or oConfigTributacao.CodTipoTrib_ctrib = 1) And oConfigTributacao.LimiteExcedenteIR_ctrib = 0 Then
                resultado.AddMensagem("O campo Limite Excedente é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' For example, regime 0 with AliqBaseCSLL at 0 passes this check, but regime 1 with
            ' the same value fails with the CSLL message.
            If oConfigTributacao.CodTipoTrib_ctrib = 1 And oConfigTributacao.AliqBaseCSLL_ctrib = 0 Then
                resultado.AddMensagem("O campo Alíquota Base CSLL é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If


            If oConfigTributacao.CodTipoTrib_ctrib = 1 And oConfigTributacao.AliqBaseIR_ctrib = 0 Then
                resultado.AddMensagem("O campo Alíquota Base IR é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' The description must be non-null and 1 to 50 characters long. For example, a
            ' 50-character text passes and a 51-character text fails with the length message.
            If oConfigTributacao.Descricao_ctrib Is Nothing Then
                resultado.AddMensagem("O campo Descrição é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado

            ElseIf oConfigTributacao.Descricao_ctrib.Length <= 0 Then
                resultado.AddMensagem("O campo Descrição é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado

            ElseIf oConfigTributacao.Descricao_ctrib.Length > 50 Then
                resultado.AddMensagem("O campo Descrição não deve ter mais de 50 caracteres.")
                resultado.Sucesso = False
                Return resultado
            End If

            'validando os impostos
            If Not IsNothing(oListaImpostos) Then
                ' A Nothing list skips tax validation entirely, while an empty list is rejected.
                ' Each tax is then checked, and the loop stops at the first failure so its message
                ' is the one returned.
                If oListaImpostos.Count > 0 Then

                    For Each oCategImposto In oListaImpostos

                        ValidaDadosCategTributacao(oCategImposto, resultado)
                        If Not resultado.Sucesso Then
                            Exit For
                        End If
                    Next
                Else
                    resultado.Sucesso = False
                    resultado.AddMensagem("Nenhum imposto foi informado para esse tipo de tributação. Favor Verificar!")
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Verificar parametros obrigatórios da Categoria Tributação.
    ''' </summary>
    Private Sub ValidaDadosCategTributacao(ByVal oCategTributacao As ConfigCategTributacaoInfo, ByRef resultado As ResultadoExecucao)


        ' Sucesso is reset to True on every call. A loop calling this repeatedly must therefore
        ' act on a failure before the next call, as the Exit For in ValidaDadosConfigTributacao
        ' does.
        resultado.Sucesso = True

        ' VB's Trim returns an empty string for Nothing, so a missing value and one made only of
        ' spaces both fail this check.
        If Trim(oCategTributacao.CodigoTv_cctrib) = String.Empty Then
            resultado.AddMensagem("Necessário  informar o Tipo de Apuração das categorias de Impostos. Por favor verifique.")
            resultado.Sucesso = False
            Return

        End If

        If Trim(oCategTributacao.CodCatViab_cctrib) = String.Empty Then
            resultado.AddMensagem("Necessário  informar uma Categoria para cada Tipo de  Imposto. Por favor verifique.")
            resultado.Sucesso = False
            Return

        End If

    End Sub

    ''' <summary>
    ''' Verificar parametros obrigatórios da Tributação Set de Viabilidade e impostos do set.
    ''' </summary>
    Private Function ValidaDadosTributacaoSet(ByVal oTribViabilidade As TributacaoViabilidadeInfo, Optional ByRef olistaImpostos As List(Of CategSetTributacaoInfo) = Nothing) As ResultadoExecucao

        Try

            ' Applies the same regime-specific header rules as ValidaDadosConfigTributacao but has
            ' no description check. The set-level list rule is also the same: Nothing skips tax
            ' validation and an empty list fails.
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True
            'verificando os campos preenchidos
            If oTribViabilidade.CodTipoTrib_tribviab < 0 Then
                resultado.AddMensagem("O campo Regime Tributação é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            If (oTribViabilidade.CodTipoTrib_tribviab = 0 Or oTribViabilidade.CodTipoTrib_tribviab = 1) And oTribViabilidade.AliqExcedenteIR_tribviab = 0 Then
                resultado.AddMensagem("O campo Alíquota Excedente é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            If (oTribViabilidade.CodTipoTrib_tribviab = 0 Or oTribViabilidade.CodTipoTrib_tribviab = 1) And oTribViabilidade.LimiteExcedenteIR_tribviab = 0 Then
                resultado.AddMensagem("O campo Limite Excedente é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            If oTribViabilidade.CodTipoTrib_tribviab = 1 And oTribViabilidade.AliqBaseCSLL_tribviab = 0 Then
                resultado.AddMensagem("O campo Alíquota Base CSLL é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            If oTribViabilidade.CodTipoTrib_tribviab = 1 And oTribViabilidade.AliqBaseIR_tribviab = 0 Then
                resultado.AddMensagem("O campo Alíquota Base IR é de preenchimento obrigatório.")
                resultado.Sucesso = False
                Return resultado
            End If

            'validando os impostos
            If Not IsNothing(olistaImpostos) Then
                ' Each set tax is validated in list order, and the first failure ends the loop
                ' with that tax's message as the result.
                If olistaImpostos.Count > 0 Then

                    For Each oImposto In olistaImpostos

                        ValidaDadosImpostoTributacaoSet(oImposto, resultado)
                        If Not resultado.Sucesso Then
                            Exit For
                        End If
                    Next
                Else
                    resultado.Sucesso = False
                    resultado.AddMensagem("Nenhum imposto foi informado para esse regime de tributação. Favor Verificar!")
                End If
            End If
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same two required-field checks as ValidaDadosCategTributacao, applied to the set-level due
    ''' type and set category number. It resets Sucesso to True at the start, so callers must check
    ''' the result after each call.
    ''' </summary>
    Private Sub ValidaDadosImpostoTributacaoSet(ByVal oImpostoSet As CategSetTributacaoInfo, ByRef resultado As ResultadoExecucao)

        resultado.Sucesso = True

        If Trim(oImpostoSet.CodigoTv_catImp) = String.Empty Then
            resultado.AddMensagem("Necessário  informar o Tipo de Apuração das categorias de Impostos. Por favor verifique.")
            resultado.Sucesso = False
            Return

        End If

        If Trim(oImpostoSet.NumCatSet_catImp) = String.Empty Then
            resultado.AddMensagem("Necessário  informar uma Categoria para cada Tipo de  Imposto. Por favor verifique.")
            resultado.Sucesso = False
            Return

        End If

    End Sub
#End Region

End Class
