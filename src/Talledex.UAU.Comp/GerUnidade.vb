' Reads and maintains units (Unidade) and their links to items (UnidInsumoGeral rows keyed by item
' code and unit code), using the entity classes' query builders or raw SQL whose literal values
' pass through EscaparValorSql. AlterarUnidade is the main write path: for each incoming unit it
' reloads the item's links, inserts or updates the matching row, demotes the previous default
' unit, and collects change text from RetornarInfoUnidInsumoGeral. GravarUnidadeIns routes
' single-unit operations and stores any collected text as an internal comment through GerAnexo.
' AtualizarStatusDasUnidadesVinculadasAosInsumos changes the status of every link of a unit, first
' running ValidarAtualizacaoStatusDaUnidadeGeral when inactivating. Every method catches
' exceptions only to rethrow them.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members to COM clients, so changing a public signature also changes
''' what those callers see.
''' </summary>
<ComClass()>
Public Class GerUnidade
    ''' <summary>
    ''' Chooses which text RetornarInfoUnidInsumoGeral builds and which branch GravarUnidadeIns
    ''' takes.
    ''' </summary>
    Public Enum EnumTipoOperacao
        Incluir
        Alterar
        Excluir
    End Enum
    ''' <summary>
    ''' The numeric value is written straight into AtInat_UnIns through CByte, so ativa = 0 and
    ''' inativa = 1 must match the convention the queries here use, where 0 means active.
    ''' </summary>
    Public Enum EnStatusUnidade
        ativa
        inativa
    End Enum

    ''' <summary>
    ''' Doubles every single quote so the value stays inside a '...' SQL literal, and turns Nothing
    ''' into an empty string; for example D'Agua becomes D''Agua.
    ''' </summary>
    Private Shared Function EscaparValorSql(valor As String) As String
        Return If(valor, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' When the caller leaves the status column null, the new link is stored with AtInat_UnIns = 0,
    ''' so it starts out active.
    ''' </summary>
    Public Sub InserirUnidadeInsumoGeral(ByVal info As UnidInsumoGeralInfo)
        Dim dql As New UnidInsumoGeral
        Try
            If info.IsColumnNull(info.ColumnNames.AtInat_UnIns) Then
                info.AtInat_UnIns = 0
            End If
            dql.Insert(info)
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace; every method in
            ' this class follows the same pattern.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole info back. AlterarUnidade loads the stored row before changing its flags,
    ''' so the other columns keep their stored values.
    ''' </summary>
    Public Sub AtualizarUnidadeInsumoGeral(ByVal info As UnidInsumoGeralInfo)
        Dim dql As New UnidInsumoGeral
        Try
            dql.Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads every unit, active or inactive.
    ''' </summary>
    Public Function ConsultarTodasUnidades() As Unidade
        Dim dql As New Unidade
        Try
            dql.LoadAll()

            ConsultarTodasUnidades = dql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the item row for codigoInsumo together with the columns of its link rows, keeping only
    ''' links whose Padrao_UnIns is 1.
    ''' </summary>
    Public Function ConsultarUnidadePadraoInsumo(codigoInsumo As String) As InsumosGeral
        Dim query As New InsumosGeral
        Try
            With query
                .Joins.Add("UnidInsumoGeral", JoinParameter.enumJoinType.LeftJoin)
                ' Matches the item's Cod_ins to the link's CodIns_UnIns, and the "*" result column
                ' brings every link column into the rows.
                .Joins!UnidInsumoGeral.Cod_ins.JoinColumn = "CodIns_UnIns"
                .Joins!UnidInsumoGeral.AddResultColumn("*")
                .Where.Cod_ins.Value = codigoInsumo
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "Padrao_UnIns", SqlDbType.VarChar, WhereParameter.Operand.Equal, 1)
                .Query.Load("AND")
            End With
            ConsultarUnidadePadraoInsumo = query
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters on the exact unit code through the entity's Where builder.
    ''' </summary>
    Public Function ConsultarUnidadesPorCodigoUnidade(CodigoUnidade As String) As Unidade
        Dim dql As New Unidade
        Try
            With dql
                .Where.Cod_Un.Value = CodigoUnidade
                .Query.Load("AND")

                ConsultarUnidadesPorCodigoUnidade = dql
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the IN list by escaping each code and joining with "', '" inside outer quotes, so
    ''' {"UN","M2"} gives IN ('UN', 'M2'). The COLLATE clause makes the match case- and
    ''' accent-insensitive, so "un" also finds "UN".
    ''' </summary>
    Public Function ConsultarUnidadesPorCodigosUnidades(codigosUnidades As List(Of String)) As Unidade
        Dim union As New Unidade

        Try
            union.LoadDefaultView($"SELECT * FROM Unidade WHERE Cod_Un COLLATE Latin1_General_CI_AI IN ('{String.Join("', '", codigosUnidades.Select(Function(c) EscaparValorSql(c)).ToArray())}')")

            Return union
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Hands the codes, a loader that returns the units as a DataTable, the key column "Cod_un" and
    ''' a row mapper to MetodosGerais.PreCarregarEntidades. The mapper trims the code, description
    ''' and status text of each row.
    ''' </summary>
    Public Function ConsultarEntidadesExistentes(codigos As IEnumerable(Of String)) As Dictionary(Of String, UnidadeInfo)

        Return MetodosGerais.PreCarregarEntidades(Of UnidadeInfo)(codigos, Function(chaves) ConsultarUnidadesPorCodigosUnidades(codigos).GetDataTable(), "Cod_un",
                Function(row) New UnidadeInfo With {
                    .Cod_Un = row("Cod_un").ToString.Trim,
                    .Descricao_Un = row("Descricao_un").ToString.Trim,
                    .AtInat_Un = row("AtInat_Un").ToString.Trim
                })

    End Function

    ''' <summary>
    ''' A unit counts as active when AtInat_Un = 0.
    ''' </summary>
    Public Function ConsultarUnidadesAtivas() As Unidade
        Dim union As New Unidade
        Try
            union.LoadDefaultView("SELECT * FROM Unidade WHERE AtInat_Un = 0")

            Return union
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only for an active unit with this code; an inactive unit with the same code
    ''' gives False.
    ''' </summary>
    Public Function VerificarSeUnidadeExiste(codUn As String) As Boolean
        Dim v As New Unidade
        Dim sql As String = String.Empty

        Try
            sql = $"SELECT * FROM Unidade 
                    WHERE AtInat_Un = 0
                    AND Cod_Un = '{EscaparValorSql(codUn)}'"

            v.LoadDefaultView(sql)

            Return v.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters by the unit's TipoUnidade_Un value.
    ''' </summary>
    Public Function ConsultarUnidadesPorTipoUnidade(TipoUnidade As Byte) As Unidade
        Dim dql As New Unidade
        Try
            With dql
                .Where.TipoUnidade_Un.Value = TipoUnidade
                .Query.Load("AND")

                ConsultarUnidadesPorTipoUnidade = dql
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' When CodigoInsumo is Nothing or blank, no query runs and an unloaded Unidade is returned.
    ''' Otherwise it returns unit code and description, plus the item code when ColunaCodigoInsumo
    ''' is set, for units linked to the given item codes. The grouping repeats the result columns,
    ''' so each unit appears once (once per item when the item column is included).
    ''' </summary>
    Public Function ConsultarUnidadePorInsumo(CodigoInsumo As String, ColunaCodigoInsumo As Boolean, Optional valorPadrao As Boolean = False, Optional somenteAtivas As Boolean = False) As Unidade
        Dim unidades As New Unidade
        Dim unidInsGeral As New UnidInsumoGeral

        Try
            If Not IsNothing(CodigoInsumo) AndAlso CodigoInsumo.Trim <> "" Then

                With unidades
                    If ColunaCodigoInsumo Then
                        .Query.AddResultColumn("CodIns_UnIns")
                    End If
                    .Query.AddResultColumn("Cod_Un")
                    .Query.AddResultColumn("Descricao_Un")

                    .Joins.Add("UnidInsumoGeral")
                    .Joins!UnidInsumoGeral.Cod_Un.JoinColumn = "CodUn_UnIns"


                    ' The condition is built on a separate UnidInsumoGeral instance and then
                    ' attached to the unit query, so it filters on the joined link column.
                    unidInsGeral.Where.CodIns_UnIns.Operator = WhereParameter.Operand.In
                    ' CodigoInsumo is handed unchanged to the In operand in both branches.
                    If CodigoInsumo.Contains(",") And CodigoInsumo.Contains("'") Then
                        unidInsGeral.Where.CodIns_UnIns.Value = CodigoInsumo
                    Else
                        unidInsGeral.Where.CodIns_UnIns.Value = CodigoInsumo
                    End If
                    .Query.AddWhereParemeter(unidInsGeral.Where.CodIns_UnIns)

                    ' With valorPadrao, only links marked as the item's default unit remain.
                    If valorPadrao Then
                        unidInsGeral.Where.Padrao_UnIns.Operator = WhereParameter.Operand.Equal
                        unidInsGeral.Where.Padrao_UnIns.Value = 1
                        .Query.AddWhereParemeter(unidInsGeral.Where.Padrao_UnIns)
                    End If

                    ' Filters on the unit's own status. The link's AtInat_UnIns is not checked by
                    ' this method.
                    If somenteAtivas Then
                        unidades.Where.AtInat_Un.Value = 0
                    End If
                    ' Every result column has a matching GROUP BY entry, so adding a result column
                    ' also needs a matching AddGroupBy.
                    If ColunaCodigoInsumo Then
                        .Query.AddGroupBy("CodIns_UnIns")
                    End If
                    .Query.AddGroupBy("Cod_Un")
                    .Query.AddGroupBy("Descricao_Un")
                    .Query.Load("AND")
                End With
            End If

            ConsultarUnidadePorInsumo = unidades
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works like ConsultarUnidadePorInsumo, but also returns and groups by AtInat_Un, and
    ''' registers the link-status parameter. With somenteAtivas, both the unit and its link must
    ''' have status 0.
    ''' </summary>
    Public Function ConsultarUnidadeGeralVinculoPorInsumo(CodigoInsumo As String, ColunaCodigoInsumo As Boolean, Optional valorPadrao As Boolean = False, Optional somenteAtivas As Boolean = False) As Unidade
        Dim unidades As New Unidade
        Dim unidInsGeral As New UnidInsumoGeral
        Try
            If Not IsNothing(CodigoInsumo) AndAlso CodigoInsumo.Trim <> "" Then
                With unidades
                    If ColunaCodigoInsumo Then
                        .Query.AddResultColumn("CodIns_UnIns")
                    End If
                    .Query.AddResultColumn("Cod_Un")
                    .Query.AddResultColumn("Descricao_Un")
                    .Query.AddResultColumn("AtInat_Un")

                    .Joins.Add("UnidInsumoGeral")
                    .Joins!UnidInsumoGeral.Cod_Un.JoinColumn = "CodUn_UnIns"


                    unidInsGeral.Where.CodIns_UnIns.Operator = WhereParameter.Operand.In
                    If CodigoInsumo.Contains(",") And CodigoInsumo.Contains("'") Then
                        unidInsGeral.Where.CodIns_UnIns.Value = CodigoInsumo
                    Else
                        unidInsGeral.Where.CodIns_UnIns.Value = CodigoInsumo
                    End If
                    .Query.AddWhereParemeter(unidInsGeral.Where.CodIns_UnIns)
                    ' The link-status parameter is registered here and only gets the value 0 below
                    ' when somenteAtivas is set.
                    .Query.AddWhereParemeter(unidInsGeral.Where.AtInat_UnIns)

                    If valorPadrao Then
                        unidInsGeral.Where.Padrao_UnIns.Operator = WhereParameter.Operand.Equal
                        unidInsGeral.Where.Padrao_UnIns.Value = 1
                        .Query.AddWhereParemeter(unidInsGeral.Where.Padrao_UnIns)
                    End If

                    If somenteAtivas Then
                        unidades.Where.AtInat_Un.Value = 0
                        unidInsGeral.Where.AtInat_UnIns.Value = 0
                    End If
                    If ColunaCodigoInsumo Then
                        .Query.AddGroupBy("CodIns_UnIns")
                    End If
                    .Query.AddGroupBy("Cod_Un")
                    .Query.AddGroupBy("Descricao_Un")
                    .Query.AddGroupBy("AtInat_Un")
                    .Query.Load("AND")
                End With
            End If

            Return unidades
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the single link for the pair (item code, unit code). When no row exists,
    ''' AlterarUnidade detects it because GetInfoData then has CodIns_UnIns as Nothing.
    ''' </summary>
    Public Function ConsultarUnidadeInsumoGeralPorChave(codigoInsumo As String, codigoUnidade As String) As UnidInsumoGeral
        Try
            Dim unidInsGeral As New UnidInsumoGeral
            unidInsGeral.LoadByPrimaryKey(codigoInsumo, codigoUnidade)

            Return unidInsGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every link of the item, active or not, or only its default link when
    ''' retornarUnidadePadrao is set.
    ''' </summary>
    Public Function ConsultarUnidadeInsumoGeral(codigoInsumo As String, Optional retornarUnidadePadrao As Boolean = False) As UnidInsumoGeral
        Try
            Dim unidInsGeral As New UnidInsumoGeral
            unidInsGeral.Where.CodIns_UnIns.Value = codigoInsumo
            If retornarUnidadePadrao Then
                unidInsGeral.Where.Padrao_UnIns.Value = 1
            End If
            unidInsGeral.Query.Load("AND")

            Return unidInsGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads all links for the listed items, using the same escaped IN-list building as
    ''' ConsultarUnidadesPorCodigosUnidades but without the collation clause.
    ''' </summary>
    Public Function ConsultarUnidadeSInsumoSGeralPorListaDeInsumos(codigosInsumos As List(Of String)) As UnidInsumoGeral
        Dim unidInsGeral As New UnidInsumoGeral

        Try
            unidInsGeral.LoadDefaultView($"SELECT * FROM UnidInsumoGeral AS uig WHERE uig.CodIns_UnIns IN ('{String.Join("', '", codigosInsumos.Select(Function(c) EscaparValorSql(c)).ToArray())}')")

            Return unidInsGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The inner join adds the unit's columns to each link row and drops links whose unit code has
    ''' no Unidade row.
    ''' </summary>
    Public Function ConsultarUnidadeSInsumoSGeralDescricaoPorListaDeInsumos(codigosInsumos As List(Of String)) As UnidInsumoGeral
        Dim unidInsGeral As New UnidInsumoGeral

        Try
            unidInsGeral.LoadDefaultView($"SELECT * FROM UnidInsumoGeral AS uig 
                                         INNER JOIN Unidade on codUn_UnIns = Cod_Un
                                         WHERE uig.CodIns_UnIns IN ('{String.Join("', '", codigosInsumos.Select(Function(c) EscaparValorSql(c)).ToArray())}')")

            Return unidInsGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only the item's active links (AtInat_UnIns = 0), each with its unit's columns.
    ''' </summary>
    Public Function ConsultarUnidadeDescricaoCodigo(codigoInsumo As String) As UnidInsumoGeral
        Dim unidInsGeral As New UnidInsumoGeral

        Try
            unidInsGeral.LoadDefaultView($"SELECT * FROM UnidInsumoGeral AS uig 
                                         INNER JOIN Unidade on codUn_UnIns = Cod_Un
                                         WHERE uig.CodIns_UnIns = '{EscaparValorSql(codigoInsumo)}'
                                         AND AtInat_UnIns = 0")

            Return unidInsGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the incoming units of one item to its links. Each unit is inserted or has its
    ''' default and status flags updated; becoming the default demotes the previous default. Change
    ''' text from all passes is joined into the result message.
    ''' </summary>
    Public Function AlterarUnidade(insumosGeralModelo As InsumosGeralModelo, blnInsumoEmMassa As Boolean) As ResultadoExecucao
        Dim listUnidInsumoGeralInfo As New List(Of UnidInsumoGeralInfo)

        Dim infoUnidInsumoGeral As UnidInsumoGeralInfo
        Dim posicao As Integer

        Dim resultadoExec As New ResultadoExecucao
        Dim strComentario As String = ""

        Try
            resultadoExec.Sucesso = True
            ' Running the default unit first means the old default is already demoted before the
            ' other units are processed.
            For Each unidadeIns In insumosGeralModelo.unidadesInsumo.OrderByDescending(Function(x) x.unidadePadrao).ToList 'Ordena para atualizar a unidade padrão primeiro

                ' The links are reloaded on every pass, so each unit is compared against the rows
                ' as earlier passes left them.
                listUnidInsumoGeralInfo = ConsultarUnidadeInsumoGeral(insumosGeralModelo.codigo).GetToList(Of UnidInsumoGeralInfo)

                ' If the item has no links at all, the unit is skipped here. GravarUnidadeIns
                ' inserts the first link directly instead of calling this method.
                If listUnidInsumoGeralInfo.Count <> 0 Then 'Se NÃO for um novo insumo
                    ' Finds the current default whose unit code differs from the incoming one,
                    ' ignoring case. Example: links UN (default) and KG, incoming KG as default,
                    ' gives the index of UN. The result is -1 when the incoming unit is already
                    ' the default or no default exists.
                    posicao = listUnidInsumoGeralInfo.FindIndex(Function(x) x.CodUn_UnIns.ToUpper <> unidadeIns.unidade.ToUpper AndAlso x.Padrao_UnIns = 1)
                    infoUnidInsumoGeral = ConsultarUnidadeInsumoGeralPorChave(insumosGeralModelo.codigo, unidadeIns.unidade).GetInfoData

                    ' The new link gets the incoming flags, the changing user and today's date.
                    ' The change text compares against the list loaded before the insert, so the
                    ' old default is still visible to it.
                    If IsNothing(infoUnidInsumoGeral.CodIns_UnIns) Then 'Se NÃO existir o registro na tabela UnidInsumoGeral
                        InserirUnidadeInsumoGeral(New UnidInsumoGeralInfo With {
                                            .CodIns_UnIns = insumosGeralModelo.codigo,
                                            .CodUn_UnIns = unidadeIns.unidade,
                                            .Padrao_UnIns = unidadeIns.unidadePadrao,
                                            .AtInat_UnIns = unidadeIns.unidadeAtiva,
                                            .UsrCad_UnIns = insumosGeralModelo.usuarioAlteracao,
                                            .DataCad_UnIns = Date.Today
                                            })
                        strComentario &= RetornarInfoUnidInsumoGeral(insumosGeralModelo.codigo, unidadeIns, listUnidInsumoGeralInfo, EnumTipoOperacao.Incluir, blnInsumoEmMassa)
                    Else
                        ' Only the default and status flags come from the incoming unit;
                        ' everything else keeps the stored row's values.
                        infoUnidInsumoGeral.Padrao_UnIns = unidadeIns.unidadePadrao
                        infoUnidInsumoGeral.AtInat_UnIns = unidadeIns.unidadeAtiva
                        AtualizarUnidadeInsumoGeral(infoUnidInsumoGeral)
                        strComentario &= RetornarInfoUnidInsumoGeral(insumosGeralModelo.codigo, unidadeIns, listUnidInsumoGeralInfo, EnumTipoOperacao.Alterar, blnInsumoEmMassa)
                    End If

                    ' The previous default is changed on the object from the reloaded list and
                    ' written back whole. With inativarVincUnidPadraoSubstituida it is also set to
                    ' status 1 and a note naming it is added to the text.
                    If unidadeIns.unidadePadrao = 1 Then
                        If posicao <> -1 Then 'e existir a unidade padrão anterior
                            listUnidInsumoGeralInfo(posicao).Padrao_UnIns = 0
                            If insumosGeralModelo.inativarVincUnidPadraoSubstituida Then
                                listUnidInsumoGeralInfo(posicao).AtInat_UnIns = 1
                                strComentario &= $"A unidade padrão anterior ({listUnidInsumoGeralInfo(posicao).CodUn_UnIns}) teve seu vínculo com o insumo inativado" & vbNewLine
                            End If
                            AtualizarUnidadeInsumoGeral(listUnidInsumoGeralInfo(posicao))
                        End If
                    End If

                End If
            Next

            ' Sucesso was set to True before the loop; the message and the model's alterado flag
            ' are set only when some change text was produced.
            If strComentario.Trim <> "" Then
                insumosGeralModelo.alterado = True
                resultadoExec.Mensagem = strComentario
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds Portuguese change text by comparing the incoming unit with unidadesDoInsumo, the
    ''' item's links as they were before the write. It only produces text and writes nothing.
    ''' </summary>
    Public Function RetornarInfoUnidInsumoGeral(codigoInsumo As String, unidade As UnidadeInsumo, unidadesDoInsumo As List(Of UnidInsumoGeralInfo), tipoOperacao As EnumTipoOperacao, Optional blnInsumoEmMassa As Boolean = False) As String
        Try
            Dim strComentario As String = ""
            Dim comInsGer As New GerInsumosGeral
            Dim InsumoEmMassa As String = ""

            ' In bulk mode each sentence ends with " para o insumo code - description." instead of
            ' ".", which costs one description lookup per call.
            If blnInsumoEmMassa Then
                InsumoEmMassa = String.Format(" para o insumo {0} - {1}.", Trim(codigoInsumo), comInsGer.BuscarDescrInsumosGeral(Trim(codigoInsumo)))
            End If

            Select Case tipoOperacao
                ' Reports the insert. When the new unit is the default and the snapshot already
                ' had a default, it also reports the previous and new default units.
                Case EnumTipoOperacao.Incluir
                    strComentario &= $"A unidade {unidade.unidade} foi inserida" & If(blnInsumoEmMassa, InsumoEmMassa, ".") & vbNewLine & vbNewLine
                    If unidade.unidadePadrao = 1 Then
                        If unidadesDoInsumo.FindIndex(Function(x) x.Padrao_UnIns = 1) > -1 Then
                            strComentario &= "A unidade padrão foi atualizada" & If(blnInsumoEmMassa, InsumoEmMassa, ".") & vbNewLine
                            strComentario &= $"Unidade anterior: {unidadesDoInsumo(unidadesDoInsumo.FindIndex(Function(x) x.Padrao_UnIns = 1)).CodUn_UnIns}" & vbNewLine
                            strComentario &= $"Unidade nova: {unidade.unidade}" & vbNewLine & vbNewLine
                        End If
                    End If
                Case EnumTipoOperacao.Alterar
                    ' A default change is reported only when a different unit held the default, so
                    ' re-saving the current default adds nothing.
                    If unidade.unidadePadrao = 1 Then
                        If unidadesDoInsumo.FindIndex(Function(x) x.Padrao_UnIns = 1 AndAlso x.CodUn_UnIns.ToUpper <> unidade.unidade.ToUpper) > -1 Then
                            strComentario &= "A unidade padrão foi atualizada" & If(blnInsumoEmMassa, InsumoEmMassa, ".") & vbNewLine
                            strComentario &= $"Unidade anterior: {unidadesDoInsumo(unidadesDoInsumo.FindIndex(Function(x) x.Padrao_UnIns = 1)).CodUn_UnIns}" & vbNewLine
                            strComentario &= $"Unidade nova: {unidade.unidade}" & vbNewLine & vbNewLine
                        End If
                    End If

                    ' Matching uses codes normalized by MetodosGerais.RemoverAcentos and
                    ' upper-cased, so "cx" in the model matches "CX" in the table.
                    Dim unidadeFormatada As Object = MetodosGerais.RemoverAcentos(unidade.unidade).ToUpper

                    Dim index As Object = unidadesDoInsumo.FindIndex(Function(x) MetodosGerais.RemoverAcentos(x.CodUn_UnIns).ToUpper = unidadeFormatada)
                    If index >= 0 Then
                        Dim unidInsumoAtual As Object = unidadesDoInsumo(index)
                        ' Each flag that differs from the stored link adds three lines: what
                        ' changed, the old value and the new value. Example: stored status 0,
                        ' incoming 1 reports the status change with "Valor anterior: 0" and "Valor
                        ' novo: 1".
                        If unidInsumoAtual.Padrao_UnIns <> unidade.unidadePadrao Then
                            strComentario &= $"O padrão (0 - Unidade comum ou 1 - Unidade padrão) da unidade {unidade.unidade} foi atualizado" & If(blnInsumoEmMassa, InsumoEmMassa, ".") & vbNewLine
                            strComentario &= $"Valor anterior: {unidInsumoAtual.Padrao_UnIns}" & vbNewLine
                            strComentario &= $"Valor novo: {unidade.unidadePadrao}" & vbNewLine & vbNewLine
                        End If
                        If unidInsumoAtual.AtInat_UnIns <> unidade.unidadeAtiva Then
                            strComentario &= $"O status (0 - ativo ou 1 - inativo) da unidade {unidade.unidade} foi atualizada" & If(blnInsumoEmMassa, InsumoEmMassa, ".") & vbNewLine
                            strComentario &= $"Valor anterior: {unidInsumoAtual.AtInat_UnIns}" & vbNewLine
                            strComentario &= $"Valor novo: {unidade.unidadeAtiva}" & vbNewLine & vbNewLine
                        End If
                    End If
                ' Only the text is produced; no link row is removed by this method.
                Case EnumTipoOperacao.Excluir
                    strComentario &= $"A unidade {unidade.unidade} foi excluida" & If(blnInsumoEmMassa, InsumoEmMassa, ".") & vbNewLine & vbNewLine
            End Select

            Return strComentario
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Handles one unit for one item. Incluir inserts it, or goes through AlterarUnidade when the
    ''' item already has links. Alterar and Excluir only build change text from the current links.
    ''' Any resulting message is saved as an internal comment on the item.
    ''' </summary>
    Public Function GravarUnidadeIns(codigoInsumo As String, oUnidade As UnidadeInsumo, tipoOperacao As EnumTipoOperacao) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim unidades As New List(Of UnidInsumoGeralInfo)
        Dim comAnexos As New GerAnexo
        Dim comInsGer As New GerInsumosGeral
        Dim listIns As New List(Of UnidadeInsumo)
        Dim strComentario As String = ""

        Try
            Select Case tipoOperacao
                Case EnumTipoOperacao.Incluir
                    ' When the item already has links, the unit is routed through AlterarUnidade
                    ' so the default-swap rules apply. The model is built with the current user
                    ' and leaves inativarVincUnidPadraoSubstituida at its default.
                    If ConsultarUnidadeInsumoGeral(codigoInsumo).RowCount > 0 Then
                        listIns.Add(oUnidade)
                        resultado = AlterarUnidade(New InsumosGeralModelo With {
                                                   .codigo = codigoInsumo,
                                                   .unidadesInsumo = listIns,
                                                   .usuarioAlteracao = UAUInfra.ContextoSeguranca.UsuarioUAU
                                                   }, False)

                        Exit Select
                    End If

                    ' This is the item's first link, so there is no previous default to demote and
                    ' no change text. Sucesso is set but Mensagem is not, so no comment is
                    ' recorded.
                    InserirUnidadeInsumoGeral(New UnidInsumoGeralInfo With {
                        .CodIns_UnIns = codigoInsumo,
                        .CodUn_UnIns = oUnidade.unidade,
                        .Padrao_UnIns = oUnidade.unidadePadrao,
                        .AtInat_UnIns = oUnidade.unidadeAtiva,
                        .UsrCad_UnIns = UAUInfra.ContextoSeguranca.UsuarioUAU,
                        .DataCad_UnIns = Date.Today
                    })

                    resultado.Sucesso = True

                Case EnumTipoOperacao.Alterar, EnumTipoOperacao.Excluir
                    ' These operations write nothing here; the current links are read only to
                    ' describe the change.
                    unidades = ConsultarUnidadeInsumoGeral(codigoInsumo).GetToList(Of UnidInsumoGeralInfo)
                    strComentario = RetornarInfoUnidInsumoGeral(codigoInsumo, oUnidade, unidades, tipoOperacao, False)
            End Select

            ' Any change text counts as success.
            If strComentario <> "" Then
                resultado.Sucesso = True
                resultado.Mensagem = strComentario
            End If

            ' The comment is filed as internal under the title "Insumo " plus the item code and
            ' the current user, and then the item's attachments are refreshed.
            If resultado.Sucesso AndAlso resultado.Mensagem <> "" Then
                comAnexos.InserirComentario(GerAnexo.TipoComentario.Interna, "Insumo " & codigoInsumo,
                                                       resultado.Mensagem, Now, UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                comInsGer.AtualizaAnexosInsumoGeral(codigoInsumo)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets the status of every link of the unit across all items with a single UPDATE.
    ''' Inactivation first requires that no item uses the unit as its default; activation skips that
    ''' check.
    ''' </summary>
    Public Function AtualizarStatusDasUnidadesVinculadasAosInsumos(codigoUnidade As String, status As EnStatusUnidade) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim sql As String = String.Empty
        Dim v As New Unidade

        Try
            If status = EnStatusUnidade.inativa Then
                resultado = ValidarAtualizacaoStatusDaUnidadeGeral(codigoUnidade)

                ' A failed validation returns its result unchanged, so no link is touched.
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            ' CByte(status) writes 0 for ativa and 1 for inativa.
            sql = $"UPDATE UnidInsumoGeral 
                    SET AtInat_UnIns = {CByte(status)}
                    WHERE CodUn_UnIns = '{EscaparValorSql(codigoUnidade)}'"

            v.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Success depends on the message being blank, so any text kept from the validation
            ' marks the result unsuccessful even though the UPDATE has run.
            resultado.Sucesso = resultado.Mensagem.Trim = ""
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for items that use this unit as their default (Padrao_UnIns = 1). If there are any,
    ''' the message lists them and the method returns early; otherwise Sucesso is True when the
    ''' message is blank.
    ''' </summary>
    Public Function ValidarAtualizacaoStatusDaUnidadeGeral(codigoUnidade As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim vUnidades As New Unidade

        Try
            vUnidades.LoadDefaultView($"SELECT InsumosGeral.Cod_ins, InsumosGeral.Descr_ins
                                      FROM UnidInsumoGeral
                                      INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns 
                                      WHERE CodUn_UnIns = '{EscaparValorSql(codigoUnidade)}' AND Padrao_UnIns = 1")

            If vUnidades.RowCount <> 0 Then
                ' Each row becomes an InsumosGeralInfo and is then formatted as "code -
                ' description". The lines are joined with Environment.NewLine, so two items give
                ' two lines.
                Dim listaInsumos = vUnidades.GetDataSet.Tables(0).AsEnumerable().Select(Function(insumos) New InsumosGeralInfo With {
                                                            .Cod_ins = insumos("Cod_ins"),
                                                            .Descr_ins = insumos("Descr_ins")
                                                             }).ToList

                resultado.Mensagem = $"A unidade {codigoUnidade} não pode ser inativada, pois está sendo utilizada como unidade padrão para os seguintes insumos:"
                resultado.Mensagem = ""
                resultado.Mensagem = String.Join(Environment.NewLine, listaInsumos.Select(Function(x) $"{x.Cod_ins} - {x.Descr_ins}").ToArray())

                Return resultado
            End If

            resultado.Sucesso = resultado.Mensagem.Trim = ""
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
