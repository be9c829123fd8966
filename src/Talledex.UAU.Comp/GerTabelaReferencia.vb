' Keeps eSocial reference tables in the database in line with lists of DTOTabela entries, and
' passes compatibility checks through to another class. Each Gravar method checks every entry with
' RegistroValido, fills a repository info object and upserts it: it loads by primary key, then
' calls Alter if a row exists or Insert if not. GravarTabelaReferencia then calls
' ExcluirRegistroObsoleto, which finds rows of the same table type whose codes are not in the
' list. It deletes those rows when ValidarExclusaoRegistro finds no references to them, and sets
' AtInat_tes on the rest. The three compatibility methods only forward their arguments to
' CompatibilidadeDadosESocial.
Imports System.Text
Imports Talledex.UAU.Repositorio

''' <summary>
''' Exposes the class and its public members to COM clients.
''' </summary>
<ComClass()>
Public Class GerTabelaReferencia

    ''' <summary>
    ''' Replaced with a new instance for each valid entry, so no values carry over from earlier
    ''' entries.
    ''' </summary>
    Private tabelaReferencia As New TabelasESocialInfo
    Private tabMotivoDesligamento As MotivoDesligamentoInfo
    Private tabTipoEvento As TipoEventoInfo
    ''' <summary>
    ''' Shared by GravarTabelaReferencia and ExcluirTabelaReferencia, so LoadByPrimaryKey replaces
    ''' the row state left by the previous entry; ExcluirRegistroObsoleto and
    ''' ValidarExclusaoRegistro use their own local instances.
    ''' </summary>
    Private repTabela As New TabelasESocial
    Private compatibilidade As New CompatibilidadeDadosESocial

    ''' <summary>
    ''' The returned result is that of the last entry only; an earlier failed entry is skipped
    ''' without stopping the loop. An empty list returns a fresh ResultadoExecucao.
    ''' </summary>
    Public Function GravarTabelaReferencia(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try

            ' A null or empty user falls back to "Suporte", so the audit column is always filled.
            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If


            For Each tabela In TabReferencia
                resultado = tabela.RegistroValido()
                If resultado.Sucesso Then
                    tabelaReferencia = New TabelasESocialInfo

                    With tabelaReferencia
                        .Codigo_tes = tabela.Codigo
                        .TipoTabela_tes = tabela.TipoTabela
                        ' Trims the description to at most 500 characters: a 620-character
                        ' description keeps characters 0 to 499, and a 40-character one stays
                        ' whole.
                        .Descricao_tes = tabela.Descricao.Substring(0, Math.Min(tabela.Descricao.Length, 500)).ToString()
                        .AtInat_tes = False
                        .UsrAlt_tes = Usuario
                        .DataAlt_tes = Date.Now
                        .Observacao_tes = tabela.Observacao

                        ' An empty observation is stored as NULL rather than as an empty string.
                        If String.IsNullOrEmpty(.Observacao_tes) Then
                            .SetColumnNull(.ColumnNames.Observacao_tes)
                        End If
                        ' These three columns are always written as NULL, so updating an existing
                        ' row clears any values they held.
                        .SetColumnNull(.ColumnNames.CodAgenteQuimico_tes)
                        .SetColumnNull(.ColumnNames.MaterialBiologico_tes)
                        .SetColumnNull(.ColumnNames.TipoAgenteQuimico_tes)
                    End With
                    ' Checks whether a row exists for the code and table type pair; RowCount then
                    ' chooses between update and insert.
                    repTabela.LoadByPrimaryKey(tabelaReferencia.Codigo_tes, tabelaReferencia.TipoTabela_tes)
                    If repTabela.RowCount > 0 Then
                        repTabela.Alter(tabelaReferencia)
                    Else
                        repTabela.Insert(tabelaReferencia)
                    End If
                End If
            Next

            ' Runs after every entry is saved, including when some entries failed validation.
            ' Their codes still count as listed, so matching rows are not removed.
            ExcluirRegistroObsoleto(TabReferencia, Usuario)

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Uses the same validate-and-upsert pattern, keyed only by code; the DTO's Observacao goes
    ''' into Descricao_MotDes, and no obsolete rows are removed afterwards.
    ''' </summary>
    Public Function GravarMotivoDesligamento(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim repMotivo As New MotivoDesligamento
        Try

            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            For Each tabela In TabReferencia
                resultado = tabela.RegistroValido()
                If resultado.Sucesso Then
                    tabMotivoDesligamento = New MotivoDesligamentoInfo
                    With tabMotivoDesligamento
                        .Codigo_MotDes = tabela.Codigo
                        .DescMotivo_MotDes = tabela.Descricao
                        .Descricao_MotDes = tabela.Observacao
                        .AtInat_MotDes = 0
                        .UsrAlt_MotDes = Usuario
                        .DataAlt_MotDes = Date.Now

                        If String.IsNullOrEmpty(.Descricao_MotDes) Then
                            .SetColumnNull(.ColumnNames.Descricao_MotDes)
                        End If
                    End With
                    repMotivo.LoadByPrimaryKey(tabMotivoDesligamento.Codigo_MotDes)
                    If repMotivo.RowCount > 0 Then
                        repMotivo.Alter(tabMotivoDesligamento)
                    Else
                        repMotivo.Insert(tabMotivoDesligamento)
                    End If
                End If
            Next
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GravarTipoEvento(ByVal TabReferencia As IList(Of DTOTabela), ByVal Usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim repTipoEvento As New TipoEvento
        Try

            If String.IsNullOrEmpty(Usuario) Then
                Usuario = "Suporte"
            End If

            For Each tabela In TabReferencia
                resultado = tabela.RegistroValido()
                If resultado.Sucesso Then
                    ' Only the code and description are set; other columns keep the defaults of a
                    ' new TipoEventoInfo.
                    tabTipoEvento = New TipoEventoInfo
                    With tabTipoEvento
                        .Codigo_tipEvt = tabela.Codigo
                        .Desc_tipEvt = tabela.Descricao

                    End With

                    repTipoEvento.LoadByPrimaryKey(tabTipoEvento.Codigo_tipEvt)
                    If repTipoEvento.RowCount > 0 Then
                        repTipoEvento.Alter(tabTipoEvento)
                    Else
                        repTipoEvento.Insert(tabTipoEvento)
                    End If
                End If
            Next
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Upserts a TipoEventoInfo the caller has already built, skipping DTO validation.
    ''' </summary>
    Public Sub GravandoTipoEvento(infoTipo As TipoEventoInfo, ByVal Usuario As String)
        Dim repTipoEvento As New TipoEvento
        Try


            repTipoEvento.LoadByPrimaryKey(infoTipo.Codigo_tipEvt)
            If repTipoEvento.RowCount > 0 Then
                repTipoEvento.Alter(infoTipo)
            Else
                repTipoEvento.Insert(infoTipo)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes every listed row by code and table type without checking ValidarExclusaoRegistro
    ''' first, unlike ExcluirRegistroObsoleto.
    ''' </summary>
    Public Sub ExcluirTabelaReferencia(ByVal TabReferencia As IList(Of DTOTabela))

        Try
            For Each tabela In TabReferencia
                repTabela.Delete(tabela.Codigo, tabela.TipoTabela)
            Next

        Catch ex As Exception
            Throw
        End Try


    End Sub

    Public Sub ExcluirRegistroObsoleto(ByVal lista As IList(Of DTOTabela), ByVal usuario As String)
        Try
            'Esta excluindo não validando para desmarcar como excluido porque resultado existente da versão anterior
            ' não possuia validação 
            Dim listaCode As New List(Of String)
            Dim listaTabelas As New List(Of TabelasESocialInfo)
            Dim repTabela As New TabelasESocial
            Dim enumTabelas As New EnumTabelaReferencia

            Dim codigos As String
            ' An empty list has no table type to check, so nothing is removed.
            If lista.Count = 0 Then Exit Sub
            ' Every entry is taken to share the first entry's TipoTabela; only rows of that type
            ' are checked.
            Dim tabelaIn = lista.FirstOrDefault().TipoTabela
            ' Doubles each single quote so that every code fits inside a SQL string literal: the
            ' codes A1 and B'2 join into A1','B''2, giving NOT IN ('A1','B''2').
            listaCode = lista.Select(Function(item) Replace(item.Codigo, "'", "''")).ToList
            codigos = String.Join("','", listaCode.ToArray())
            ' The table type is an integer and is written into the SQL without quotes.
            Dim sql = $"SELECT * FROM TabelasESocial WHERE TipoTabela_tes = {tabelaIn} AND Codigo_tes NOT IN ('{codigos}')"
            listaTabelas = repTabela.ToList(Of TabelasESocialInfo)(sql)
            If listaTabelas.Count > 0 Then
                For Each tabela In listaTabelas
                    ' A row with no references is deleted; a row still referenced elsewhere is
                    ' kept and updated with AtInat_tes set to True.
                    If ValidarExclusaoRegistro(tabela.Codigo_tes, tabela.TipoTabela_tes) Then
                        repTabela.Delete(tabela.Codigo_tes, tabela.TipoTabela_tes)
                        Continue For
                    End If
                    tabela.AtInat_tes = True
                    repTabela.Alter(tabela)
                Next
            End If


        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when nothing references the code and table type pair, which means the row may
    ''' be deleted, and False otherwise.
    ''' </summary>
    Public Function ValidarExclusaoRegistro(codigo As String, tabela As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim listaResult As New List(Of TabelasESocialInfo)
        Dim repTabela As New TabelasESocial


        Try

            With sql
                ' The derived table UNION ALLs every code and type pair that points at a reference
                ' row: several CAT columns, TabelasESocial's chemical agent columns, AsoExames and
                ' EmpresaESocial. The INNER JOIN keeps only pairs that match an existing reference
                ' row.
                .AppendLine("SELECT TabelasESocial.* FROM (	")
                .AppendLine("	SELECT cat.CodGerAcid_cat AS Codigo, cat.TipoGerAcid_cat AS Tabela FROM CAT")
                .AppendLine("	UNION ALL")
                .AppendLine("	SELECT TabelasESocial.CodAgenteQuimico_tes, TabelasESocial.TipoAgenteQuimico_tes FROM TabelasESocial")
                .AppendLine("	UNION ALL")
                .AppendLine("	SELECT AsoExames.CodTes_eAso, AsoExames.TipoTabTes_eAso FROM AsoExames")
                .AppendLine("	UNION ALL")
                .AppendLine("	SELECT EmpresaESocial.CodClasTributaria_empes,EmpresaESocial.TipoClasTributaria_empes FROM EmpresaESocial")
                .AppendLine("	UNION ALL")
                .AppendLine("	SELECT cat.CodLesao_cat, cat.TipoLesao_cat FROM CAT")
                .AppendLine("   UNION ALL ")
                .AppendLine("   SELECT  CAT.CodParteAtingida_Cat, cat.TipoTabParteAtingida_Cat FROM CAT ")
                .AppendLine("   UNION ALL ")
                .AppendLine("   SELECT cat.CodAgenteCausador_Cat, cat.TipoTabAgenteCausador_Cat FROM CAT ")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT cat.CodPais_Cat, caT.Tipo_cat FROM CAT ")
                .AppendLine(") TABDEP INNER JOIN TabelasESocial ON TABDEP.Codigo = Codigo_tes")
                .AppendLine("AND TABDEP.Tabela = TipoTabela_tes")
                ' The code is quoted and its single quotes doubled; the table type is compared as
                ' a number.
                .AppendFormat("WHERE TABDEP.Codigo IN ('{0}')", Replace(codigo, "'", "''"))
                .AppendFormat("AND TABDEP.Tabela = {0}", tabela)


            End With
            listaResult = repTabela.ToList(Of TabelasESocialInfo)(sql.ToString())
            ' Any joined row counts as a dependency, no matter how many there are.
            If (listaResult.Count > 0) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Forwards all five codes unchanged; the compatibility rules are defined in
    ''' CompatibilidadeDadosESocial.
    ''' </summary>
    Public Function CategoriaCompativelClassificacaoLotacao(codigoCategoria As String, codigoClassificao As String, codigoTipoLotacao As String, codigoTipoInsc As String, codigoIndCoop As String) As Boolean
        Return compatibilidade.CategoriaCompativelClassficaoLotacao(codigoCategoria, codigoClassificao, codigoTipoLotacao, codigoTipoInsc, codigoIndCoop)
    End Function
    Public Function LotacaoCompativelClassificacao(ByVal codigoLotacao As String, codigoClassificacao As String) As Boolean
        Return compatibilidade.TipoLotacaoCompativelClassificao(codigoLotacao, codigoClassificacao)
    End Function
    Public Function FpasCompativelClassificacao(ByVal codigoFpas As String, codigoClassificacao As String) As Boolean
        Return compatibilidade.FpasCompativelClassificacaoTributaria(codigoFpas, codigoClassificacao)
    End Function


End Class
